''' <summary>
''' Runs a single-document rich-text editor window: TxtMain holds the document, the Changed flag
''' records unsaved edits, and SaveFile1.FileName is the current file's path, empty for a document
''' never saved or opened. The New, Open and both Exit menu items go through Save, which offers to
''' save unsaved changes before clearing, loading or closing. Every save or load picks rich text or
''' plain text from whether the name ends in ".rtf". Load reads the window size, position, word wrap
''' and tray choice from myConfig, and Closing writes them back unless the close is cancelled. When
''' MinimiseToTray is set, minimizing hides the window behind NotifyIcon1 until the icon's menu or a
''' double-click restores it, while Find Next and printing keep running positions in TxtFindLocation
''' and checkPrint.
''' </summary>
Public Class FrmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Global Variables"
    ''' <summary>
    ''' Set by every TextChanged event and by the font and colour commands. It is cleared after each
    ''' successful save or load and after New, and Closing and Save read it to decide whether to ask
    ''' about saving.
    ''' </summary>
    Dim Changed As Boolean
    ''' <summary>
    ''' Index of the next character to print. BeginPrint resets it to 0, and each PrintPage replaces
    ''' it with the value TxtMain.Print returns.
    ''' </summary>
    Dim checkPrint As Integer
    ''' <summary>
    ''' Kept for the form's whole life and shown again on each About click; Save closes it together
    ''' with the main form on exit.
    ''' </summary>
    Dim AboutDialog As New FrmAbout()
    ''' <summary>
    ''' Start index for the current Find Next search, recalculated from the dialog's location box on
    ''' every press.
    ''' </summary>
    Dim FindLocation As Integer
    ''' <summary>
    ''' One instance reused for the form's life: Load shows and hides it once, and the Find menus
    ''' then only change its visibility.
    ''' </summary>
    Dim FindReplaceDialog As New FindAndReplace
    ''' <summary>
    ''' Holds the saved window and editor settings as strings keyed by name; Load reads them and
    ''' Closing writes them back.
    ''' </summary>
    Dim myConfig As New XMLConfig
    ''' <summary>
    ''' Chooses whether minimizing hides the window to the tray icon; the two Minimise menu items
    ''' keep it in step with their check marks, and Closing stores it.
    ''' </summary>
    Dim MinimiseToTray As Boolean
#End Region

