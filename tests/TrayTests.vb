''' <summary>
''' Checks how FrmMain minimises under each menu choice, with openbox running as the window manager.
''' Openbox is started with a command that creates a marker file, and the test waits for that file
''' before minimising. Each state change is then awaited with WaitFor, which handles window events
''' until the state shows.
''' </summary>
Public Class TrayTests
    <Fact>
    Public Sub MinimisingGoesToTheTrayOrTheTaskBarAsChosen()
        Dim Main As FrmMain = ShowMain()
        ' Minimising needs a window manager; openbox stands in for the desktop's.
        Dim Ready As String = TempFile("openbox ready", "")
        File.Delete(Ready)
        Dim WindowManager As Process = Process.Start("openbox", "--sm-disable --startup ""touch '" & Ready & "'""")
        Try
            Assert.True(WaitFor(Function() File.Exists(Ready)))
            Main.MnuMinTaskBar.PerformClick()
            Main.WindowState = FormWindowState.Minimized
            Assert.True(WaitFor(Function() Main.WindowState = FormWindowState.Minimized))
            Assert.True(Main.Visible)
            Assert.False(Main.NotifyIcon1.Visible)
            Main.WindowState = FormWindowState.Normal
            Assert.True(WaitFor(Function() Main.WindowState = FormWindowState.Normal))

            Main.MnuMinTray.PerformClick()
            ' Titles of 63 and 64 characters test the tray tip: under 64 it is used whole, at 64
            ' it is cut to 60 characters and "...".
            For Each Title As String In {New String("x"c, 63), New String("y"c, 64)}
                Main.Text = Title
                Main.WindowState = FormWindowState.Minimized
                Assert.True(WaitFor(Function() Not Main.Visible))
                Assert.True(Main.NotifyIcon1.Visible)
                Assert.Equal(If(Title.Length < 64, Title, New String("y"c, 60) & "..."), Main.NotifyIcon1.Text)

                Main.MnuContextRestore.PerformClick()
                Assert.True(WaitFor(Function() Main.Visible AndAlso Main.WindowState = FormWindowState.Normal))
                Assert.False(Main.NotifyIcon1.Visible)
            Next

            ' Exit from the icon's menu asks first; Cancel keeps the icon, No ends the program.
            Main.TxtMain.Text = "unsaved"
            Main.WindowState = FormWindowState.Minimized
            Assert.True(WaitFor(Function() Main.NotifyIcon1.Visible))
            Answer(AddressOf Main.MnuContextExit.PerformClick, "Save First?|Cancel")
            Assert.True(Main.NotifyIcon1.Visible)
            Assert.Equal("Save First?;", Answer(AddressOf Main.MnuContextExit.PerformClick, "Save First?|No"))
            ' No at the prompt disposes the window and hides the icon.
            Assert.True(Main.IsDisposed)
            Assert.False(Main.NotifyIcon1.Visible)
        Finally
            ' Kill ends openbox even when an assertion fails, before CloseMain.
            WindowManager.Kill()
            CloseMain(Main)
        End Try
    End Sub
End Class
