''' <summary>
''' Checks File menu saving and opening: Answer fills and confirms the file dialogs and the save
''' prompt, and the tests read the files back. The first test shows the format follows the file's
''' extension; the second shows New and Open ask about unsaved changes, and that an opened RTF
''' survives a save and reopen unchanged.
''' </summary>
Public Class FileTests
    <Fact>
    Public Sub SaveAsAndSaveWriteRtfOrPlainTextByTheName()
        Dim Main As FrmMain = ShowMain()
        Main.TxtMain.Text = "Bold words"
        Main.TxtMain.Select(0, 4)
        Main.TxtMain.SelectionFont = New Font(Main.TxtMain.Font, FontStyle.Bold)
        Dim RtfPath As String = TempFile("saved.rtf", "")
        Dim TextPath As String = TempFile("saved.txt", "")
        ' TempFile with empty content creates the file, so it is deleted to show the save writes
        ' it anew.
        File.Delete(RtfPath)
        File.Delete(TextPath)

        ' Save asks for a name while the document has none.
        Assert.Equal("Save As;", Answer(AddressOf Main.MnuSave.PerformClick, "Save As|Save|" & RtfPath))
        Assert.StartsWith("{\rtf", File.ReadAllText(RtfPath))
        Assert.Equal("Save As;", Answer(AddressOf Main.MnuSaveAs.PerformClick, "Save As|Save|" & TextPath))
        ' The .txt name gives plain text: the bold run is gone and only the characters remain.
        Assert.Equal("Bold words", File.ReadAllText(TextPath))

        Main.TxtMain.Text = "changed"
        ' The Save As step only cancels a dialog if one appears; the empty result shows Save wrote
        ' straight to the .txt name chosen before.
        Assert.Equal("", Answer(AddressOf Main.MnuSave.PerformClick, "Save As|Cancel"))
        Assert.Equal("changed", File.ReadAllText(TextPath))
        Assert.Equal("", CloseMain(Main))
    End Sub

    <Fact>
    Public Sub NewAndOpenAskToSaveChangesFirst()
        Dim Main As FrmMain = ShowMain()
        Dim SavePath As String = TempFile("new.txt", "")
        ' Giving the document a name lets the Yes answer below save without a Save As dialog.
        Main.SaveFile1.FileName = SavePath
        Main.TxtMain.Text = "draft"

        Answer(AddressOf Main.MnuNew.PerformClick, "Save First?|Cancel")
        Assert.Equal("draft", Main.TxtMain.Text)
        Answer(AddressOf Main.MnuNew.PerformClick, "Save First?|Yes")
        Assert.Equal("draft", File.ReadAllText(SavePath))
        Assert.Equal("", Main.TxtMain.Text)
        Assert.Equal("NoteKeeper 1.2 (New)", Main.Text)
        Assert.Equal("", Main.SaveFile1.FileName)

        Main.TxtMain.Text = "thrown away"
        Assert.Equal("Save First?;", Answer(AddressOf Main.MnuNew.PerformClick, "Save First?|No"))
        Assert.Equal("", Main.TxtMain.Text)
        Assert.Equal("draft", File.ReadAllText(SavePath))

        Dim RtfPath As String = TempFile("opened.rtf", "{\rtf1\ansi {\b Bold} words}")
        Main.TxtMain.Text = "also thrown away"
        Assert.Equal("Save First?;Open;", Answer(AddressOf Main.MnuOpen.PerformClick, "Save First?|No", "Open|Open|" & RtfPath))
        Assert.Equal("Bold words", Main.TxtMain.Text)
        Assert.Equal("NoteKeeper 1.2 (" & RtfPath & ")", Main.Text)
        Assert.Equal(RtfPath, Main.SaveFile1.FileName)
        ' Saved and opened again, the text is still the same.
        Main.MnuSave.PerformClick()
        Assert.Equal("Open;", Answer(AddressOf Main.MnuOpen.PerformClick, "Open|Open|" & RtfPath))
        Assert.Equal("Bold words", Main.TxtMain.Text)
        ' Loading is no change, so closing does not ask.
        Assert.Equal("", CloseMain(Main))
    End Sub
End Class
