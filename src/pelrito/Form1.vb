' Main window that checks the OS major version on load, exiting unless it is 6 or 10, then creates
' a Declare_Stuff held in Capture1, and asks for confirmation before closing.
Namespace pelrito
Public Class Form1

    Private Capture1 As Declare_Stuff

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        If System.Environment.OSVersion.Version.Major = 6 OrElse System.Environment.OSVersion.Version.Major = 10 Then
            ' it is Windows 7 or Windows 10
        Else
            System.Windows.Forms.MessageBox.Show("Can not OK with your OS." + vbLf + "Only Windows 7 OrElse Windows 8.")
            ' Application.Exit alone lets Load carry on, so End stops the process before
            ' StartWebCam runs.
            Application.Exit()
            End
        End If

        StartWebCam()
    End Sub

    Private Sub StartWebCam()
        Capture1 = New Declare_Stuff
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)
        ' The 14-digit local timestamp puts the year first, so these strings sort chronologically.
        txtTest.Text = System.DateTime.Now.ToString("yyyyMMddHHmmss")
        txtSavePath.Text = ApplicationPath()
    End Sub

    Private Function ApplicationPath() As String
        Return Application.StartupPath
    End Function

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels the close and keeps the form open.
        If MessageBox.Show("Are you sure ?", Application.ProductName + " - PELRITO CalvoTec", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
