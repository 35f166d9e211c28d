' Runs the program as it starts itself (My.MyApplication showing the default instance Form1), on an STA thread.
<TestFixture>
Public Class FormTests

    ' The caption of the last message box that closing the form asked.
    Private Shared Question As String

    ' Starts the program; once its form has shown for a second, hands the form to check, then closes it with Yes.
    Private Shared Function RunProgram(check As Action(Of pelrito.Form1)) As pelrito.Form1
        ' Both variables are set on the program thread; the failure is rethrown here because an
        ' assertion failing on that thread would not fail the test.
        Dim form As pelrito.Form1 = Nothing
        Dim failure As Exception = Nothing
        Dim program As New Threading.Thread(
            Sub()
                ' This Windows Forms timer is created on the program thread and only ticks once
                ' Run below starts that thread's message loop.
                Dim timer As New Timer With {.Interval = 1000}
                AddHandler timer.Tick,
                    Sub()
                        timer.Stop()
                        form = My.MyProject.Forms.Form1
                        ' The failure is caught rather than left to escape so the form still gets
                        ' closed; otherwise Run would never return and Join would time out.
                        Try
                            check(form)
                        Catch ex As Exception
                            failure = ex
                        End Try
                        CloseAnswering(form, "Yes")
                    End Sub
                timer.Start()
                ' Run blocks until the main form closes.
                Call New My.MyApplication().Run(New String() {})
            End Sub)
        ' Windows Forms expects a single-threaded apartment.
        program.SetApartmentState(Threading.ApartmentState.STA)
        program.Start()
        ' Join returns False if the thread is still running after 30 seconds.
        Assert.That(program.Join(30000), "the program did not end")
        If failure IsNot Nothing Then Throw failure
        Return form
    End Function

    ' Closes the form and clicks the button named answer in the message box that this asks.
    Private Shared Sub CloseAnswering(form As Form, answer As String)
        ' Resetting here keeps an earlier call's caption from being mistaken for this one's.
        Question = Nothing
        ' The search runs on a timer because form.Close blocks while the box is open, and the
        ' box's own modal loop keeps dispatching these ticks.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms
                    ' Any open form other than the one being closed is taken to be the box; only
                    ' the first one found is answered.
                    If box IsNot form Then
                        timer.Stop()
                        Question = box.Text
                        For Each c As Control In box.Controls
                            ' Removing the ampersands strips the mnemonic markers, so a button
                            ' captioned "&Yes" matches "Yes".
                            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = answer Then CType(c, Button).PerformClick()
                        Next
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        ' The timer has to be started before Close, because Close does not return until the box is
        ' answered.
        form.Close()
    End Sub

    <SetUp>
    Public Sub NoCamera()
        ' Clearing the variable before every test stops a path set by an earlier test from
        ' carrying over.
        Environment.SetEnvironmentVariable("WEBCAM_FRAME", Nothing)
    End Sub

    <Test>
    Public Sub StartWithNoCameraShowsTheFormAndAnEmptyPicture()
        RunProgram(Sub(form)
                       Assert.That(form.Visible)
                       Assert.That(form.Text, [Is].EqualTo("PELRITO CalvoTec"))
                       Assert.That(form.PictureBox1.Image, [Is].Null)
                   End Sub)
    End Sub

    <Test>
    Public Sub ClosingAsksAndOnlyYesCloses()
        Dim form = RunProgram(Sub(f)
                                  ' This answers No while the form is still being checked;
                                  ' RunProgram then closes it again, this time answering Yes.
                                  CloseAnswering(f, "No")
                                  Assert.That(Question, Does.EndWith(" - PELRITO CalvoTec"))
                                  Assert.That(f.Visible, "No must keep the form open")
                              End Sub)
        Assert.That(form.IsDisposed, "Yes must close the form")
    End Sub

    <Test>
    Public Sub CameraPictureShowsInPictureBox1()
        ' Two pixels of different colours make a swapped or mirrored picture fail the check.
        Dim frame As New Bitmap(2, 1)
        frame.SetPixel(0, 0, Color.Red)
        frame.SetPixel(1, 0, Color.Blue)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "test_frame.bmp")
        frame.Save(path, Imaging.ImageFormat.Bmp)
        Environment.SetEnvironmentVariable("WEBCAM_FRAME", path)
        RunProgram(Sub(form)
                       ' The image is copied into a Bitmap so its pixels can be read.
                       Dim shown As New Bitmap(form.PictureBox1.Image)
                       Assert.That(shown.GetPixel(0, 0).ToArgb(), [Is].EqualTo(Color.Red.ToArgb()))
                       Assert.That(shown.GetPixel(1, 0).ToArgb(), [Is].EqualTo(Color.Blue.ToArgb()))
                   End Sub)
    End Sub
End Class
