' Main window of a page layout editor, with a menu and toolbar for files, printing, editing and
' drawing lines, rectangles, circles, images, barcodes and text on a page shown in Picture1
' between two scroll bars. The constructor resets shared layout state in modDef, CLibFormula and
' EDParameter. Load then reads application and paper settings, collects installed font names, sets
' defaults for new fields, and restores the recent files and window position from the INI file.
' Closing first asks about saving, then writes those settings back. Resize and mnuFileMRUSet keep
' the page area and recent-file menu in step with the window and CurrentFormFile.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileBar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileBar3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePageSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrinterType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrintAdjust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileBar4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuFileMRU_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFileMRU_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFileMRU_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFileMRU_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileBar6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditBar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditBar2 As System.Windows.Forms.ToolStripSeparator
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tsMenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFileNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFileSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFilePrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEditCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbObjectSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectLine1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectLine2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectRect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectCircle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectBarcode As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbObjectText As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEditForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditBackside As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbObjectLock As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' These are the HTML Help command codes for opening the help viewer on its contents tab (1)
    ''' and its index tab (2).
    ''' </summary>
    Private Const HH_DISPLAY_TOC As Integer = &H1
    Private Const HH_DISPLAY_INDEX As Integer = &H2
    ''' <summary>
    ''' This binds to the ANSI WinHelp entry point in user32, so the help file name is passed as an
    ''' ANSI string.
    ''' </summary>
    Private Declare Function OSWinHelp Lib "user32" Alias "WinHelpA" (ByVal hWnd As Integer, ByVal HelpFile As String, ByVal wCommand As Short, ByRef dwData As UInteger) As Short
    'Method for showing the Table of Contents and the Index tabs
    Private Declare Function HtmlHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hWnd As Integer,
                                                                          ByVal pszFile As String,
                                                                          ByVal uCommand As Integer,
                                                                          ByVal dwData As Integer) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '新規作成時の初期値
        modDef.fi.Initialize()
        ' Each shared record is reset here, after InitializeComponent, so a new form starts from
        ' initial values before Load runs.
        modDef.tempObj.Initialize()
        modDef.dh.Initialize()
        modDef.formheader.Initialize()
        modDef.wformheader.Initialize()
        CLibFormula.Initialize()
        EDParameter.Initialize()
        ' The upper bound 1000 gives 1001 slots, indexes 0 to 1000, for Load to fill with font
        ' names.
        fontFaceName = New String(1000) {}

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only the designer-created components are released here; the base class disposes the
        ' controls.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim ret As Integer
        Dim buf As String

        ' Application and paper settings are read before the font list and field defaults are set
        ' up.
        InitFormApp()
        GetApplInfo()
        GetPaperInfo()
        FontCardInfoSet()
        mode = MODE_SELECT
        currentindex = -1
        selobjtype = -1
        MRUFlag = -1
        printerType = 0
        ' The printer prints at 600 dots per inch.
        PrinterDpiX = 600
        PrinterDpiY = 600
        ' The Windows fonts offered for text fields.
        nFont = 0
        For Each family As System.Drawing.FontFamily In System.Drawing.FontFamily.Families
            ' The bound is checked before storing, so at most 1001 names are kept and nFont ends
            ' at no more than 1001.
            If nFont > UBound(fontFaceName) Then Exit For
            fontFaceName(nFont) = family.Name
            nFont = nFont + 1
        Next
        ' Starting values for new barcode and text fields; the property dialogs keep later choices
        ' in tempObj: a sans-serif Windows font at 10 pt, a 4-dot narrow bar (the barcode dialog's
        ' least), 10 mm high.
        tempObj.windowsFontFaceName = System.Drawing.FontFamily.GenericSansSerif.Name
        ' Heights are kept at twenty units per point, so 10 pt is stored as 200.
        tempObj.windowsFontHeight = 10 * 20
        ' Integer division truncates: 4 * 14400 = 57600, and 57600 \ 6000 = 9 rather than 9.6.
        tempObj.narrowBarSize = 4 * 14400 \ 6000
        ' The 10 mm is passed as 10 * 10 = 100, so MMToTwips receives tenths of a millimetre.
        tempObj.barcodeHeight = MMToTwips(10 * 10)
        ' The help file beside the program, where there is one; else the Help menu says there is none.
        buf = formDirectory & "\" & System.IO.Path.ChangeExtension(INIFILE, ".chm")
        If System.IO.File.Exists(buf) Then HelpProvider1.HelpNamespace = buf

        ' Captions come first: SetMenubarButtons passes over only the recent-file items with no text.
        LoadResStrings(Me)
        SetMenubarButtons(MainMenu1.Items)
        appTitle = Me.Text
        For i = 0 To 3
            ' The 260-space buffer receives the string. GetPrivateProfileString returns the count
            ' of characters copied, and Left keeps only those. A missing key gives 0, which leaves
            ' the item blank.
            buf = Space(260)
            ret = GetPrivateProfileString(FORM_ENV, "RecentFile" & (i + 1), "", buf, 260, IniFileName)
            mnuFileMRU(i).Text = Strings.Left(buf, ret)
        Next i
        mnuFileMRUSet()

        ' The current position is the default, so with no saved value the window stays where it
        ' is.
        Me.Left = GetPrivateProfileInt(FORM_ENV, MAIN_POS_X, Me.Left, IniFileName)
        Me.Top = GetPrivateProfileInt(FORM_ENV, MAIN_POS_Y, Me.Top, IniFileName)
        ' ptoolbarheight must be set before the explicit Resize call, which subtracts it from the
        ' page height.
        ptoolbarheight = tsMenuToolStrip.Height
        frmMain_Resize(Me, New System.EventArgs())
        MenuSetup(False)

        ' A file named on the command line is opened only after menus, recent files and layout are
        ' ready.
        If CommandFileName <> "" Then mnuFileOpen_Click(mnuFileOpen, New System.EventArgs())
    End Sub

    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Arrow keys and double clicks go to the page.
        Picture1.Focus()
    End Sub

    Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i As Short

        ' If the user cancels the save prompt, the close is cancelled and no settings are written.
        If AskFormSave() = vbCancel Then
            eventArgs.Cancel = True
            Exit Sub
        End If
        WriteApplInfo()
        ' Position is saved only in the normal state, so maximized or minimized coordinates never
        ' reach the INI file.
        If Me.WindowState = FormWindowState.Normal Then
            WritePrivateProfileString(FORM_ENV, MAIN_POS_X, CStr(Me.Left), IniFileName)
            WritePrivateProfileString(FORM_ENV, MAIN_POS_Y, CStr(Me.Top), IniFileName)
        End If
        For i = 0 To 3
            ' All four keys are rewritten, and blank items are written as empty strings.
            WritePrivateProfileString(FORM_ENV, "RecentFile" & (i + 1), mnuFileMRU(i).Text, IniFileName)
        Next i
        EndFormApp()
    End Sub

    ''' <summary>
    ''' Lays out the page (Picture1) and its scroll bars between the menu and toolbar above and the
    ''' status bar below. Also called after the toolbar or status bar is shown or hidden.
    ''' </summary>
    Public Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim w, h As Integer

        ' Minimized windows are skipped, as are calls made before MainMenu1 is assigned, since its
        ' height is needed below.
        If Me.WindowState = FormWindowState.Minimized Or MainMenu1 Is Nothing Then Exit Sub
        pmbMenubarheight = MainMenu1.Height
        pstatusbarheight = IIf(sbStatusBar.Visible, sbStatusBar.Height, 0)
        pbarHeight = HScroll1.Height
        w = Me.ClientSize.Width - VScroll1.Width
        ' For example, a client area of 800 x 600 with a 17-pixel scroll bar, a 24-pixel menu, a
        ' 25-pixel toolbar and a 22-pixel status bar gives w = 783 and h = 512.
        h = Me.ClientSize.Height - pmbMenubarheight - ptoolbarheight - pstatusbarheight - pbarHeight
        ' A window too small to leave positive space keeps its previous layout.
        If w <= 0 Or h <= 0 Then Exit Sub
        ' The page sits under the menu and toolbar. The vertical bar fills the space to its right,
        ' and the horizontal bar fills the space below it.
        Picture1.SetBounds(0, pmbMenubarheight + ptoolbarheight, w, h)
        VScroll1.SetBounds(w, Picture1.Top, VScroll1.Width, h)
        HScroll1.SetBounds(0, Picture1.Top + h, w, pbarHeight)
    End Sub

    ''' <summary>
    ''' Keeps up to four recent layouts (full paths), newest first, in the File menu. The layout
    ''' just opened or saved (CurrentFormFile) moves to the top.
    ''' </summary>
    Public Sub mnuFileMRUSet()
        Dim i As Short
        Dim files As New List(Of String)

        ' The current file goes first, and duplicates of it further down are dropped by the
        ' Contains check.
        If CurrentFormFile <> "" Then files.Add(CurrentFormFile)
        For i = 0 To 3
            ' Example: with items A, B, C, E and a current file D, the list becomes D, A, B, C,
            ' and E falls off the end.
            If mnuFileMRU(i).Text <> "" And Not files.Contains(mnuFileMRU(i).Text) Then files.Add(mnuFileMRU(i).Text)
        Next i
        For i = 0 To 3
            ' Slots beyond the list are cleared and hidden, and the separator shows only when at
            ' least one file remains.
            mnuFileMRU(i).Text = If(i < files.Count, files(i), "")
            mnuFileMRU(i).Visible = i < files.Count
        Next i
        mnuFileBar6.Visible = files.Count > 0
    End Sub

End Class
