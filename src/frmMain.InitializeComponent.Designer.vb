Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには Windows フォーム デザイナを使用してください。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileBar3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrinterType = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileBar4 = New System.Windows.Forms.ToolStripSeparator
        Me._mnuFileMRU_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileMRU_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileMRU_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileMRU_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileBar6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditForward = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBackside = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBar3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditBar4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectLine1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectLine2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectRect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectCircle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectBarcode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuObjectLock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectUnlock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectBar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuObjectDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewToolbar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewAllDisp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewExpandDisp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewGridDisp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewGridAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewGridSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpTopic = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBar3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.sbStatusBar = New AxComctlLib.AxStatusBar
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.HScroll1 = New System.Windows.Forms.HScrollBar
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.imlIcons = New AxComctlLib.AxImageList
        Me.mnuFileMRU = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tsMenuToolStrip = New System.Windows.Forms.ToolStrip
        Me.tsbFileNew = New System.Windows.Forms.ToolStripButton
        Me.tsbFileOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbFileSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFilePrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEditCopy = New System.Windows.Forms.ToolStripButton
        Me.tsbEditPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbObjectSelect = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectLine1 = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectLine2 = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectRect = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectCircle = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectImage = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectBarcode = New System.Windows.Forms.ToolStripButton
        Me.tsbObjectText = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEditForward = New System.Windows.Forms.ToolStripButton
        Me.tsbEditBackside = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbObjectLock = New System.Windows.Forms.ToolStripButton
        Me.MainMenu1.SuspendLayout()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imlIcons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuFileMRU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMenuToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuObject, Me.mnuView, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(571, 24)
        Me.MainMenu1.TabIndex = 7
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileBar1, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileBar3, Me.mnuFilePageSetup, Me.mnuFilePrinterType, Me.mnuFilePrintAdjust, Me.mnuFilePrint, Me.mnuFileBar4, Me._mnuFileMRU_0, Me._mnuFileMRU_1, Me._mnuFileMRU_2, Me._mnuFileMRU_3, Me.mnuFileBar6, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(41, 20)
        Me.mnuFile.Text = "1000"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileNew.Text = "1001"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileOpen.Text = "1002"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Enabled = False
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileClose.Text = "1003"
        '
        'mnuFileBar1
        '
        Me.mnuFileBar1.Name = "mnuFileBar1"
        Me.mnuFileBar1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileSave.Text = "1004"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileSaveAs.Text = "1005"
        '
        'mnuFileBar3
        '
        Me.mnuFileBar3.Name = "mnuFileBar3"
        Me.mnuFileBar3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuFilePageSetup
        '
        Me.mnuFilePageSetup.Enabled = False
        Me.mnuFilePageSetup.Name = "mnuFilePageSetup"
        Me.mnuFilePageSetup.Size = New System.Drawing.Size(152, 22)
        Me.mnuFilePageSetup.Text = "1006"
        '
        'mnuFilePrinterType
        '
        Me.mnuFilePrinterType.Enabled = False
        Me.mnuFilePrinterType.Name = "mnuFilePrinterType"
        Me.mnuFilePrinterType.Size = New System.Drawing.Size(152, 22)
        Me.mnuFilePrinterType.Text = "1059"
        Me.mnuFilePrinterType.Visible = False
        '
        'mnuFilePrintAdjust
        '
        Me.mnuFilePrintAdjust.Enabled = False
        Me.mnuFilePrintAdjust.Name = "mnuFilePrintAdjust"
        Me.mnuFilePrintAdjust.Size = New System.Drawing.Size(152, 22)
        Me.mnuFilePrintAdjust.Text = "1060"
        Me.mnuFilePrintAdjust.Visible = False
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(152, 22)
        Me.mnuFilePrint.Text = "1007"
        '
        'mnuFileBar4
        '
        Me.mnuFileBar4.Name = "mnuFileBar4"
        Me.mnuFileBar4.Size = New System.Drawing.Size(149, 6)
        '
        '_mnuFileMRU_0
        '
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_0, CType(0, Short))
        Me._mnuFileMRU_0.Name = "_mnuFileMRU_0"
        Me._mnuFileMRU_0.Size = New System.Drawing.Size(152, 22)
        Me._mnuFileMRU_0.Visible = False
        '
        '_mnuFileMRU_1
        '
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_1, CType(1, Short))
        Me._mnuFileMRU_1.Name = "_mnuFileMRU_1"
        Me._mnuFileMRU_1.Size = New System.Drawing.Size(152, 22)
        Me._mnuFileMRU_1.Visible = False
        '
        '_mnuFileMRU_2
        '
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_2, CType(2, Short))
        Me._mnuFileMRU_2.Name = "_mnuFileMRU_2"
        Me._mnuFileMRU_2.Size = New System.Drawing.Size(152, 22)
        Me._mnuFileMRU_2.Visible = False
        '
        '_mnuFileMRU_3
        '
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_3, CType(3, Short))
        Me._mnuFileMRU_3.Name = "_mnuFileMRU_3"
        Me._mnuFileMRU_3.Size = New System.Drawing.Size(152, 22)
        Me._mnuFileMRU_3.Visible = False
        '
        'mnuFileBar6
        '
        Me.mnuFileBar6.Name = "mnuFileBar6"
        Me.mnuFileBar6.Size = New System.Drawing.Size(149, 6)
        Me.mnuFileBar6.Visible = False
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileExit.Text = "1008"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.mnuEditBar1, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditBar2, Me.mnuEditForward, Me.mnuEditBackside, Me.mnuEditBar3, Me.mnuEditLeft, Me.mnuEditRight, Me.mnuEditCenter, Me.mnuEditTop, Me.mnuEditBottom, Me.mnuEditBar4, Me.mnuEditSelectAll})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(41, 20)
        Me.mnuEdit.Text = "1009"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Enabled = False
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditUndo.Text = "1010"
        '
        'mnuEditBar1
        '
        Me.mnuEditBar1.Name = "mnuEditBar1"
        Me.mnuEditBar1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Enabled = False
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditCopy.Text = "1012"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Enabled = False
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditPaste.Text = "1013"
        '
        'mnuEditBar2
        '
        Me.mnuEditBar2.Name = "mnuEditBar2"
        Me.mnuEditBar2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuEditForward
        '
        Me.mnuEditForward.Enabled = False
        Me.mnuEditForward.Name = "mnuEditForward"
        Me.mnuEditForward.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditForward.Text = "1014"
        '
        'mnuEditBackside
        '
        Me.mnuEditBackside.Enabled = False
        Me.mnuEditBackside.Name = "mnuEditBackside"
        Me.mnuEditBackside.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditBackside.Text = "1015"
        '
        'mnuEditBar3
        '
        Me.mnuEditBar3.Name = "mnuEditBar3"
        Me.mnuEditBar3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuEditLeft
        '
        Me.mnuEditLeft.Enabled = False
        Me.mnuEditLeft.Name = "mnuEditLeft"
        Me.mnuEditLeft.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditLeft.Text = "1070"
        '
        'mnuEditRight
        '
        Me.mnuEditRight.Enabled = False
        Me.mnuEditRight.Name = "mnuEditRight"
        Me.mnuEditRight.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditRight.Text = "1071"
        '
        'mnuEditCenter
        '
        Me.mnuEditCenter.Enabled = False
        Me.mnuEditCenter.Name = "mnuEditCenter"
        Me.mnuEditCenter.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditCenter.Text = "1072"
        '
        'mnuEditTop
        '
        Me.mnuEditTop.Enabled = False
        Me.mnuEditTop.Name = "mnuEditTop"
        Me.mnuEditTop.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditTop.Text = "1073"
        '
        'mnuEditBottom
        '
        Me.mnuEditBottom.Enabled = False
        Me.mnuEditBottom.Name = "mnuEditBottom"
        Me.mnuEditBottom.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditBottom.Text = "1074"
        '
        'mnuEditBar4
        '
        Me.mnuEditBar4.Name = "mnuEditBar4"
        Me.mnuEditBar4.Size = New System.Drawing.Size(149, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Enabled = False
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(152, 22)
        Me.mnuEditSelectAll.Text = "1080"
        '
        'mnuObject
        '
        Me.mnuObject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObjectSelect, Me.mnuObjectLine1, Me.mnuObjectLine2, Me.mnuObjectRect, Me.mnuObjectCircle, Me.mnuObjectImage, Me.mnuObjectBarcode, Me.mnuObjectText, Me.mnuObjectBar1, Me.mnuObjectLock, Me.mnuObjectUnlock, Me.mnuObjectBar2, Me.mnuObjectDelete})
        Me.mnuObject.Name = "mnuObject"
        Me.mnuObject.Size = New System.Drawing.Size(41, 20)
        Me.mnuObject.Text = "1016"
        '
        'mnuObjectSelect
        '
        Me.mnuObjectSelect.Checked = True
        Me.mnuObjectSelect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuObjectSelect.Name = "mnuObjectSelect"
        Me.mnuObjectSelect.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectSelect.Text = "1017"
        '
        'mnuObjectLine1
        '
        Me.mnuObjectLine1.Enabled = False
        Me.mnuObjectLine1.Name = "mnuObjectLine1"
        Me.mnuObjectLine1.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectLine1.Text = "1018"
        '
        'mnuObjectLine2
        '
        Me.mnuObjectLine2.Enabled = False
        Me.mnuObjectLine2.Name = "mnuObjectLine2"
        Me.mnuObjectLine2.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectLine2.Text = "1019"
        '
        'mnuObjectRect
        '
        Me.mnuObjectRect.Enabled = False
        Me.mnuObjectRect.Name = "mnuObjectRect"
        Me.mnuObjectRect.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectRect.Text = "1020"
        '
        'mnuObjectCircle
        '
        Me.mnuObjectCircle.Enabled = False
        Me.mnuObjectCircle.Name = "mnuObjectCircle"
        Me.mnuObjectCircle.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectCircle.Text = "1062"
        '
        'mnuObjectImage
        '
        Me.mnuObjectImage.Enabled = False
        Me.mnuObjectImage.Name = "mnuObjectImage"
        Me.mnuObjectImage.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectImage.Text = "1021"
        '
        'mnuObjectBarcode
        '
        Me.mnuObjectBarcode.Enabled = False
        Me.mnuObjectBarcode.Name = "mnuObjectBarcode"
        Me.mnuObjectBarcode.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectBarcode.Text = "1022"
        '
        'mnuObjectText
        '
        Me.mnuObjectText.Enabled = False
        Me.mnuObjectText.Name = "mnuObjectText"
        Me.mnuObjectText.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectText.Text = "1023"
        '
        'mnuObjectBar1
        '
        Me.mnuObjectBar1.Name = "mnuObjectBar1"
        Me.mnuObjectBar1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuObjectLock
        '
        Me.mnuObjectLock.Enabled = False
        Me.mnuObjectLock.Name = "mnuObjectLock"
        Me.mnuObjectLock.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectLock.Text = "1024"
        '
        'mnuObjectUnlock
        '
        Me.mnuObjectUnlock.Enabled = False
        Me.mnuObjectUnlock.Name = "mnuObjectUnlock"
        Me.mnuObjectUnlock.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectUnlock.Text = "1025"
        '
        'mnuObjectBar2
        '
        Me.mnuObjectBar2.Name = "mnuObjectBar2"
        Me.mnuObjectBar2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuObjectDelete
        '
        Me.mnuObjectDelete.Enabled = False
        Me.mnuObjectDelete.Name = "mnuObjectDelete"
        Me.mnuObjectDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuObjectDelete.Size = New System.Drawing.Size(152, 22)
        Me.mnuObjectDelete.Text = "1026"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewToolbar, Me.mnuViewStatusBar, Me.mnuViewBar1, Me.mnuViewAllDisp, Me.mnuViewExpandDisp, Me.mnuViewBar2, Me.mnuViewGridDisp, Me.mnuViewGridAdjust, Me.mnuViewGridSetup})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "1027"
        '
        'mnuViewToolbar
        '
        Me.mnuViewToolbar.Checked = True
        Me.mnuViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewToolbar.Name = "mnuViewToolbar"
        Me.mnuViewToolbar.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewToolbar.Text = "1028"
        '
        'mnuViewStatusBar
        '
        Me.mnuViewStatusBar.Checked = True
        Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
        Me.mnuViewStatusBar.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewStatusBar.Text = "1029"
        '
        'mnuViewBar1
        '
        Me.mnuViewBar1.Name = "mnuViewBar1"
        Me.mnuViewBar1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuViewAllDisp
        '
        Me.mnuViewAllDisp.Checked = True
        Me.mnuViewAllDisp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewAllDisp.Name = "mnuViewAllDisp"
        Me.mnuViewAllDisp.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewAllDisp.Text = "1030"
        '
        'mnuViewExpandDisp
        '
        Me.mnuViewExpandDisp.Enabled = False
        Me.mnuViewExpandDisp.Name = "mnuViewExpandDisp"
        Me.mnuViewExpandDisp.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewExpandDisp.Text = "1031"
        '
        'mnuViewBar2
        '
        Me.mnuViewBar2.Name = "mnuViewBar2"
        Me.mnuViewBar2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuViewGridDisp
        '
        Me.mnuViewGridDisp.Name = "mnuViewGridDisp"
        Me.mnuViewGridDisp.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewGridDisp.Text = "1032"
        '
        'mnuViewGridAdjust
        '
        Me.mnuViewGridAdjust.Name = "mnuViewGridAdjust"
        Me.mnuViewGridAdjust.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewGridAdjust.Text = "1033"
        '
        'mnuViewGridSetup
        '
        Me.mnuViewGridSetup.Enabled = False
        Me.mnuViewGridSetup.Name = "mnuViewGridSetup"
        Me.mnuViewGridSetup.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewGridSetup.Text = "1034"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpItem, Me.mnuHelpTopic, Me.mnuViewBar3, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(41, 20)
        Me.mnuHelp.Text = "1036"
        '
        'mnuHelpItem
        '
        Me.mnuHelpItem.Name = "mnuHelpItem"
        Me.mnuHelpItem.Size = New System.Drawing.Size(152, 22)
        Me.mnuHelpItem.Text = "1037"
        '
        'mnuHelpTopic
        '
        Me.mnuHelpTopic.Name = "mnuHelpTopic"
        Me.mnuHelpTopic.Size = New System.Drawing.Size(152, 22)
        Me.mnuHelpTopic.Text = "1038"
        '
        'mnuViewBar3
        '
        Me.mnuViewBar3.Name = "mnuViewBar3"
        Me.mnuViewBar3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(152, 22)
        Me.mnuHelpAbout.Text = "1039"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 283)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.OcxState = CType(resources.GetObject("sbStatusBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sbStatusBar.Size = New System.Drawing.Size(571, 18)
        Me.sbStatusBar.TabIndex = 0
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(286, 70)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(25, 33)
        Me.Picture2.TabIndex = 5
        Me.Picture2.TabStop = False
        Me.Picture2.Visible = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(8, 64)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(232, 169)
        Me.Picture1.TabIndex = 2
        Me.Picture1.TabStop = False
        '
        'VScroll1
        '
        Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Location = New System.Drawing.Point(252, 64)
        Me.VScroll1.Maximum = 32767
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(17, 107)
        Me.VScroll1.TabIndex = 4
        Me.VScroll1.TabStop = True
        '
        'HScroll1
        '
        Me.HScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.HScroll1.LargeChange = 1
        Me.HScroll1.Location = New System.Drawing.Point(8, 240)
        Me.HScroll1.Maximum = 32767
        Me.HScroll1.Name = "HScroll1"
        Me.HScroll1.Size = New System.Drawing.Size(169, 17)
        Me.HScroll1.TabIndex = 3
        Me.HScroll1.TabStop = True
        '
        'imlIcons
        '
        Me.imlIcons.Enabled = True
        Me.imlIcons.Location = New System.Drawing.Point(284, 116)
        Me.imlIcons.Name = "imlIcons"
        Me.imlIcons.OcxState = CType(resources.GetObject("imlIcons.OcxState"), System.Windows.Forms.AxHost.State)
        Me.imlIcons.Size = New System.Drawing.Size(38, 38)
        Me.imlIcons.TabIndex = 6
        '
        'tsMenuToolStrip
        '
        Me.tsMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFileNew, Me.tsbFileOpen, Me.tsbFileSave, Me.ToolStripSeparator1, Me.tsbFilePrint, Me.ToolStripSeparator2, Me.tsbEditCopy, Me.tsbEditPaste, Me.ToolStripSeparator3, Me.tsbObjectSelect, Me.tsbObjectLine1, Me.tsbObjectLine2, Me.tsbObjectRect, Me.tsbObjectCircle, Me.tsbObjectImage, Me.tsbObjectBarcode, Me.tsbObjectText, Me.ToolStripSeparator4, Me.tsbEditForward, Me.tsbEditBackside, Me.ToolStripSeparator5, Me.tsbObjectLock})
        Me.tsMenuToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.tsMenuToolStrip.Name = "tsMenuToolStrip"
        Me.tsMenuToolStrip.Size = New System.Drawing.Size(571, 25)
        Me.tsMenuToolStrip.TabIndex = 8
        Me.tsMenuToolStrip.Text = "MenuBar"
        '
        'tsbFileNew
        '
        Me.tsbFileNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileNew.Image = CType(resources.GetObject("tsbFileNew.Image"), System.Drawing.Image)
        Me.tsbFileNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileNew.Name = "tsbFileNew"
        Me.tsbFileNew.Size = New System.Drawing.Size(23, 22)
        Me.tsbFileNew.Text = "新規作成"
        Me.tsbFileNew.ToolTipText = "新規作成"
        '
        'tsbFileOpen
        '
        Me.tsbFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileOpen.Image = CType(resources.GetObject("tsbFileOpen.Image"), System.Drawing.Image)
        Me.tsbFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileOpen.Name = "tsbFileOpen"
        Me.tsbFileOpen.Size = New System.Drawing.Size(23, 22)
        Me.tsbFileOpen.Text = "開く"
        Me.tsbFileOpen.ToolTipText = "開く"
        '
        'tsbFileSave
        '
        Me.tsbFileSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileSave.Enabled = False
        Me.tsbFileSave.Image = CType(resources.GetObject("tsbFileSave.Image"), System.Drawing.Image)
        Me.tsbFileSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileSave.Name = "tsbFileSave"
        Me.tsbFileSave.Size = New System.Drawing.Size(23, 22)
        Me.tsbFileSave.Text = "保存"
        Me.tsbFileSave.ToolTipText = "保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbFilePrint
        '
        Me.tsbFilePrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilePrint.Enabled = False
        Me.tsbFilePrint.Image = My.Resources.Resources.FilePrint
        Me.tsbFilePrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFilePrint.Name = "tsbFilePrint"
        Me.tsbFilePrint.Size = New System.Drawing.Size(23, 22)
        Me.tsbFilePrint.Text = "印刷"
        Me.tsbFilePrint.ToolTipText = "印刷"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEditCopy
        '
        Me.tsbEditCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditCopy.Enabled = False
        Me.tsbEditCopy.Image = CType(resources.GetObject("tsbEditCopy.Image"), System.Drawing.Image)
        Me.tsbEditCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditCopy.Name = "tsbEditCopy"
        Me.tsbEditCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditCopy.Text = "コピー"
        Me.tsbEditCopy.ToolTipText = "コピー"
        '
        'tsbEditPaste
        '
        Me.tsbEditPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditPaste.Enabled = False
        Me.tsbEditPaste.Image = CType(resources.GetObject("tsbEditPaste.Image"), System.Drawing.Image)
        Me.tsbEditPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditPaste.Name = "tsbEditPaste"
        Me.tsbEditPaste.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditPaste.Text = "貼り付け"
        Me.tsbEditPaste.ToolTipText = "貼り付け"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbObjectSelect
        '
        Me.tsbObjectSelect.Checked = True
        Me.tsbObjectSelect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsbObjectSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectSelect.Enabled = False
        Me.tsbObjectSelect.Image = My.Resources.Resources.ObjSelect
        Me.tsbObjectSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectSelect.Name = "tsbObjectSelect"
        Me.tsbObjectSelect.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectSelect.Text = "選択"
        Me.tsbObjectSelect.ToolTipText = "選択"
        '
        'tsbObjectLine1
        '
        Me.tsbObjectLine1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectLine1.Enabled = False
        Me.tsbObjectLine1.Image = My.Resources.Resources.ObjLine1
        Me.tsbObjectLine1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectLine1.Name = "tsbObjectLine1"
        Me.tsbObjectLine1.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectLine1.Text = "直線"
        Me.tsbObjectLine1.ToolTipText = "直線"
        '
        'tsbObjectLine2
        '
        Me.tsbObjectLine2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectLine2.Enabled = False
        Me.tsbObjectLine2.Image = My.Resources.Resources.ObjLine2
        Me.tsbObjectLine2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectLine2.Name = "tsbObjectLine2"
        Me.tsbObjectLine2.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectLine2.Text = "水平線・垂直線"
        Me.tsbObjectLine2.ToolTipText = "水平線・垂直線"
        '
        'tsbObjectRect
        '
        Me.tsbObjectRect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectRect.Enabled = False
        Me.tsbObjectRect.Image = My.Resources.Resources.ObjRect
        Me.tsbObjectRect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectRect.Name = "tsbObjectRect"
        Me.tsbObjectRect.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectRect.Text = "矩形"
        Me.tsbObjectRect.ToolTipText = "矩形"
        '
        'tsbObjectCircle
        '
        Me.tsbObjectCircle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectCircle.Enabled = False
        Me.tsbObjectCircle.Image = My.Resources.Resources.ObjCircle
        Me.tsbObjectCircle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectCircle.Name = "tsbObjectCircle"
        Me.tsbObjectCircle.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectCircle.Text = "楕円"
        Me.tsbObjectCircle.ToolTipText = "楕円"
        '
        'tsbObjectImage
        '
        Me.tsbObjectImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectImage.Enabled = False
        Me.tsbObjectImage.Image = My.Resources.Resources.ObjImage
        Me.tsbObjectImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectImage.Name = "tsbObjectImage"
        Me.tsbObjectImage.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectImage.Text = "イメージ"
        Me.tsbObjectImage.ToolTipText = "イメージ"
        '
        'tsbObjectBarcode
        '
        Me.tsbObjectBarcode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectBarcode.Enabled = False
        Me.tsbObjectBarcode.Image = My.Resources.Resources.ObjBarcode
        Me.tsbObjectBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectBarcode.Name = "tsbObjectBarcode"
        Me.tsbObjectBarcode.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectBarcode.Text = "バーコード"
        Me.tsbObjectBarcode.ToolTipText = "バーコード"
        '
        'tsbObjectText
        '
        Me.tsbObjectText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectText.Enabled = False
        Me.tsbObjectText.Image = My.Resources.Resources.ObjText
        Me.tsbObjectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectText.Name = "tsbObjectText"
        Me.tsbObjectText.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectText.Text = "テキスト"
        Me.tsbObjectText.ToolTipText = "テキスト"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEditForward
        '
        Me.tsbEditForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditForward.Enabled = False
        Me.tsbEditForward.Image = My.Resources.Resources.toForward
        Me.tsbEditForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditForward.Name = "tsbEditForward"
        Me.tsbEditForward.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditForward.Text = "前面へ"
        Me.tsbEditForward.ToolTipText = "前面へ"
        '
        'tsbEditBackside
        '
        Me.tsbEditBackside.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditBackside.Enabled = False
        Me.tsbEditBackside.Image = My.Resources.Resources.toBack
        Me.tsbEditBackside.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditBackside.Name = "tsbEditBackside"
        Me.tsbEditBackside.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditBackside.Text = "背面へ"
        Me.tsbEditBackside.ToolTipText = "背面へ"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsbObjectLock
        '
        Me.tsbObjectLock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbObjectLock.Enabled = False
        Me.tsbObjectLock.Image = My.Resources.Resources.ObjLock
        Me.tsbObjectLock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbObjectLock.Name = "tsbObjectLock"
        Me.tsbObjectLock.Size = New System.Drawing.Size(23, 22)
        Me.tsbObjectLock.Text = "ロック"
        Me.tsbObjectLock.ToolTipText = "ロック"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(571, 301)
        Me.Controls.Add(Me.tsMenuToolStrip)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.HScroll1)
        Me.Controls.Add(Me.imlIcons)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(256, 118)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "100"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imlIcons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuFileMRU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMenuToolStrip.ResumeLayout(False)
        Me.tsMenuToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
