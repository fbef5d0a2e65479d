''' <summary>
''' Starts FrmMain with and without a file name in ModMain.ArgFileName and checks the loaded text
''' and the window title.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartWithNoFileGivesAnEmptyUnchangedDocument()
        Dim Main As FrmMain = ShowMain()
        Assert.Equal("", Main.TxtMain.Text)
        Assert.Equal("", CloseMain(Main))
    End Sub

    <Fact>
    Public Sub StartWithAFileLoadsItShowsItsPathAndSavesBackToIt()
        ' The text holds RTF-like braces, but the .txt name makes it load as plain text, braces
        ' and all.
        Dim TextPath As String = TempFile("plain note.txt", "first line" & vbLf & "{\b not rtf}")
        ModMain.ArgFileName = TextPath
        Dim Main As FrmMain = ShowMain()
        Assert.Equal("first line" & vbLf & "{\b not rtf}", Main.TxtMain.Text)
        Assert.Equal("NoteKeeper 1.2 (" & TextPath & ")", Main.Text)
        Main.TxtMain.Text = "edited"
        Main.MnuSave.PerformClick()
        Assert.Equal("edited", File.ReadAllText(TextPath))
        CloseMain(Main)

        Dim RtfPath As String = TempFile("rich note.rtf", "{\rtf1\ansi {\b Bold} words\par }")
        ModMain.ArgFileName = RtfPath
        Main = ShowMain()
        ' Loaded as RTF, the braces and \b are dropped and the final \par leaves no trailing
        ' newline.
        Assert.Equal("Bold words", Main.TxtMain.Text)
        Assert.Equal("NoteKeeper 1.2 (" & RtfPath & ")", Main.Text)
        CloseMain(Main)
    End Sub
End Class