#Region "Form Functions"
    ''' <summary>
    ''' Hides the window behind the tray icon when it is minimized and MinimiseToTray is on;
    ''' bringing it back is left to the icon's double-click and its Restore item.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If MinimiseToTray Then
            ' With the icon shown the window is being restored from the tray: under Mono, Show raises
            ' Resize while the state still reads Minimized, and hiding again would keep it away.
            If Me.WindowState = FormWindowState.Minimized And Not Me.NotifyIcon1.Visible Then
                ' NotifyIcon.Text rejects strings of 64 characters or more, so a longer title is
                ' cut to its first 60 characters plus "...", making a 70-character title 63
                ' characters long.
                If Me.Text.Length < 64 Then
                    Me.NotifyIcon1.Text = Me.Text
                Else
                    Me.NotifyIcon1.Text = Mid$(Me.Text, 1, 60) & "..."
                End If
                ' The icon is shown before Hide so the window stays reachable; its visibility is
                ' also what the guard above checks to tell a restore from a minimize.
                Me.NotifyIcon1.Visible = True
                Me.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the find dialog is prepared, saved settings are restored, word wrap is
    ''' applied to TxtMain, and only then is a file named in ArgFileName loaded; the tray icon is
    ''' set last.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'CtrlF definitions 
        FindReplaceDialog.MainForm = Me
        ' Showing and then hiding creates the dialog once, so the Find and Replace menus later
        ' only need to set Visible.
        FindReplaceDialog.Show()
        FindReplaceDialog.Visible = False

        ' Default tray choice, which stays in force if the stored MinimiseToTray value can't be
        ' converted.
        MinimiseToTray = True

        'Load last shutdown settings
        Dim Settingtoload As String

        Try
            ' A failure to load the settings is ignored; the form then keeps its designer settings
            ' for anything the reads below can't convert.
            myConfig.LoadXML()
        Catch MyException As Exception
            'do nothing
        End Try

        ' All reads share one Try, in this order: tray choice, width, height, left, top, word
        ' wrap. The first value that fails to convert throws and skips every setting after it.
        Try
            Settingtoload = myConfig.Item("MinimiseToTray") 'new version
            If CBool(Settingtoload) = False Then
                MinimiseToTray = False
                Me.MnuMinTaskBar.Checked = True
                MnuMinTray.Checked = False
            Else
                MinimiseToTray = True
                Me.MnuMinTaskBar.Checked = False
                MnuMinTray.Checked = True
            End If
            'end new version
            Settingtoload = myConfig.Item("FormWidth")
            ' Width must lie strictly between 160 and the primary screen width minus 5: on a
            ' 1920-pixel-wide screen, 161 to 1914 is accepted and anything else keeps the designer
            ' width.
            If CDbl(Settingtoload) > 160 And CDbl(Settingtoload) < (GetScreenResolution.Width - 5) Then
                Me.Width = CInt(Settingtoload)
            End If

            Settingtoload = myConfig.Item("FormHeight")
            ' Same check for height with a floor of 31: on a 1080-pixel-high screen, 32 to 1074 is
            ' accepted.
            If CDbl(Settingtoload) > 31 And CDbl(Settingtoload) < (GetScreenResolution.Height - 5) Then
                Me.Height = CInt(Settingtoload)
            End If
            Settingtoload = myConfig.Item("FormPosHorizontal")
            ' A position of 0 or less is ignored, as is one at or beyond the primary screen size
            ' less 5, so a window saved on a monitor to the right of the primary one opens at its
            ' default place.
            If CDbl(Settingtoload) > 0 Then
                If CDbl(Settingtoload) < (GetScreenResolution.Width - 5) Then
                    Me.Left = (CInt(Settingtoload))
                    ' Mono places the form by StartPosition after Load, which would undo this.
                    Me.StartPosition = FormStartPosition.Manual
                End If
            End If
            Settingtoload = myConfig.Item("FormPosVertical")
            If CDbl(Settingtoload) > 0 Then
                If CDbl(Settingtoload) < (GetScreenResolution.Height - 5) Then
                    Me.Top = (CInt(Settingtoload))
                    Me.StartPosition = FormStartPosition.Manual
                End If
            End If

            ' Only the menu check is set here; the block below applies it to TxtMain.
            Settingtoload = myConfig.Item("wordwrap")
            If CBool(Settingtoload) = True Then
                MnuWrap.Checked = True
            ElseIf CBool(Settingtoload) = False Then
                MnuWrap.Checked = False
            End If
        Catch MyException As Exception
            'do nothing
        End Try

        ' The content is parked as RTF in TxtWordWrapTemp while WordWrap changes and then put
        ' back, so text and formatting survive the switch. The two branches differ only in the
        ' value given to WordWrap.
        If MnuWrap.Checked = True Then
            'wordwrap
            TxtWordWrapTemp.Clear()
            TxtWordWrapTemp.Rtf = TxtMain.Rtf
            TxtMain.Clear()
            TxtMain.WordWrap = True
            TxtMain.Rtf = TxtWordWrapTemp.Rtf
            TxtWordWrapTemp.Clear()
        Else
            'noword wrap
            TxtWordWrapTemp.Clear()
            TxtWordWrapTemp.Rtf = TxtMain.Rtf
            TxtMain.Clear()
            TxtMain.WordWrap = False
            TxtMain.Rtf = TxtWordWrapTemp.Rtf
            TxtWordWrapTemp.Clear()
        End If

        'Check we have a filename passed as an Argument 
        If ArgFileName <> "" Then
            ' A name ending in ".rtf" loads as rich text and any other name as plain text, the
            ' same rule every save and open uses.
            Try
                If Microsoft.VisualBasic.Right(ArgFileName, 4) = ".rtf" Then
                    'Rich Text Format
                    TxtMain.LoadFile(ArgFileName, RichTextBoxStreamType.RichText)
                Else
                    'Plain text
                    TxtMain.LoadFile(ArgFileName, RichTextBoxStreamType.PlainText)
                End If
                ' The title shows the program name and full path, and Resize trims it for the tray
                ' tooltip.
                Me.Text = "NoteKeeper 1.2 (" & ArgFileName & ")"
                ' The loaded file becomes the save target, so Save writes back to it without
                ' asking.
                Me.SaveFile1.FileName = ArgFileName 'sets the name to save to 
            Catch MyException As Exception
                ' A file that cannot be read leaves a new, unnamed document.
                MsgBox(MyException.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "NoteKeeper 1.2")
            End Try
            ArgFileName = "" 'clear argument filename
            ' Reset after loading, because replacing the text raises TextChanged; it is reset even
            ' when the load failed.
            Changed = False 'no changes
        End If

        ' The tray icon reuses the form's icon so it matches the window.
        Me.NotifyIcon1.Icon = Me.Icon ' sets system tray icon to main icon
    End Sub
    ''' <summary>
    ''' Runs for every close, including those Save starts with Me.Close. When Changed is still set
    ''' it offers to save, and unless the close is cancelled it writes the tray choice, position,
    ''' size and word wrap to myConfig.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Changed = True Then
            ' Yes saves, No discards, and Cancel keeps the form open by setting e.Cancel.
            Dim saveit As DialogResult = MessageBox.Show("Do you want to save the changes", "Save First?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If saveit = DialogResult.Yes Then  'yes
                ' An empty FileName means the document was never saved or opened. If this dialog
                ' is cancelled, nothing is saved and the form stays open.
                If Me.SaveFile1.FileName = "" Then
                    Me.SaveFile1.DefaultExt = "*.txt"
                    Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
                    If Me.SaveFile1.ShowDialog = DialogResult.OK Then
                        ' The name chosen in the dialog decides the format: "notes.rtf" is saved
                        ' as rich text, "notes.txt" or any other name as plain text.
                        If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                            'Rich Text Format
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                        Else
                            'Plain text
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                        End If
                        Changed = False
                    Else
                        ' A cancelled Save As dialog cancels the close and skips the settings
                        ' write.
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                        'Rich Text Format
                        TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                    Else
                        'Plain text
                        TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                    End If
                    Changed = False
                End If
                ' The settings are stored as strings of the current values; a failure here is
                ' ignored so it never stops the close.
                Try
                    myConfig.Item("MinimiseToTray") = CStr(MinimiseToTray)
                    myConfig.Item("FormPosHorizontal") = CStr(Me.Left)
                    myConfig.Item("FormPosVertical") = CStr(Me.Top)
                    myConfig.Item("Formwidth") = CStr(Me.Width)
                    myConfig.Item("FormHeight") = CStr(Me.Height)
                    myConfig.Item("wordwrap") = CStr(Me.MnuWrap.Checked)
                    myConfig.SaveXML()
                Catch MyException As Exception
                    'do nothing
                End Try
            ElseIf saveit = DialogResult.No Then 'no
                ' Discarding the changes still stores the window settings.
                Try
                    myConfig.Item("MinimiseToTray") = CStr(MinimiseToTray)
                    myConfig.Item("FormPosHorizontal") = CStr(Me.Left)
                    myConfig.Item("FormPosVertical") = CStr(Me.Top)
                    myConfig.Item("Formwidth") = CStr(Me.Width)
                    myConfig.Item("FormHeight") = CStr(Me.Height)
                    myConfig.Item("wordwrap") = CStr(Me.MnuWrap.Checked)
                    myConfig.SaveXML()
                Catch MyException As Exception
                    'do nothing
                End Try
            ElseIf saveit = DialogResult.Cancel Then 'cancel
                ' Cancel skips the settings write as well as the close.
                e.Cancel = True
            End If
        Else
            ' With no unsaved changes only the settings are written.
            Try
                myConfig.Item("MinimiseToTray") = CStr(MinimiseToTray)
                myConfig.Item("FormPosHorizontal") = CStr(Me.Left)
                myConfig.Item("FormPosVertical") = CStr(Me.Top)
                myConfig.Item("Formwidth") = CStr(Me.Width)
                myConfig.Item("FormHeight") = CStr(Me.Height)
                myConfig.Item("wordwrap") = CStr(Me.MnuWrap.Checked)
                myConfig.SaveXML()
            Catch MyException As Exception
                'do nothing
            End Try
        End If
    End Sub
    Private Sub FrmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Under Mono the program does not end while the tray icon is still shown, as it is when
        ' the window closes through the icon's Exit.
        Me.NotifyIcon1.Visible = False
    End Sub
    ''' <summary>
    ''' The two minimise items act as a pair: clicking either checks it, unchecks the other, and
    ''' sets MinimiseToTray to match.
    ''' </summary>
    Private Sub MnuMinTray_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuMinTray.Click
        MnuMinTray.Checked = True
        MnuMinTaskBar.Checked = False
        MinimiseToTray = True
    End Sub
    Private Sub MnuMinTaskBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuMinTaskBar.Click
        MnuMinTray.Checked = False
        MnuMinTaskBar.Checked = True
        MinimiseToTray = False
    End Sub
    ''' <summary>
    ''' Brings the hidden window back at normal size and removes the icon until the next minimize,
    ''' the same steps as the Restore menu item.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.NotifyIcon1.Visible = False
    End Sub
    Private Sub MnuContextRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContextRestore.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.NotifyIcon1.Visible = False
    End Sub
    Private Sub MnuContextExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContextExit.Click
        ' Takes the same exit path as File > Exit, so unsaved changes are offered for saving even
        ' while the window is hidden in the tray.
        Call Save(True, False, False)
    End Sub
