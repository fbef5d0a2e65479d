' Provides a find and replace dialog that searches and edits the rich text box of a main form.
' Each button handler rejects empty search text, then calls a helper that uses the box's Find to
' select a match and assigns SelectedText to replace it. The Case Sensitive box chooses MatchCase
' or no options for every search. FindLocation carries the Find Next position between clicks, and
' closing only hides the form, so that state survives.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class FindAndReplace
    ''' <summary>
    ''' Must be set before any button is clicked; every search reads and edits MainForm.TxtMain.
    ''' </summary>
    Public MainForm As FrmMain

    ''' <summary>
    ''' Holds one past the start index of the last match found by Find Next, or 0 when the next
    ''' search should begin at the top; it is also shown in TxtFindLocation.
    ''' </summary>
    Private FindLocation As Integer
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New FindAndReplace)
    End Sub 'Main()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Each search resumes after the inserted text, so a replacement that contains the search text,
    ''' such as "a" to "aa", is not searched again and the loop ends.
    ''' </summary>
    Private Sub findAndReplaceAll(ByVal find As String, ByVal replaceWith As String)
        Dim searchStart As Integer = 0
        ' After SelectedText is assigned, SelectionStart sits after the inserted text, so the next
        ' search starts past the replacement. Unless Case Sensitive is checked, the search ignores case.
        While MainForm.TxtMain.Find(find, searchStart, If(ChkCaseSensitive.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)) <> -1
            MainForm.TxtMain.SelectedText = replaceWith
            searchStart = MainForm.TxtMain.SelectionStart
        End While
    End Sub
    ''' <summary>
    ''' Both Find calls search from the start of the text, so this replaces the first match in the
    ''' whole text, not the one after the caret.
    ''' </summary>
    Private Sub findAndReplace(ByVal find As String, ByVal replaceWith As String)
        If MainForm.TxtMain.Find(find, If(ChkCaseSensitive.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)) <> -1 Then
            If ChkCaseSensitive.Checked Then
                MainForm.TxtMain.Find(find, RichTextBoxFinds.MatchCase)
                MainForm.TxtMain.SelectedText = replaceWith
            Else
                MainForm.TxtMain.Find(find)
                MainForm.TxtMain.SelectedText = replaceWith
            End If
        End If
    End Sub
    Private Sub Find(ByVal find As String)
        If (MainForm.TxtMain.Find(find, If(ChkCaseSensitive.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)) = -1) Then
            MessageBox.Show("Search text could not be found", "Cant Find...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If ChkCaseSensitive.Checked Then
                ' Math.Min keeps the start within the text length, the range Find accepts. A match
                ' at index 4 stores 5, so the next click starts one past it. With no later match,
                ' Find returns -1, which stores 0 and wraps the next search to the top.
                FindLocation = MainForm.TxtMain.Find(find, Math.Min(FindLocation, MainForm.TxtMain.TextLength), RichTextBoxFinds.MatchCase) + 1
                TxtFindLocation.Text = FindLocation
            Else
                FindLocation = MainForm.TxtMain.Find(find, Math.Min(FindLocation, MainForm.TxtMain.TextLength), RichTextBoxFinds.None) + 1
                TxtFindLocation.Text = FindLocation
            End If
        End If
    End Sub

    Private Sub BtnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReplaceAll.Click
        If (TxtFindWhat.Text <> "") Then
            findAndReplaceAll(TxtFindWhat.Text, TxtReplaceWith.Text)
        Else
            MsgBox("You must type something to find.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Search empty")
        End If
    End Sub

    Private Sub BtnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReplace.Click
        If TxtFindWhat.Text <> "" Then
            findAndReplace(TxtFindWhat.Text, TxtReplaceWith.Text)
        Else
            MsgBox("You must type something to find.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Search empty")
        End If
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Visible = False
    End Sub

    Private Sub BtnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFind.Click
        BtnFind.Text = "Find Next"
        If (TxtFindWhat.Text <> "") Then
            Find(TxtFindWhat.Text)
        Else
            MsgBox("You must type something to find.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Search empty")
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance, with its typed text and
    ''' FindLocation, for the next time it is shown.
    ''' </summary>
    Private Sub FindAndReplace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        Me.Visible = False
    End Sub
End Class
