Imports System.Xml.Linq

Public Class XMLConfigTests
    <Fact>
    Public Sub KeysIgnoreCaseAndOuterSpacesAndSavedKeysLoadAgain()
        Dim ConfigPath As String = TempFile("settings.cfg")
        Dim Config As New XMLConfig(ConfigPath)
        ' Keys are trimmed and compared without case, so both writes set the same key and the
        ' second wins.
        Config.Item(" Theme ") = "dark"
        Config.Item("theme") = "light"
        Assert.Equal("light", Config.Item("THEME"))
        Assert.Equal(1, Config.KeyCount())
        Config.Item("Other") = "gone"
        Config.Remove("OTHER ")
        Config.SaveXML()

        Dim Saved As XDocument = XDocument.Load(ConfigPath)
        Assert.Equal("notekeeper.exe", Saved.Root.Name.LocalName)
        ' Remove with "OTHER " took the key out, so the saved XML has no trace of it.
        Assert.DoesNotContain("OTHER", Saved.ToString())
        ' With YesNoEnum.Yes the constructor loads the file, so Item finds the saved key without a
        ' LoadXML call.
        Dim Loaded As New XMLConfig(ConfigPath, XMLConfig.YesNoEnum.Yes)
        Assert.Equal("light", Loaded.Item("theme"))
        Assert.Equal(1, Loaded.GetDataTable().Rows.Count)
        Loaded.Clear()
        Assert.Equal(0, Loaded.KeyCount())
    End Sub

    <Fact>
    Public Sub MissingKeysAndFilesThrow()
        Dim Config As New XMLConfig
        Assert.Throws(Of Exception)(Function() Config.Item("nothing"))
        Assert.Throws(Of Exception)(Sub() Config.Remove("nothing"))
        Dim Missing As String = TempFile("missing.cfg")
        File.Delete(Missing)
        Config.XMLPath = Missing
        ' LoadXML on a missing file throws an Exception whose message names the path.
        Assert.Equal("Unable to load " & Missing & ".", Assert.Throws(Of Exception)(Sub() Config.LoadXML()).Message)
        Config.ResetXMLPath()
        ' ResetXMLPath returns to Config.cfg beside the assembly.
        Assert.Equal(Path.Combine(Path.GetDirectoryName(GetType(XMLConfig).Assembly.Location), "Config.cfg"), Config.XMLPath)
    End Sub
End Class