#End Region
#Region "Format Menu Functionality"
    Private Sub MnuWrap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuWrap.Click
        ' Toggles from TxtMain's actual WordWrap rather than from the menu check, then sets the
        ' check to match; the content is carried through TxtWordWrapTemp as in Load.
        If TxtMain.WordWrap = True Then
            'wordwrap
            TxtWordWrapTemp.Clear()
            TxtWordWrapTemp.Rtf = TxtMain.Rtf
            TxtMain.Clear()
            TxtMain.WordWrap = False
            TxtMain.Rtf = TxtWordWrapTemp.Rtf
            TxtWordWrapTemp.Clear()
            MnuWrap.Checked = False
        ElseIf TxtMain.WordWrap = False Then
            'noword wrap
            TxtWordWrapTemp.Clear()
            TxtWordWrapTemp.Rtf = TxtMain.Rtf
            TxtMain.Clear()
            TxtMain.WordWrap = True
            TxtMain.Rtf = TxtWordWrapTemp.Rtf
            TxtWordWrapTemp.Clear()
            MnuWrap.Checked = True
        End If
    End Sub
    Private Sub MnuFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFont.Click
        If Me.FontDialog1.ShowDialog() = DialogResult.OK Then
            ' The text gets its own copy: Mono's dialog disposes its font when the choice changes,
            ' and Mono's text box keeps the very font it is given.
            TxtMain.SelectionFont = CType(Me.FontDialog1.Font.Clone(), Font)
            Changed = True
        End If
    End Sub
    Private Sub MnuTextColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTextColour.Click
        If Me.ColorDialog1.ShowDialog() = DialogResult.OK Then
            ' Applies to the selection, or with nothing selected to the text typed next at the
            ' caret, and marks the document changed.
            TxtMain.SelectionColor = Me.ColorDialog1.Color
            Changed = True
        End If
    End Sub
