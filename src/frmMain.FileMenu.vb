' Handles the File menu of the main layout editor: opening a layout from a dialog, a recent-file
' entry or a command-line name, closing it, saving it with companion files, page setup, new layout
' and print. Open, close and new share one reset sequence that releases resources, shrinks the
' object arrays to a single blank slot and clears the edit, modify and selection state. Open,
' close and new first call AskFormSave, which may itself run the save handler. Saving needs at
' least one object and an output printer that WMI reports as present and online, and it writes the
' layout file before its .ofe and .IDF companions. Recent-file clicks pass their index through
' MRUFlag into the open handler, which resets it to -1 after use.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Threading
Imports System.Management

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メニュー選択処理"
    '-------------------------------------------------------------------------------
    ' 機能      : ファイルオープン処理
    ' 返り値    : なし
    ' 機能説明  : ファイルオープンを行う
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        Dim complete As Boolean
        Dim hdc As IntPtr
        Dim nResult As Short
        Dim nameStart As Integer
        Dim g As System.Drawing.Graphics
        Dim FileName As String = Nothing
        Dim udtOfStruct As OFSTRUCT
        udtOfStruct.Initialize()
        Dim pictureHandle As IntPtr = Me.Picture1.Handle
        ' A device context for Picture1 is taken here and passed to OpenFormFile. The Finally
        ' block releases and disposes it, so each early Exit Sub inside the Try also frees it.
        g = System.Drawing.Graphics.FromHwnd(pictureHandle)
        hdc = g.GetHdc
        Try
        nResult = AskFormSave()
        ' Cancel also resets MRUFlag, so a later plain File > Open does not reuse a stale
        ' recent-file index.
        If nResult = vbCancel Then MRUFlag = -1 : Exit Sub
        Dim LongFileName As String
        ' A command-line name takes priority over a recent-file entry. It is cleared as it is
        ' read, so it is used only once; with neither set, the open dialog is shown.
        If (MRUFlag > -1) Or (CommandFileName <> "") Then
            If CommandFileName <> "" Then
                LongFileName = CommandFileName
                CommandFileName = ""
            Else
                LongFileName = mnuFileMRU(MRUFlag).Text
            End If
            ' A missing file only warns and resets MRUFlag. Nothing has been cleared yet, so the
            ' current layout stays loaded.
            If System.IO.File.Exists(LongFileName) = False Then
                MsgBox(My.Resources.str5114, MsgBoxStyle.Exclamation, appTitle)
                MRUFlag = -1
                Exit Sub
            End If
            ' This finds the position just after the last backslash. For "C:\forms\a.LIF", the
            ' last "\" is at 9, so nameStart is 10 and Right takes 14 - 10 + 1 = 5 characters, giving
            ' "a.LIF". With no backslash, nameStart stays 1 and the whole name is used.
            nameStart = 1
            Do
                nResult = InStr(nameStart, LongFileName, "\", CompareMethod.Text)
                If nResult = 0 Then Exit Do
                nameStart = nResult + 1
            Loop
            If nameStart <> 0 Then FileName = VB.Right(LongFileName, Len(LongFileName) - nameStart + 1)
            MRUFlag = -1
        Else
            With dlgCommonDialogOpen
                .ShowReadOnly = False
                .Filter = My.Resources.str5306
                .FileName = ""
                ' Cancel or an empty name leaves the current layout untouched. DirectoryInfo.Name
                ' gives the last path segment, so "C:\forms\a.LIF" yields "a.LIF" for the title.
                Select Case dlgCommonDialogOpen.ShowDialog()
                    Case System.Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    Case Else
                        If Len(.FileName) = 0 Then Exit Sub
                End Select
                LongFileName = .FileName
                FileName = (New System.IO.DirectoryInfo(.FileName)).Name
            End With
        End If
        ' The progress form is shown and messages are pumped so it can paint before the blocking
        ' load starts.
        VB6.ShowForm(frmProgressBar, , Me)
        System.Windows.Forms.Application.DoEvents()
        ' The old layout is discarded before loading. ReDim Preserve with nDim 0 leaves one
        ' element in obj and objectindex, and that element is then reinitialised, so the arrays
        ' are never empty. Selection indexes go back to -1.
        ReleaseResource(0)
        formheader.nObject = 0
        nImage = 0
        nDim = 0
        CurrentFormFile = ""
        ReDim Preserve obj(nDim), objectindex(nDim)
        obj(nDim).Initialize()
        objectindex(nDim).Initialize()
        bFormEdit = False
        bFormModify = False
        currentindex = -1
        selobjtype = -1
        nSelectObject = 0
        Me.Picture1.Refresh()
        ' The old layout is already gone at this point, so a failed open leaves an empty editor
        ' titled with the application name only.
        complete = OpenFormFile(LongFileName, hdc)
        If complete = True Then
            Me.Text = appTitle & " - " & FileName
            CreateResource(Me.Picture2, 1, 0)
            ' dispmode 0 selects allDisp2; any other value selects ExpandDisp2. The same choice is
            ' made again after page setup.
            If dispmode = 0 Then
                Call allDisp2(Me.Picture1, Me.VScroll1, Me.HScroll1)
            Else
                Call ExpandDisp2(Me.Picture1, Me.VScroll1, Me.HScroll1)
            End If
            Me.Picture1.Refresh()
        Else
            Me.Text = appTitle
            MsgBox(My.Resources.str5103, MsgBoxStyle.Exclamation, appTitle)
        End If
        ' MenuSetup is given the load result, so menu states match whether a layout is now loaded.
        MenuSetup(complete)
        Me.mnuViewAllDisp.Checked = True
        frmProgressBar.Close()
        ' The recent-file list is rebuilt after both successful and failed opens.
        mnuFileMRUSet()
        Finally
            g.ReleaseHdc() : g.Dispose()
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : ファイルのクローズ処理
    ' 返り値    : なし
    ' 機能説明  : ファイルのクローズを行う
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Dim nResult As Short

        ' Cancel keeps the layout and every menu state exactly as they were.
        nResult = AskFormSave()
        If nResult = vbCancel Then Exit Sub
        Me.Text = appTitle
        ' This is the same reset as in open. It also clears status panel 2, removes the object
        ' lock and returns the tool mode to select, with menu and toolbar checks kept in step.
        ReleaseResource(0)
        formheader.nObject = 0
        nImage = 0
        nDim = 0
        CurrentFormFile = ""
        ReDim Preserve obj(nDim), objectindex(nDim)
        obj(nDim).Initialize()
        objectindex(nDim).Initialize()
        bFormEdit = False
        bFormModify = False
        Me.sbStatusBar.Panels(2).Text = ""
        currentindex = -1
        selobjtype = -1
        nSelectObject = 0
        Me.mnuObjectLock.Checked = False
        Me.tsbObjectLock.Checked = False
        mode = MODE_SELECT
        Me.mnuObjectSelect.Checked = True
        Me.mnuObjectLine1.Checked = False
        Me.mnuObjectLine2.Checked = False
        Me.mnuObjectRect.Checked = False
        Me.mnuObjectImage.Checked = False
        Me.mnuObjectBarcode.Checked = False
        Me.mnuObjectText.Checked = False
        Me.tsbObjectSelect.Checked = True
        Me.tsbObjectLine1.Checked = False
        Me.tsbObjectLine2.Checked = False
        Me.tsbObjectRect.Checked = False
        Me.tsbObjectImage.Checked = False
        Me.tsbObjectBarcode.Checked = False
        Me.tsbObjectText.Checked = False
        ' With the minimum at 0, a maximum of LargeChange - 1 makes the range exactly one page, so
        ' the value can only be 0. For example, LargeChange 10 gives a maximum of 9. Both bars are
        ' then disabled.
        Me.HScroll1.Maximum = 0 + HScroll1.LargeChange - 1
        Me.HScroll1.Minimum = 0
        Me.HScroll1.Value = 0
        Me.VScroll1.Maximum = 0 + VScroll1.LargeChange - 1
        Me.VScroll1.Minimum = 0
        Me.VScroll1.Value = 0
        Me.HScroll1.Enabled = False
        Me.VScroll1.Enabled = False
        ' Undo history is cleared so undo cannot bring back objects from the closed layout.
        UndoInfoClear()
        MenuSetup(False)
        Me.Picture1.Refresh()
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 保存確認状況を取得
    ' 返り値    : 選択ボタン
    ' 機能説明  : 保存確認時の選択ボタンの状況を返す
    ' 備考      :
    '-------------------------------------------------------------------------------
    Private Function AskFormSave() As Short
        ' Errors raised here, including those from the save handler, are skipped and execution
        ' continues with the next statement.
        On Error Resume Next
        ' When there are no unsaved changes, the function returns 0, the default Short, which
        ' callers treat as "not Cancel".
        If bFormModify Then
            AskFormSave = MsgBox(My.Resources.str5102, MsgBoxStyle.Exclamation + vbYesNoCancel, appTitle)
            Select Case AskFormSave
                Case MsgBoxResult.Yes
                    ' The save handler can return without saving, for example with no objects, no
                    ' usable printer, or a cancelled Save As dialog.
                    Call mnuFileSave_Click(mnuFileSave, New System.EventArgs())
                Case MsgBoxResult.No
                    Exit Function
                Case MsgBoxResult.Cancel
                    Exit Function
            End Select
        End If
        ' Only the Yes path reaches this line after a prompt. If bFormModify is still True, Cancel
        ' is returned, so callers stop instead of discarding unsaved edits.
        If bFormModify Then AskFormSave = MsgBoxResult.Cancel
    End Function
    '-------------------------------------------------------------------------------
    ' 機能      : ファイルの保存処理
    ' 返り値    : なし
    ' 機能説明  : ファイルの保存を行う
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
        ' An empty layout cannot be saved. Save As makes the same check.
        If formheader.nObject <= 0 Then
            MsgBox(My.Resources.str5119, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If

        ' In VB, = Nothing on a String is also True for "", so an empty printer name is rejected
        ' too.
        If SelectOfeOutPrinter = Nothing Then
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If

        ' WMI lists the installed printers, and the selected one must match a Name exactly. A
        ' match whose WorkOffline is True or whose PrinterState is 1 is rejected, and no match is
        ' rejected as well, all with the same message.
        Dim searcher As New ManagementObjectSearcher("Select * from Win32_Printer")
        Dim WMIObjects As ManagementObjectCollection
        WMIObjects = searcher.Get()
        Dim exist As Short = 0

        For Each WMIObject As ManagementObject In WMIObjects
            If SelectOfeOutPrinter.CompareTo(WMIObject("Name")) = 0 Then
                ' -1 is the VB value of True; only zero versus nonzero is tested below.
                exist = -1
                If WMIObject("WorkOffline") = True Or WMIObject("PrinterState") = 1 Then
                    MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
                    Exit Sub
                End If
            End If
        Next
        If exist = 0 Then
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If

        If Len(CurrentFormFile) <> 0 Then
            ' A .FMT layout is saved as a .LIF of the same name, so "a.FMT" becomes "a.LIF". The
            ' .FMT file is not overwritten, and once the .LIF is written (SaveFormFile makes it the
            ' current file) the title follows the new name.
            Dim fmtFile As Boolean = CurrentFormFile.ToUpper.EndsWith(".FMT")
            Dim saveCursor As System.Windows.Forms.Cursor
            ' The main form's cursor is saved and restored around the save. The progress form also
            ' shows a wait cursor.
            saveCursor = fMainForm.Cursor
            fMainForm.Cursor = System.Windows.Forms.Cursors.WaitCursor
            VB6.ShowForm(frmProgressBar, , Me)
            frmProgressBar.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            ' Companion files share the base name, so "a.LIF" gets "a.IDF" and "a.ofe". They are
            ' written after the layout file, in this order, and only when it was written.
            If SaveFormFile(If(fmtFile, System.IO.Path.ChangeExtension(CurrentFormFile, ".LIF"), CurrentFormFile)) = True Then
                If fmtFile Then Me.Text = appTitle & " - " & (New System.IO.DirectoryInfo(CurrentFormFile)).Name
                Dim IDFFile As String = System.IO.Path.ChangeExtension(CurrentFormFile, ".IDF")
                Dim olfFile As String = System.IO.Path.ChangeExtension(CurrentFormFile, ".ofe")
                makeOlf(1, 0, 0, 1, olfFile)
                SaveDataFile(IDFFile)
            End If
            ' The progress form closes and the cursor is restored whether or not SaveFormFile
            ' succeeded.
            frmProgressBar.Close()
            fMainForm.Cursor = saveCursor
        Else
            ' With no current file name there is nowhere to save, so the Save As path runs
            ' instead.
            mnuFileSaveAs_Click(mnuFileSaveAs, New System.EventArgs())
        End If
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 名前をつけて保存処理
    ' 返り値    : なし
    ' 機能説明  : ファイルを名前をつけて保存を行う
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
        If formheader.nObject <= 0 Then
            MsgBox(My.Resources.str5119, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If

        If SelectOfeOutPrinter = Nothing Then
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If
        Dim searcher As New ManagementObjectSearcher("Select * from Win32_Printer")
        Dim WMIObjects As ManagementObjectCollection
        WMIObjects = searcher.Get()
        ' This is the same printer check as in Save, using a Boolean flag.
        Dim exist As Boolean = False

        For Each WMIObject As ManagementObject In WMIObjects
            If SelectOfeOutPrinter.CompareTo(WMIObject("Name")) = 0 Then
                exist = True
                If WMIObject("WorkOffline") = True Or WMIObject("PrinterState") = 1 Then
                    MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
                    Exit Sub
                End If
            End If
        Next
        If exist = False Then
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
            Exit Sub
        End If

        Dim LongFileName As String
        Dim FileName As String
        Dim IDFFile As String
        Dim olfFile As String
        With dlgCommonDialogSave
            ' The dialog starts with the current path and asks before overwriting. A .FMT name is
            ' offered as .LIF, matching what Save writes.
            .OverwritePrompt = True
            .Filter = My.Resources.str6033
            .FileName = CurrentFormFile
            If CurrentFormFile.ToUpper.EndsWith(".FMT") Then
                .FileName = System.IO.Path.ChangeExtension(CurrentFormFile, ".LIF")
            End If
            Select Case dlgCommonDialogSave.ShowDialog()
                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Else
                    If Len(.FileName) = 0 Then Exit Sub
            End Select
            LongFileName = .FileName
            FileName = (New System.IO.DirectoryInfo(.FileName)).Name
            ' Companion names come from the chosen path, so "D:\b.LIF" gives "D:\b.IDF" and
            ' "D:\b.ofe".
            IDFFile = System.IO.Path.ChangeExtension(LongFileName, ".IDF")
            olfFile = System.IO.Path.ChangeExtension(LongFileName, ".ofe")
            On Error GoTo 0
        End With

        ' Window messages are pumped for about one second, so the closed dialog's area can repaint
        ' before the save blocks the UI thread. A clock time, so that the wait ends past midnight
        ' too; between the pumps the thread sleeps.
        Dim stopTime As Date = Now.AddSeconds(1)
        Do Until Now > stopTime
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
        Dim saveCursor As System.Windows.Forms.Cursor
        saveCursor = fMainForm.Cursor
        fMainForm.Cursor = System.Windows.Forms.Cursors.WaitCursor
        VB6.ShowForm(frmProgressBar, , Me)
        frmProgressBar.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' The title and recent-file list change only when the layout file was written. On failure,
        ' no companion file is written.
        If SaveFormFile(LongFileName) = True Then
            Me.Text = appTitle & " - " & FileName
            makeOlf(1, 0, 0, 1, olfFile)
            SaveDataFile(IDFFile)
            mnuFileMRUSet()
        End If
        frmProgressBar.Close()
        fMainForm.Cursor = saveCursor
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 印刷設定処理
    ' 返り値    : なし
    ' 機能説明  : 印刷設定
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFilePageSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePageSetup.Click
        ' False edits the current layout's page settings without a save prompt or reset.
        Call PageSetup(False)
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 印刷処理
    ' 返り値    : なし
    ' 機能説明  : 印刷を行う
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
        Dim frm As New frmPrint()
        ' The print dialog is modal, so the editor is blocked until it closes.
        frm.ShowDialog()
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 履歴ファイル選択処理
    ' 返り値    : なし
    ' 機能説明  : 履歴ファイルの選択
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileMRU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMRU.Click
        ' GetIndex maps the clicked item to its array index. The open handler reads that index
        ' from MRUFlag to choose the file name.
        Dim Index As Short = mnuFileMRU.GetIndex(eventSender)
        MRUFlag = Index
        mnuFileOpen_Click(mnuFileOpen, New System.EventArgs())
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : ソフト終了処理
    ' 返り値    : なし
    ' 機能説明  : ソフトの終了
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        ' No save prompt is issued here; closing goes through the form's normal close sequence.
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 新規作成処理
    ' 返り値    : なし
    ' 機能説明  : 印刷設定を行い新規フォームを作成する
    ' 備考      :
    '-------------------------------------------------------------------------------
    Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        ' True starts a new layout: save prompt first, then page setup, then a reset if the dialog
        ' is accepted.
        Call PageSetup(True)
    End Sub
    '-------------------------------------------------------------------------------
    ' 機能      : 印刷設定処理
    ' 返り値    : なし
    ' 機能説明  : 印刷設定
    ' 備考      :
    '-------------------------------------------------------------------------------
    Private Sub PageSetup(ByRef bNew As Boolean)
        Dim r As Short

        ' Only a new layout can discard the current one, so only that path asks to save.
        If bNew Then
            r = AskFormSave()
            If r = vbCancel Then Exit Sub
        End If
        ' bChange is cleared before the dialog. Both bOk and bChange are read after it closes, and
        ' this method itself never sets bOk.
        bChange = False
        Dim frmPS As New frmPageset2()
        frmPS.ShowDialog()
        If bOk Then
            If bNew Then
                ReleaseResource(0)
                ' The header ID is set to a fixed value ending in a null character.
                formheader.ID = "P-640L" & ControlChars.NullChar
                UndoInfoClear()
                formheader.nObject = 0
                nImage = 0
                nDim = 0
                CurrentFormFile = ""
                Me.Text = appTitle
                ReDim Preserve obj(nDim), objectindex(nDim)
                ' A new layout is editable at once, while open sets bFormEdit False. bFormModify
                ' stays False, so a blank new layout does not trigger a save prompt.
                bFormEdit = True
                obj(nDim).Initialize()
                objectindex(nDim).Initialize()
                bFormModify = False
                currentindex = -1
                selobjtype = -1
                nSelectObject = 0
                MenuSetup(True)
            Else
                ' Changing settings on an existing layout marks it modified so AskFormSave will
                ' prompt, and bChange is cleared for the next use.
                If bChange Then
                    bFormModify = True
                    bChange = False
                End If
            End If
            ' The page is redrawn in both cases, because the page size or orientation may have
            ' changed.
            If dispmode = 0 Then
                Call allDisp2(Me.Picture1, Me.VScroll1, Me.HScroll1)
            Else
                Call ExpandDisp2(Me.Picture1, Me.VScroll1, Me.HScroll1)
            End If
            Me.Picture1.Refresh()
        End If

    End Sub
#End Region
End Class
