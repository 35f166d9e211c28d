Namespace pelrito
Public Class Declare_Stuff

    ' Video for Windows capture API: the capture window and the messages sent to it.
    Private Declare Function capCreateCaptureWindowA Lib "avicap32.dll" (ByVal lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hWndParent As IntPtr, ByVal nID As Integer) As IntPtr
    ''' <summary>
    ''' lParam is declared as String, so this one declaration carries the file path for the save
    ''' message, while the connect and grab calls pass an empty string.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    Private Const WS_CHILD As Integer = &H40000000
    Private Const WM_CAP_DRIVER_CONNECT As Integer = &H40A
    Private Const WM_CAP_FILE_SAVEDIB As Integer = &H419
    Private Const WM_CAP_GRAB_FRAME As Integer = &H43C

    Private hWndCapture As IntPtr
    ''' <summary>
    ''' Every tick writes the frame to this single file in the temp folder, overwriting the previous
    ''' frame.
    ''' </summary>
    Private FramePath As String = IO.Path.Combine(IO.Path.GetTempPath(), "webcam_frame.bmp")
    ''' <summary>
    ''' At 100 ms per tick, the picture updates roughly ten times a second.
    ''' </summary>
    Private WithEvents FrameTimer As New Timer With {.Interval = 100}

    ' Connects to the first camera (driver 0) and shows its live picture in Form1's PictureBox1.
    Public Sub New()
        ' The capture window is created as a child of PictureBox1, sized to match it, and uses the
        ' Form1 default instance.
        hWndCapture = capCreateCaptureWindowA("WebCam", WS_CHILD, 0, 0, Form1.PictureBox1.Width, Form1.PictureBox1.Height, Form1.PictureBox1.Handle, 0)
        ' A zero result means no driver connected, so the timer never starts and PictureBox1 keeps
        ' its current image.
        If SendMessage(hWndCapture, WM_CAP_DRIVER_CONNECT, 0, "") <> 0 Then
            FrameTimer.Start()
        End If
    End Sub

    Private Sub FrameTimer_Tick(sender As Object, e As EventArgs) Handles FrameTimer.Tick
        ' The grab must come before the save, because the save writes whichever frame was grabbed
        ' last.
        SendMessage(hWndCapture, WM_CAP_GRAB_FRAME, 0, "")
        SendMessage(hWndCapture, WM_CAP_FILE_SAVEDIB, 0, FramePath)
        ' A Bitmap loaded from a file keeps that file locked, so the picture box gets a copy and
        ' the Using block releases the file for the next tick to overwrite.
        Using frame As New Bitmap(FramePath)
            Form1.PictureBox1.Image = New Bitmap(frame)
        End Using
    End Sub
End Class
End Namespace