#End Region
#Region "File Menu Functionality"
    Private Sub MnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSave.Click
        ' Writes to the current file when there is one; otherwise it asks for a name first, and
        ' cancelling that dialog leaves the document unsaved and Changed as it was.
        If Me.SaveFile1.FileName = "" Then
            Me.SaveFile1.DefaultExt = "*.txt"
            ' Filter index 1 is text, 2 rich text and 3 all files; only the final name's ending,
            ' not the chosen filter, decides the format.
            Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
            If Me.SaveFile1.ShowDialog = DialogResult.OK Then
                If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                    'Rich Text Format
                    TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                Else
                    'Plain text
                    TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                End If
                Changed = False
            End If
        Else
            If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                'Rich Text Format
                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
            Else
                'Plain text
                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
            End If
            Changed = False
        End If
    End Sub
    Private Sub MnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuOpen.Click
        ' New, Open and Exit each call Save with just one of its three flags set.
        Call Save(False, False, True)
    End Sub
    Private Sub MnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSaveAs.Click
        Me.SaveFile1.DefaultExt = "*.txt"
        Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
        ' Always asks for a name; after OK, SaveFile1.FileName holds it, so later plain Saves
        ' write to that file.
        If Me.SaveFile1.ShowDialog = DialogResult.OK Then
            If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                'Rich Text Format
                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
            Else
                'Plain text
                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
            End If
            Changed = False
        End If
    End Sub
    Private Sub MnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNew.Click
        Call Save(False, True, False)
    End Sub
    Private Sub MnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuExit.Click
        Call Save(True, False, False)
    End Sub
    Private Sub MnuPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPageSetup.Click
        Me.PageSetupDialog1.ShowDialog()
    End Sub
    Private Sub MnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        If Me.PrintDialog1.ShowDialog = DialogResult.OK Then
            ' Print raises BeginPrint once and then PrintPage repeatedly until a page reports no
            ' more pages.
            Me.PrintDocument1.Print()
        End If
    End Sub
    Private Sub MnuPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintPreview.Click
        Me.PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        ' Mono's preview leaves its own controller on the document, and Print would then draw
        ' previews, so the one before it is put back.
        Dim Controller As System.Drawing.Printing.PrintController = Me.PrintDocument1.PrintController
        Me.PrintPreviewDialog1.ShowDialog()
        Me.PrintDocument1.PrintController = Controller
    End Sub
