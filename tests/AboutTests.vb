''' <summary>
''' Opens the About dialog from FrmMain's menu, closes it with Answer, and checks the labels it
''' filled from the user name and assembly version.
''' </summary>
Public Class AboutTests
    <Fact>
    Public Sub AboutShowsTheUserAndTheAssemblyVersion()
        Dim Main As FrmMain = ShowMain()
        ' Answer returns each title it answered followed by a semicolon.
        Assert.Equal("About NoteKeeper 1.2;", Answer(AddressOf Main.MnuAbout.PerformClick, "About NoteKeeper 1.2|Close"))
        Dim About As FrmAbout = CType(LastDialog, FrmAbout)
        Dim Version As Version = GetType(FrmAbout).Assembly.GetName().Version
        Assert.Equal(Environment.UserName, About.LblUserName.Text)
        Assert.Equal("Version " & Version.Major & "." & Version.Minor & " (Build " & Version.Build & "." & Version.Revision & ")", About.LblVersion.Text)
        Assert.NotNull(About.PicXPLogo.Image)
        CloseMain(Main)
    End Sub
End Class
