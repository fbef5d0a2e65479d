Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MnuFile = New System.Windows.Forms.MenuItem
        Me.MnuNew = New System.Windows.Forms.MenuItem
        Me.MnuOpen = New System.Windows.Forms.MenuItem
        Me.MnuSave = New System.Windows.Forms.MenuItem
        Me.MnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MnuSep1 = New System.Windows.Forms.MenuItem
        Me.MnuPageSetup = New System.Windows.Forms.MenuItem
        Me.MnuPrint = New System.Windows.Forms.MenuItem
        Me.MnuPrintPreview = New System.Windows.Forms.MenuItem
        Me.MnuSep2 = New System.Windows.Forms.MenuItem
        Me.MnuMinTray = New System.Windows.Forms.MenuItem
        Me.MnuMinTaskBar = New System.Windows.Forms.MenuItem
        Me.MnuSep7 = New System.Windows.Forms.MenuItem
        Me.MnuExit = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuUndo = New System.Windows.Forms.MenuItem
        Me.MnuRedo = New System.Windows.Forms.MenuItem
        Me.MnuSep3 = New System.Windows.Forms.MenuItem
        Me.MnuCut = New System.Windows.Forms.MenuItem
        Me.MnuCopy = New System.Windows.Forms.MenuItem
        Me.MnuPaste = New System.Windows.Forms.MenuItem
        Me.MnuDelete = New System.Windows.Forms.MenuItem
        Me.MnuSep4 = New System.Windows.Forms.MenuItem
        Me.MnuFind = New System.Windows.Forms.MenuItem
        Me.MnuFindNext = New System.Windows.Forms.MenuItem
        Me.MnuReplace = New System.Windows.Forms.MenuItem
        Me.MnuSep5 = New System.Windows.Forms.MenuItem
        Me.MnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MnuTimeDate = New System.Windows.Forms.MenuItem
        Me.MnuFormat = New System.Windows.Forms.MenuItem
        Me.MnuWrap = New System.Windows.Forms.MenuItem
        Me.MnuFont = New System.Windows.Forms.MenuItem
        Me.MnuTextColour = New System.Windows.Forms.MenuItem
        Me.MnuHelp = New System.Windows.Forms.MenuItem
        Me.MnuHelpTopics = New System.Windows.Forms.MenuItem
        Me.MnuSep6 = New System.Windows.Forms.MenuItem
        Me.MnuAbout = New System.Windows.Forms.MenuItem
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SaveFile1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFile1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.TxtMain = New NoteKeeper.RichTextBoxPrintCtrl
        Me.TxtWordWrapTemp = New NoteKeeper.RichTextBoxPrintCtrl
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MnuContextRestore = New System.Windows.Forms.MenuItem
        Me.MnuContextExit = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFile, Me.MnuEdit, Me.MnuFormat, Me.MnuHelp})
        '
        'MnuFile
        '
        Me.MnuFile.Index = 0
        Me.MnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuNew, Me.MnuOpen, Me.MnuSave, Me.MnuSaveAs, Me.MnuSep1, Me.MnuPageSetup, Me.MnuPrint, Me.MnuPrintPreview, Me.MnuSep2, Me.MnuMinTray, Me.MnuMinTaskBar, Me.MnuSep7, Me.MnuExit})
        Me.MnuFile.Text = "File"
        '
        'MnuNew
        '
        Me.MnuNew.Index = 0
        Me.MnuNew.RadioCheck = True
        Me.MnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MnuNew.Text = "New"
        '
        'MnuOpen
        '
        Me.MnuOpen.Index = 1
        Me.MnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MnuOpen.Text = "Open..."
        '
        'MnuSave
        '
        Me.MnuSave.Index = 2
        Me.MnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MnuSave.Text = "Save"
        '
        'MnuSaveAs
        '
        Me.MnuSaveAs.Index = 3
        Me.MnuSaveAs.Text = "Save As..."
        '
        'MnuSep1
        '
        Me.MnuSep1.Index = 4
        Me.MnuSep1.Text = "-"
        '
        'MnuPageSetup
        '
        Me.MnuPageSetup.Index = 5
        Me.MnuPageSetup.Text = "Page Setup"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 6
        Me.MnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MnuPrint.Text = "Print"
        '
        'MnuPrintPreview
        '
        Me.MnuPrintPreview.Index = 7
        Me.MnuPrintPreview.Text = "Print Preview"
        '
        'MnuSep2
        '
        Me.MnuSep2.Index = 8
        Me.MnuSep2.Text = "-"
        '
        'MnuMinTray
        '
        Me.MnuMinTray.Checked = True
        Me.MnuMinTray.Index = 9
        Me.MnuMinTray.RadioCheck = True
        Me.MnuMinTray.Text = "On Minimise goto Tray"
        '
        'MnuMinTaskBar
        '
        Me.MnuMinTaskBar.Index = 10
        Me.MnuMinTaskBar.RadioCheck = True
        Me.MnuMinTaskBar.Text = "On Minimise goto TaskBar"
        '
        'MnuSep7
        '
        Me.MnuSep7.Index = 11
        Me.MnuSep7.Text = "-"
        '
        'MnuExit
        '
        Me.MnuExit.Index = 12
        Me.MnuExit.Text = "Exit"
        '
        'MnuEdit
        '
        Me.MnuEdit.Index = 1
        Me.MnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuUndo, Me.MnuRedo, Me.MnuSep3, Me.MnuCut, Me.MnuCopy, Me.MnuPaste, Me.MnuDelete, Me.MnuSep4, Me.MnuFind, Me.MnuFindNext, Me.MnuReplace, Me.MnuSep5, Me.MnuSelectAll, Me.MnuTimeDate})
        Me.MnuEdit.Text = "Edit"
        '
        'MnuUndo
        '
        Me.MnuUndo.Index = 0
        Me.MnuUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.MnuUndo.ShowShortcut = False
        Me.MnuUndo.Text = "Undo             Ctrl+Z"
        '
        'MnuRedo
        '
        Me.MnuRedo.Index = 1
        Me.MnuRedo.Text = "Redo             Ctrl+Y"
        '
        'MnuSep3
        '
        Me.MnuSep3.Index = 2
        Me.MnuSep3.Text = "-"
        '
        'MnuCut
        '
        Me.MnuCut.Index = 3
        Me.MnuCut.ShowShortcut = False
        Me.MnuCut.Text = "Cut               Ctrl+X"
        '
        'MnuCopy
        '
        Me.MnuCopy.Index = 4
        Me.MnuCopy.ShowShortcut = False
        Me.MnuCopy.Text = "Copy            Ctrl+C"
        '
        'MnuPaste
        '
        Me.MnuPaste.Index = 5
        Me.MnuPaste.ShowShortcut = False
        Me.MnuPaste.Text = "Paste           Ctrl+V"
        '
        'MnuDelete
        '
        Me.MnuDelete.Index = 6
        Me.MnuDelete.ShowShortcut = False
        Me.MnuDelete.Text = "Delete          Del"
        '
        'MnuSep4
        '
        Me.MnuSep4.Index = 7
        Me.MnuSep4.Text = "-"
        '
        'MnuFind
        '
        Me.MnuFind.Index = 8
        Me.MnuFind.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.MnuFind.ShowShortcut = False
        Me.MnuFind.Text = "Find...          Ctrl + F"
        '
        'MnuFindNext
        '
        Me.MnuFindNext.Index = 9
        Me.MnuFindNext.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.MnuFindNext.ShowShortcut = False
        Me.MnuFindNext.Text = "Find Next     F3"
        '
        'MnuReplace
        '
        Me.MnuReplace.Index = 10
        Me.MnuReplace.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.MnuReplace.ShowShortcut = False
        Me.MnuReplace.Text = "Replace...    Ctrl+H"
        '
        'MnuSep5
        '
        Me.MnuSep5.Index = 11
        Me.MnuSep5.Text = "-"
        '
        'MnuSelectAll
        '
        Me.MnuSelectAll.Index = 12
        Me.MnuSelectAll.ShowShortcut = False
        Me.MnuSelectAll.Text = "Select All      Ctrl+A"
        '
        'MnuTimeDate
        '
        Me.MnuTimeDate.Index = 13
        Me.MnuTimeDate.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MnuTimeDate.ShowShortcut = False
        Me.MnuTimeDate.Text = "Time/Date    F5"
        '
        'MnuFormat
        '
        Me.MnuFormat.Index = 2
        Me.MnuFormat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuWrap, Me.MnuFont, Me.MnuTextColour})
        Me.MnuFormat.Text = "Format"
        '
        'MnuWrap
        '
        Me.MnuWrap.Index = 0
        Me.MnuWrap.RadioCheck = True
        Me.MnuWrap.Text = "Word Wrap"
        '
        'MnuFont
        '
        Me.MnuFont.Index = 1
        Me.MnuFont.Text = "Font..."
        '
        'MnuTextColour
        '
        Me.MnuTextColour.Index = 2
        Me.MnuTextColour.Text = "Text Colour..."
        '
        'MnuHelp
        '
        Me.MnuHelp.Index = 3
        Me.MnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuHelpTopics, Me.MnuSep6, Me.MnuAbout})
        Me.MnuHelp.Text = "Help"
        '
        'MnuHelpTopics
        '
        Me.MnuHelpTopics.Index = 0
        Me.MnuHelpTopics.Text = "Help Topics"
        '
        'MnuSep6
        '
        Me.MnuSep6.Index = 1
        Me.MnuSep6.Text = "-"
        '
        'MnuAbout
        '
        Me.MnuAbout.Index = 2
        Me.MnuAbout.Text = "About NoteKeeper"
        '
        'FontDialog1
        '
        Me.FontDialog1.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontDialog1.ShowColor = True
        Me.FontDialog1.ShowEffects = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(680, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'TxtMain
        '
        Me.TxtMain.AcceptsTab = True
        Me.TxtMain.BackColor = System.Drawing.Color.White
        Me.TxtMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMain.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMain.HideSelection = False
        Me.TxtMain.Location = New System.Drawing.Point(0, 0)
        Me.TxtMain.Name = "TxtMain"
        Me.TxtMain.Size = New System.Drawing.Size(632, 425)
        Me.TxtMain.TabIndex = 0
        Me.TxtMain.Text = ""
        '
        'TxtWordWrapTemp
        '
        Me.TxtWordWrapTemp.Location = New System.Drawing.Point(248, 176)
        Me.TxtWordWrapTemp.Name = "TxtWordWrapTemp"
        Me.TxtWordWrapTemp.Size = New System.Drawing.Size(112, 32)
        Me.TxtWordWrapTemp.TabIndex = 1
        Me.TxtWordWrapTemp.Text = ""
        Me.TxtWordWrapTemp.Visible = False
        Me.TxtWordWrapTemp.WordWrap = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.ContextMenu1
        Me.NotifyIcon1.Text = ""
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuContextRestore, Me.MnuContextExit})
        '
        'MnuContextRestore
        '
        Me.MnuContextRestore.Index = 0
        Me.MnuContextRestore.Text = "Restore"
        '
        'MnuContextExit
        '
        Me.MnuContextExit.Index = 1
        Me.MnuContextExit.Text = "Exit"
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 425)
        Me.Controls.Add(Me.TxtWordWrapTemp)
        Me.Controls.Add(Me.TxtMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NoteKeeper 1.2 (New)"
        Me.ResumeLayout(False)

    End Sub
#Region "Friend MenuItems"
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MnuWrap As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFind As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindNext As System.Windows.Forms.MenuItem
    Friend WithEvents MnuReplace As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTimeDate As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFont As System.Windows.Forms.MenuItem
    Friend WithEvents MnuHelpTopics As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep6 As System.Windows.Forms.MenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFormat As System.Windows.Forms.MenuItem
    Friend WithEvents MnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents MnuTextColour As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFile1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFile1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MnuMinTaskBar As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMinTray As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuContextExit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuContextRestore As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents TxtWordWrapTemp As NoteKeeper.RichTextBoxPrintCtrl
    Friend WithEvents MnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents TxtMain As NoteKeeper.RichTextBoxPrintCtrl
    Friend WithEvents MnuRedo As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
#End Region
End Class