#End Region
#Region "Edit Menu Functionality"
    Private Sub MnuTimeDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTimeDate.Click
        ' Inserts at the caret, replacing any selection. Today carries a midnight time and
        ' TimeOfDay the date 1/1/0001, so Visual Basic's Date-to-String conversion gives only the
        ' date of the first and only the time of the second.
        TxtMain.SelectedText = Today & " " & TimeOfDay
    End Sub
    Private Sub MnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSelectAll.Click
        TxtMain.SelectAll()
    End Sub
    Private Sub MnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuUndo.Click
        ' With nothing to undo the menu does nothing; Redo below is guarded the same way by
        ' CanRedo.
        If TxtMain.CanUndo = True Then
            TxtMain.Undo()
        End If
    End Sub
    Private Sub MnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCut.Click
        TxtMain.Cut()
    End Sub
    Private Sub MnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCopy.Click
        TxtMain.Copy()
    End Sub
    Private Sub MnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPaste.Click
        TxtMain.Paste()
    End Sub
    Private Sub MnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuDelete.Click
        ' Removes the selection by replacing its RTF with nothing; this raises TextChanged like
        ' any other edit.
        Me.TxtMain.SelectedRtf = ""
    End Sub
    Private Sub MnuRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRedo.Click
        If TxtMain.CanRedo = True Then
            TxtMain.Redo()
        End If
    End Sub
#End Region
#Region "Help Menu Functionality"
    Private Sub MnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        ' Shown modally with this form as owner, so the editor can't be used until it is closed.
        Me.AboutDialog.ShowDialog(Me)
    End Sub
#End Region
#Region "CtrlF and Find Function"
    Private Sub MnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFind.Click
        ' Find and Replace both just reveal the same dialog.
        FindReplaceDialog.Visible = True
    End Sub
    Private Sub MnuReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReplace.Click
        FindReplaceDialog.Visible = True
    End Sub
    ''' <summary>
    ''' Searches from the index in the dialog's TxtFindLocation box, clamped to the text length, and
    ''' writes back the match index plus one so the next press continues past it; Find also selects
    ''' the match. With "abcabc" and "bc" from 0, a match at 1 stores 2 and a match at 4 stores 5.
    ''' Then no match returns -1 and stores 0, so the next press starts again from the top.
    ''' </summary>
    Private Sub MnuFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindNext.Click
        ' An empty search string opens the dialog instead of searching.
        If FindReplaceDialog.TxtFindWhat.Text <> "" Then
            ' The branches differ only in the Find option: None ignores case, MatchCase does not.
            If FindReplaceDialog.ChkCaseSensitive.Checked = False Then
                'non case sensitive
                'Beleive there is a bug in .net richtext find as found this work around
                FindLocation = Math.Min(CInt(FindReplaceDialog.TxtFindLocation.Text), TxtMain.TextLength)
                ' The clamp keeps the start within the text, since RichTextBox.Find rejects a
                ' start beyond its length.
                FindReplaceDialog.TxtFindLocation.Text = (CStr(TxtMain.Find(FindReplaceDialog.TxtFindWhat.Text, FindLocation, RichTextBoxFinds.None) + 1))
            Else
                ' case sensitive
                'Beleive there is a bug in .net richtext find as found this work around
                FindLocation = Math.Min(CInt(FindReplaceDialog.TxtFindLocation.Text), TxtMain.TextLength)
                FindReplaceDialog.TxtFindLocation.Text = (CStr(TxtMain.Find(FindReplaceDialog.TxtFindWhat.Text, FindLocation, RichTextBoxFinds.MatchCase) + 1))
            End If
        Else
            FindReplaceDialog.Visible = True
        End If
    End Sub
