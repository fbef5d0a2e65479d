''' <summary>
''' Checks that FrmMain writes its settings to the XMLConfig file at exit and restores them at the
''' next start. Each test deletes the file first so the start sees designer defaults; the second
''' then writes values by hand to show how reading treats bad ones.
''' </summary>
Public Class SettingsTests
    Private ReadOnly ConfigPath As String = CStr(New XMLConfig().XMLPath)

    <Fact>
    Public Sub ExitAsksToSaveThenWritesTheSettingsThatTheNextStartRestores()
        File.Delete(ConfigPath)
        Dim Main As FrmMain = ShowMain()
        Main.SetBounds(40, 30, 500, 300)
        Main.MnuWrap.PerformClick()
        Main.MnuMinTaskBar.PerformClick()
        Main.TxtMain.Text = "last words"
        ' Closing the window, Yes and then Cancel in Save As keep it open, as Cancel does.
        Assert.Equal("Save First?;Save As;", Answer(AddressOf Main.Close, "Save First?|Yes", "Save As|Cancel"))
        Assert.True(Main.Visible)
        Main.SaveFile1.FileName = TempFile("exit.txt", "")

        Answer(AddressOf Main.MnuExit.PerformClick, "Save First?|Cancel")
        Assert.True(Main.Visible)
        ' Cancel at the exit prompt writes no settings.
        Assert.False(File.Exists(ConfigPath))
        Answer(AddressOf Main.MnuExit.PerformClick, "Save First?|Yes")
        Assert.False(Main.Visible)
        ' TrimEnd allows for line ends the save may add after the text.
        Assert.Equal("last words", File.ReadAllText(Main.SaveFile1.FileName).TrimEnd())

        Main = ShowMain()
        Assert.Equal(New Rectangle(40, 30, 500, 300), Main.Bounds)
        Assert.True(Main.MnuWrap.Checked)
        Assert.True(Main.TxtMain.WordWrap)
        Assert.True(Main.MnuMinTaskBar.Checked)
        Assert.False(Main.MnuMinTray.Checked)
        CloseMain(Main)
    End Sub

    <Fact>
    Public Sub AMissingFileOrABadValueKeepsTheDesignerDefaults()
        File.Delete(ConfigPath)
        Dim Main As FrmMain = ShowMain()
        Dim DefaultSize As Size = Main.Size
        Assert.True(Main.MnuMinTray.Checked)
        Assert.False(Main.MnuWrap.Checked)
        Main.Close()

        ' A width out of range is passed over; a value that does not convert ends the reading.
        Dim Config As New XMLConfig
        Config.Item("MinimiseToTray") = "False"
        Config.Item("FormWidth") = "100"
        Config.Item("FormHeight") = "tall"
        Config.Item("WordWrap") = "True"
        Config.SaveXML()
        Main = ShowMain()
        ' MinimiseToTray, read before the bad value, took effect; width 100 was passed over, and
        ' WordWrap, after "tall", was never read.
        Assert.True(Main.MnuMinTaskBar.Checked)
        Assert.Equal(DefaultSize, Main.Size)
        Assert.False(Main.MnuWrap.Checked)
        CloseMain(Main)
    End Sub
End Class
