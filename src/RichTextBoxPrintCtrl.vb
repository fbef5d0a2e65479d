Imports System.Drawing.Printing

''' <summary>
''' The editor's text box: a RichTextBox that can print its own text page by page. The page is
''' laid out with Graphics.MeasureString, so no Windows message is needed to format it.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits RichTextBox

    ''' <summary>
    ''' Draws the text from charFrom up to charTo inside the page's margins, in the control's Font
    ''' and ForeColor, and returns the index of the first character that did not fit (charTo when
    ''' all of it did).
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
        Dim PageText As String = Me.Text.Substring(charFrom, charTo - charFrom)
        ' The page is laid out in points: Mono draws text on a printer's page in points whatever
        ' the page unit, while MarginBounds is in hundredths of an inch.
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim Margins As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
        ' LineLimit keeps a line that would be cut at the bottom margin for the next page. NoClip
        ' keeps the whole text on a preview page, where Mono draws it in pixels but clips in points.
        Dim Format As New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.NoClip)
        Dim CharsFitted, LinesFilled As Integer
        ' Measured on the screen, so the print and its preview break alike: Mono spaces the lines
        ' wider on a preview page than on a printer's.
        Using Screen As Graphics = Me.CreateGraphics()
            Screen.MeasureString(PageText, Me.Font, Margins.Size, Format, CharsFitted, LinesFilled)
        End Using
        Using TextBrush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(PageText.Substring(0, CharsFitted), Me.Font, TextBrush, Margins, Format)
        End Using
        Return charFrom + CharsFitted
    End Function

    ''' <summary>
    ''' The text as RTF. Under Mono, setting it turns the final \par into one more newline, so the
    ''' setter takes that newline off again and a copy through Rtf keeps the text as it was.
    ''' </summary>
    Public Shadows Property Rtf() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal value As String)
            MyBase.Rtf = value
            TakeOffLastNewline()
        End Set
    End Property

    ' Mono's LoadFile of RTF also turns a final \par, as its SaveFile often writes, into one more
    ' newline; taking it off here keeps a file's text as it was through each open and save.
    Public Overloads Sub LoadFile(ByVal path As String, ByVal fileType As RichTextBoxStreamType)
        MyBase.LoadFile(path, fileType)
        If fileType = RichTextBoxStreamType.RichText Then TakeOffLastNewline()
    End Sub

    Private Sub TakeOffLastNewline()
        If Me.Text.EndsWith(vbLf) Then
            Me.Select(Me.TextLength - 1, 1)
            Me.SelectedText = ""
        End If
    End Sub

    ' The callers show, read or replace the selection after a Find, so each Find selects the match
    ' it returns, as the control does on Windows; under Mono it only returns the index.
    Public Overloads Function Find(ByVal str As String) As Integer
        Return Find(str, 0, RichTextBoxFinds.None)
    End Function

    Public Overloads Function Find(ByVal str As String, ByVal options As RichTextBoxFinds) As Integer
        Return Find(str, 0, options)
    End Function

    Public Overloads Function Find(ByVal str As String, ByVal start As Integer, ByVal options As RichTextBoxFinds) As Integer
        Dim Index As Integer = MyBase.Find(str, start, options)
        If Index <> -1 Then Me.Select(Index, str.Length)
        Return Index
    End Function
End Class