#End Region
#Region "Helpers"
    ''' <summary>
    ''' Any change to TxtMain's text, including Clear, LoadFile and the RTF reloads for word wrap,
    ''' sets this flag. Routines that clear or load must therefore reset Changed after those calls,
    ''' as the New and Open paths do.
    ''' </summary>
    Private Sub TxtMain_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMain.TextChanged
        Changed = True
    End Sub
    ''' <summary>
    ''' Uses the primary monitor only; Load measures the saved size and position against it.
    ''' </summary>
    Public Function GetScreenResolution() As Size
        Return SystemInformation.PrimaryMonitorSize
    End Function
    Private Sub TxtMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtMain.MouseDown
        ' A right click opens the font dialog, and a left click does nothing.
        Select Case e.Button
            Case MouseButtons.Right
                ' Only the right button acts, through the same font dialog as the Font menu.
                If Me.FontDialog1.ShowDialog() = DialogResult.OK Then
                    ' A copy, as in MnuFont_Click.
                    TxtMain.SelectionFont = CType(Me.FontDialog1.Font.Clone(), Font)
                    Changed = True
                End If
            Case MouseButtons.Left
        End Select
    End Sub

#End Region
#Region "Print"
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Restarts each print job at the first character, so a second print doesn't continue from
        ' where the last one stopped.
        checkPrint = 0
    End Sub
    ''' <summary>
    ''' Each page passes checkPrint as the start and the text length as the end to TxtMain.Print,
    ''' whose result becomes the next page's start. Pages continue while that result is below
    ''' TextLength: for 5000 characters, results of 2100 and then 5000 give two pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Print the content of RichTextBox. Store the last character printed.
        checkPrint = TxtMain.Print(checkPrint, TxtMain.TextLength, e)
        ' Check for more pages.
        If checkPrint < TxtMain.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

