Imports System.Drawing.Printing
Imports System.Reflection

Public Class PrintTests
    ''' <summary>Hands each page a bitmap in place of the printer's page.</summary>
    Private Class BitmapPrintController
        Inherits PrintController
        Public Pages As New List(Of Bitmap)
        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            Pages.Add(New Bitmap(e.PageBounds.Width, e.PageBounds.Height))
            Return Graphics.FromImage(Pages.Last)
        End Function
    End Class

    <Fact>
    Public Sub ALongTextIsPrintedPageByPageEveryCharacterOnce()
        Dim Main As FrmMain = ShowMain()
        Main.TxtMain.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
        ' checkPrint is where FrmMain starts its next page.
        Dim CheckPrint As FieldInfo = GetType(FrmMain).GetField("checkPrint", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim PageStarts As New List(Of Integer) From {0}
        AddHandler Main.PrintDocument1.PrintPage, Sub(sender, e) PageStarts.Add(CInt(CheckPrint.GetValue(Main)))
        Dim Controller As New BitmapPrintController
        Main.PrintDocument1.PrintController = Controller

        Main.PrintDocument1.Print()

        Assert.True(Controller.Pages.Count > 1)
        Assert.Equal(Controller.Pages.Count + 1, PageStarts.Count)
        Assert.Equal(Main.TxtMain.TextLength, PageStarts.Last)
        For Page As Integer = 1 To Controller.Pages.Count
            ' Each page goes on where the last one ended, breaks at the end of a line and has ink
            ' near its top.
            Assert.True(PageStarts(Page) > PageStarts(Page - 1))
            If Page < Controller.Pages.Count Then Assert.Equal(vbLf(0), Main.TxtMain.Text(PageStarts(Page) - 1))
            Dim Ink As Boolean = False
            For X As Integer = 0 To 400 Step 2
                For Y As Integer = 0 To 200 Step 2
                    Ink = Ink Or Controller.Pages(Page - 1).GetPixel(X, Y).A > 0
                Next
            Next
            Assert.True(Ink)
        Next
        CloseMain(Main)
    End Sub
End Class