#End Region
#Region "Save"
    ''' <summary>
    ''' Handles the exit, new and open requests selected by its flags. Each path first offers to
    ''' save when Changed is set, and Cancel, or cancelling the Save As dialog, ends the call with
    ''' nothing done. A name already in SaveFile1.FileName is saved to directly, while an empty one
    ''' brings up the save dialog. Each block clears all three flags at its end, so only one block
    ''' runs per call even if a caller set several.
    ''' </summary>
    Private Sub Save(ByVal IsExit As Boolean, ByVal IsNew As Boolean, ByVal IsOpen As Boolean)
        If IsExit = True Then
            If Changed = True Then
                ' Yes is the default button, so Enter saves.
                Dim CloseFile As DialogResult = MessageBox.Show("Do you want to save the changes", "Save First?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If CloseFile = DialogResult.Yes Then
                    'yes
                    'if new file
                    If Me.SaveFile1.FileName = "" Then
                        Me.SaveFile1.DefaultExt = "*.txt"
                        Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
                        If Me.SaveFile1.ShowDialog = DialogResult.OK Then
                            If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                                'Rich Text Format
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                            Else
                                'Plain text
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                            End If
                            Changed = False
                        Else
                            Exit Sub
                        End If
                    Else
                        If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                            'Rich Text Format
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                        Else
                            'Plain text
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                        End If
                        Changed = False
                    End If
                    'exit
                    Me.Close()
                    ' Close has already run FrmMain_Closing, which found Changed cleared and only
                    ' stored the settings; the two dialogs held in fields are closed after it.
                    Me.AboutDialog.Close()
                    Me.FindReplaceDialog.Close()

                ElseIf CloseFile = DialogResult.No Then
                    'no
                    'exit
                    Changed = False
                    ' Changed is cleared just before Close so the Closing handler doesn't ask a
                    ' second time; it then only stores the window settings.
                    Me.Close()
                    Me.AboutDialog.Close()
                    Me.FindReplaceDialog.Close()

                ElseIf CloseFile = DialogResult.Cancel Then
                    'cancel
                    Exit Sub
                End If
            Else
                ' Nothing unsaved, so Close goes straight through Closing, which only writes the
                ' settings.
                Me.Close()
                Me.AboutDialog.Close()
                Me.FindReplaceDialog.Close()
            End If
            IsExit = False
            IsNew = False
            IsOpen = False
        End If
        ' Starts an empty, unnamed document, after the same save offer as Exit.
        If IsNew = True Then
            If Changed = True Then
                Dim CloseFile As DialogResult = MessageBox.Show("Do you want to save the changes", "Save First?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If CloseFile = DialogResult.Yes Then
                    If Me.SaveFile1.FileName = "" Then
                        Me.SaveFile1.DefaultExt = "*.txt"
                        Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
                        If Me.SaveFile1.ShowDialog = DialogResult.OK Then
                            If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                                'Rich Text Format
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                            Else
                                'Plain text
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                            End If
                            Changed = False
                        Else
                            Exit Sub
                        End If
                    Else
                        If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                            'Rich Text Format
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                        Else
                            'Plain text
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                        End If
                        Changed = False
                    End If
                    With Me.TxtMain
                        .Clear()
                    End With
                    ' An empty FileName marks the document as never saved, so the next Save asks
                    ' for a name.
                    Me.SaveFile1.FileName = ""
                    Me.Text = "NoteKeeper 1.2 (New)"
                    ' Reset after Clear, whose TextChanged event sets Changed again.
                    Changed = False

                ElseIf CloseFile = DialogResult.No Then
                    'no
                    With Me.TxtMain
                        .Clear()
                    End With
                    Me.SaveFile1.FileName = ""
                    Me.Text = "NoteKeeper 1.2 (New)"
                    Changed = False

                ElseIf CloseFile = DialogResult.Cancel Then
                    'cancel
                    Exit Sub
                End If
            Else
                With Me.TxtMain
                    .Clear()
                End With
                Me.SaveFile1.FileName = ""
                Me.Text = "NoteKeeper 1.2 (New)"
                Changed = False
            End If
            IsExit = False
            IsNew = False
            IsOpen = False
        End If
        ' Unlike Exit and New, answering No or saving carries on into the open dialog below, and
        ' an unchanged document goes straight there.
        If IsOpen = True Then
            If Changed = True Then
                Dim CloseFile As DialogResult = MessageBox.Show("Do you want to save the changes", "Save First?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                If CloseFile = DialogResult.Yes Then
                    'yes
                    'if new file
                    If Me.SaveFile1.FileName = "" Then
                        Me.SaveFile1.DefaultExt = "*.txt"
                        Me.SaveFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*RTF)|*.rtf|All Files (*.*)|*.*"
                        If Me.SaveFile1.ShowDialog = DialogResult.OK Then
                            If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                                'Rich Text Format
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                            Else
                                'Plain text
                                TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                            End If
                            Changed = False
                        Else
                            Exit Sub
                        End If
                    Else 'old file
                        If Microsoft.VisualBasic.Right(Me.SaveFile1.FileName, 4) = ".rtf" Then
                            'Rich Text Format
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.RichText)
                        Else
                            'Plain text
                            TxtMain.SaveFile(Me.SaveFile1.FileName, RichTextBoxStreamType.PlainText)
                        End If
                        Changed = False
                    End If

                ElseIf CloseFile = DialogResult.No Then
                    ' no
                ElseIf CloseFile = DialogResult.Cancel Then
                    'cancel
                    Exit Sub
                End If
            End If
            '**** OPEN TRACK ROUTINE SECTION
            Me.OpenFile1.DefaultExt = "*.txt"
            Me.OpenFile1.Filter = "Text Files (*.TXT)|*.txt|Rich Text Format Files (*.RTF)|*.rtf|All Files (*.*)|*.*"
            ' Cancelling the open dialog leaves the current document and its Changed state as they
            ' were.
            If Me.OpenFile1.ShowDialog = DialogResult.OK Then
                With Me.TxtMain
                    ' Cleared first, then loaded as rich text for a ".rtf" name and as plain text
                    ' for any other.
                    .Clear()
                End With
                If Microsoft.VisualBasic.Right(Me.OpenFile1.FileName, 4) = ".rtf" Then
                    'Rich Text Format
                    TxtMain.LoadFile(Me.OpenFile1.FileName, RichTextBoxStreamType.RichText)
                    Me.Text = "NoteKeeper 1.2 (" & Me.OpenFile1.FileName & ")"
                Else
                    'Plain text
                    TxtMain.LoadFile(Me.OpenFile1.FileName, RichTextBoxStreamType.PlainText)
                    Me.Text = "NoteKeeper 1.2 (" & Me.OpenFile1.FileName & ")"
                End If
                ' The opened file becomes the save target, so Save writes back to it, and Changed
                ' is reset after the load's TextChanged events.
                Me.SaveFile1.FileName = Me.OpenFile1.FileName
                Changed = False
            End If
            IsExit = False
            IsNew = False
            IsOpen = False
        End If

    End Sub
#End Region
End Class
