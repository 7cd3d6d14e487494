' Handles the main form's toolbar buttons for a label-layout editor: opening and saving layout
' files, printing, copy and paste, choosing the drawing mode, inserting an image, moving selected
' objects to the front or back, and locking them. The handlers share the form's document state:
' formheader.nObject, the obj and objectindex arrays, nSelectObject, currentindex and mode. A
' selected entry is recognised by objectindex(n).GrpNo = 1. Every mode handler clears the menu
' item and toolbar button of the current mode before checking its own pair, so the menu and the
' toolbar show the same mode.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Takes the file name from a pending command-line name first, then from a chosen recent-file
	''' entry, and otherwise from the open dialog. It then resets the document state and loads the
	''' file with OpenFormFile, passing a device context taken from Picture1.
	''' </summary>
	Private Sub tsbFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFileOpen.Click
        Dim sts As Boolean ' Work
        Dim gr As Graphics
        Dim hIC As IntPtr ' Handle to a device context
        Dim hWnd As IntPtr ' Handle to a window
        Dim ack As Short
        Dim FileNameOnly As String = Nothing
		Dim openfilestruct As OFSTRUCT

        ' The OFSTRUCT must be initialised before OpenFile fills it in the existence check below.
        openfilestruct.Initialize()

        hWnd = Me.Picture1.Handle
        gr = Graphics.FromHwnd(hWnd)
        ' The device context is taken before the Try, so the Finally releases it on every exit,
        ' including the early Exit Sub for a cancel or a missing file.
        hIC = gr.GetHdc
        Try

        ' A result of 2 from AskFormSave cancels the open and leaves the current layout untouched.
        ack = AskFormSave()
        If ack = 2 Then Exit Sub 'Cancel

        Dim dlg As System.Windows.Forms.DialogResult

        Dim sFName As String
        ' CommandFileName wins over MRUFlag and is cleared once used, and MRUFlag goes back to -1
        ' on this branch, so the next click shows the dialog again.
        If MRUFlag > -1 Or CommandFileName <> "" Then
            If CommandFileName <> "" Then
                sFName = CommandFileName
                CommandFileName = ""
            Else
                sFName = mnuFileMRU(MRUFlag).Text
            End If
            ' OF_EXIST only checks that the file is there, and a negative result stops before any
            ' state is reset.
            If OpenFile(sFName, openfilestruct, OF_EXIST) < 0 Then
                MsgBox(My.Resources.str5114, MsgBoxStyle.Exclamation, appTitle)
                MRUFlag = -1
                Exit Sub
            End If
            ' Finds the position just after the last backslash. For "C:\a\b.lif" the backslashes
            ' are at 3 and 5, so openPos ends at 6 and Right takes 10 - 6 + 1 = 5 characters,
            ' "b.lif". With no backslash, openPos stays 1 and the whole name is kept.
            Dim openPos As Integer = 1
            Dim fPos As Integer
            Do
                'ファイル名の切り分け / -> \
                fPos = InStr(openPos, sFName, "\", CompareMethod.Text)
                If fPos = 0 Then Exit Do

                openPos = fPos + 1
            Loop
            ' openPos starts at 1 and only grows, so this branch is always taken.
            If openPos Then
                FileNameOnly = VB.Right(sFName, Len(sFName) - openPos + 1)
            End If

            MRUFlag = -1
        Else
            With dlgCommonDialogOpen
                .ShowReadOnly = False
                .Filter = My.Resources.str5306
                .FileName = ""
                dlg = dlgCommonDialogOpen.ShowDialog
                If (dlg = System.Windows.Forms.DialogResult.Cancel) Then Exit Sub
                If Len(.FileName) = 0 Then Exit Sub
                sFName = .FileName
                ' DirectoryInfo.Name returns the last path segment, which is used here as the bare
                ' file name for the title.
                Dim fileobject As New DirectoryInfo(.FileName)
                FileNameOnly = fileobject.Name
            End With

        End If

        ' The progress form is shown and DoEvents lets it paint before the load blocks the UI
        ' thread.
        VB6.ShowForm(frmProgressBar, 0, Me)
        System.Windows.Forms.Application.DoEvents()

        ' Empties the document before loading. The arrays are cut back to the single element 0 and
        ' that element is re-initialised, so they are never left empty.
        Call ReleaseResource(0)

        'ヘッダー初期化
        formheader.nObject = 0

        nImage = 0

        nDim = 0
        CurrentFormFile = ""

        ReDim Preserve obj(nDim)
        ReDim Preserve objectindex(nDim)

        obj(nDim).Initialize()
        objectindex(nDim).Initialize()

        bFormEdit = False
        bFormModify = False

        ' Together with nSelectObject = 0 below, these mark that nothing is selected, so no stale
        ' index points into the new arrays.
        currentindex = -1
        selobjtype = -1

        nSelectObject = 0

        ' Redrawing here clears the old layout from the canvas before the load starts.
        Me.Picture1.Refresh()

        ' On success the title shows the bare file name and Picture2's resources are rebuilt. The
        ' canvas is then drawn as a whole view or as an expanded view, depending on dispmode.
        sts = OpenFormFile(sFName, hIC)
        If sts = True Then
            Me.Text = appTitle & " - " & FileNameOnly
            Call CreateResource(Me.Picture2, 1, 0)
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

        ' MenuSetup gets the load result, so the menus match whether a layout is now open. This
        ' runs even after a failed load.
        Call MenuSetup(sts)

        mnuViewAllDisp.Checked = True

        frmProgressBar.Close()

        mnuFileMRUSet()
        Finally
            ' The DC must be released back to the Graphics object before the object is disposed.
            gr.ReleaseHdc() : gr.Dispose()
        End Try
    End Sub
	
	''' <summary>
	''' Refuses to save an empty layout or one with no output printer chosen. It then asks WMI
	''' (Win32_Printer) whether that printer exists and is online. With no current file name it
	''' falls back to Save As.
	''' </summary>
	Private Sub tsbFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFileSave.Click
        Dim sOfeFName As String
        Dim sIdfFName As String
        Dim FileNameOnly As String
        Dim searcher As ManagementObjectSearcher
        Dim coll As ManagementObjectCollection
        Dim wmiPrinter As ManagementObject
        If formheader.nObject <= 0 Then
            MsgBox(My.Resources.str5119, MsgBoxStyle.Exclamation, appTitle)
        ElseIf SelectOfeOutPrinter = Nothing Then
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
        Else

            '-------プリンタオンライン状態検出------------
            searcher = New ManagementObjectSearcher("Select * from Win32_Printer")
            coll = searcher.Get()
            Dim printerFound As Boolean
            printerFound = False

            ' Every installed printer is checked by exact, case-sensitive name. A match that is
            ' marked WorkOffline or has PrinterState 1 aborts the save with the same message as a
            ' missing printer.
            For Each wmiPrinter In coll
                If SelectOfeOutPrinter.CompareTo(wmiPrinter("Name")) = 0 Then
                    printerFound = True
                    If wmiPrinter("WorkOffline") = True Or wmiPrinter("PrinterState") = 1 Then 'ワークオフライン状態の場合
                        MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
                        Exit Sub
                    End If
                End If

            Next

            ' No printer with that name was found, so nothing is written.
            If printerFound = False Then
                MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
                Exit Sub
            End If
            If Len(CurrentFormFile) <> 0 Then
                ' A .FMT layout is saved as .LIF from now on. Once the .LIF is written, SaveFormFile
                ' makes it CurrentFormFile, so the title and later saves use the new name.
                Dim fmtFile As Boolean = CurrentFormFile.ToUpper.EndsWith(".FMT")
                'waitcursor
                Dim holdcursor As System.Windows.Forms.Cursor = fMainForm.Cursor
                ' The previous cursor is kept so it can be restored after the save.
                fMainForm.Cursor = System.Windows.Forms.Cursors.WaitCursor
                VB6.ShowForm(frmProgressBar, 0, Me)
                frmProgressBar.Cursor = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents()
                ' The form file, the .ofe file and the .IDF data file all share the layout's base
                ' name and are written in this order; the last two only when the first was.
                If SaveFormFile(If(fmtFile, Path.ChangeExtension(CurrentFormFile, ".LIF"), CurrentFormFile)) = True Then
                ' Only a .FMT layout changes its name when saved, so only then is the title
                ' refreshed from the new CurrentFormFile.
                If fmtFile Then
                    Dim fileobject As New DirectoryInfo(CurrentFormFile)
                    FileNameOnly = fileobject.Name
                    Me.Text = appTitle & " - " & FileNameOnly
                End If

                ' The companion names come from CurrentFormFile after the save. For
                ' "D:\x\label.FMT" the layout is written as "label.LIF", then "label.IDF" and
                ' "label.ofe" follow in the same folder.
                sIdfFName = Path.ChangeExtension(CurrentFormFile, ".IDF")
                '.ofe file save
                sOfeFName = Path.ChangeExtension(CurrentFormFile, ".ofe")
                '.OFEファイルここから
                makeOlf(1, 0, 0, 1, sOfeFName)
                ' The data file is written only after the form file saved; if SaveFormFile fails,
                ' neither companion file is written.
                SaveDataFile(sIdfFName)
                End If
                ' The progress form closes and the cursor is restored whether or not the save
                ' succeeded.
                frmProgressBar.Close()
                'watiやめる
                fMainForm.Cursor = holdcursor
            Else
                ' With no file name yet, the Save As menu handler runs, with the menu item as
                ' sender.
                mnuFileSaveAs_Click(mnuFileSaveAs, New System.EventArgs())
            End If
        End If
    End Sub
	
	''' <summary>
	''' frmPrint is shown modally, so the main form waits until it closes.
	''' </summary>
	Private Sub tsbFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFilePrint.Click
        Dim printform As New frmPrint

        printform.ShowDialog()
    End Sub
	
	Private Sub tsbEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditCopy.Click
		' Reuses the menu handler so the toolbar and the menu copy in the same way.
		Call mnuEditCopy_Click(sender, e)
	End Sub
	
	Private Sub tsbEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditPaste.Click
		Dim objdat As OBJECTDATA
		Dim objind As OBJINDEX
		' Reuses the menu handler so the toolbar and the menu paste in the same way.
		Call mnuEditPaste_Click(sender, e)
	End Sub
	
	''' <summary>
	''' Returns to select mode. If select mode is already active, its own case clears nothing and
	''' the pair is simply checked again.
	''' </summary>
	Private Sub tsbObjectSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectSelect.Click
		Select Case mode
			Case MODE_SELECT
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_SELECT
		
		mnuObjectSelect.Checked = True
		tsbObjectSelect.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to the first line-drawing mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectLine1.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_LINE1
		
		mnuObjectLine1.Checked = True
		tsbObjectLine1.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to the second line-drawing mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectLine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectLine2.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_LINE2
		
		mnuObjectLine2.Checked = True
		tsbObjectLine2.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to rectangle mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectRect.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_RECT
		
		mnuObjectRect.Checked = True
		tsbObjectRect.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to circle mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectCircle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectCircle.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_CIRCLE
		
		mnuObjectCircle.Checked = True
		tsbObjectCircle.Checked = True
	End Sub
	
	''' <summary>
	''' Inserts an image in one step rather than entering a drawing mode. It refuses once the layout
	''' holds MAXOBJECT objects, and it ends in select mode after a cancel or after ImageAdd.
	''' </summary>
	Private Sub tsbObjectImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectImage.Click
        Dim sFName As String
        Dim dlg As System.Windows.Forms.DialogResult

        If formheader.nObject >= MAXOBJECT Then
            MsgBox(My.Resources.str5105, MsgBoxStyle.Exclamation, appTitle)
            mode = MODE_SELECT
            mnuObjectSelect.Checked = True
            tsbObjectSelect.Checked = True
            Exit Sub
        End If
        Select Case mode
        Case MODE_SELECT
            mnuObjectSelect.Checked = False
            tsbObjectSelect.Checked = False
        Case MODE_LINE1
            mnuObjectLine1.Checked = False
            tsbObjectLine1.Checked = False
        Case MODE_LINE2
            mnuObjectLine2.Checked = False
            tsbObjectLine2.Checked = False
        Case MODE_RECT
            mnuObjectRect.Checked = False
            tsbObjectRect.Checked = False
        Case MODE_CIRCLE
            mnuObjectCircle.Checked = False
            tsbObjectCircle.Checked = False
        Case MODE_BARCODE
            mnuObjectBarcode.Checked = False
            tsbObjectBarcode.Checked = False
        Case MODE_TEXT
            mnuObjectText.Checked = False
            tsbObjectText.Checked = False
        End Select
        With dlgCommonDialogOpen
            .ShowReadOnly = False
            ' The filter string has two entries joined by "|". FilterIndex is 1-based, so 2
            ' preselects the second entry.
            .Filter = My.Resources.str5303 & "|" & My.Resources.str5304
            .FilterIndex = 2
            .FileName = ""
            dlg = dlgCommonDialogOpen.ShowDialog
            If (dlg = System.Windows.Forms.DialogResult.Cancel) Then
                mode = MODE_SELECT
                mnuObjectSelect.Checked = True
                tsbObjectSelect.Checked = True
                Exit Sub
            End If
            sFName = .FileName
        End With
		Call ImageAdd(sFName)
		mode = MODE_SELECT
		mnuObjectSelect.Checked = True
		tsbObjectSelect.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to barcode mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectBarcode.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
			Case MODE_TEXT
				mnuObjectText.Checked = False
				tsbObjectText.Checked = False
		End Select
		mode = MODE_BARCODE
		
		mnuObjectBarcode.Checked = True
		tsbObjectBarcode.Checked = True
		
	End Sub
	
	''' <summary>
	''' Switches to text mode, clearing the check of whichever mode was active.
	''' </summary>
	Private Sub tsbObjectText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectText.Click
		Select Case mode
			Case MODE_SELECT
				mnuObjectSelect.Checked = False
				tsbObjectSelect.Checked = False
			Case MODE_LINE1
				mnuObjectLine1.Checked = False
				tsbObjectLine1.Checked = False
			Case MODE_LINE2
				mnuObjectLine2.Checked = False
				tsbObjectLine2.Checked = False
			Case MODE_RECT
				mnuObjectRect.Checked = False
				tsbObjectRect.Checked = False
			Case MODE_CIRCLE
				mnuObjectCircle.Checked = False
				tsbObjectCircle.Checked = False
			Case MODE_BARCODE
				mnuObjectBarcode.Checked = False
				tsbObjectBarcode.Checked = False
			Case MODE_TEXT
		End Select
		mode = MODE_TEXT
		
		mnuObjectText.Checked = True
		tsbObjectText.Checked = True
		
	End Sub
	
	''' <summary>
	''' Brings every selected object to the end of objectindex while keeping their relative order.
	''' Each pass moves the first selected entry it finds. For [A, B*, C, D*], pass one gives [A, C,
	''' D*, B*] and pass two gives [A, C, B*, D*].
	''' </summary>
	Private Sub tsbEditForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditForward.Click
		Dim bUndoInfoSet As Boolean
		Dim n1 As Short
		Dim n2 As Short
		Dim n3 As Short
		Dim objind As OBJINDEX
		With objind
			.Initialize()
		End With
		
		If nSelectObject = 0 Then Exit Sub
		
		' Undo data is recorded before the change. If no entry actually shifted, for example when
		' the only selected object is already last, the record is dropped.
		UndoInfoSet(7)
		bUndoInfoSet = False
		If nSelectObject > 0 Then
			For n1 = 0 To nSelectObject - 1
				For n2 = 0 To formheader.nObject - 1
					If objectindex(n2).GrpNo = 1 Then
						objind = objectindex(n2)
						For n3 = n2 To formheader.nObject - 1 - 1
							objectindex(n3) = objectindex(n3 + 1)
							bFormModify = True
							bUndoInfoSet = True
						Next 
						objectindex(formheader.nObject - 1) = objind
						' With one selection, currentindex follows the moved entry and only its
						' rectangle is invalidated. Lines pass their pen width in pixels with flag
						' 1; other objects pass 10 with flag 0. Several selections are handled by
						' the full refresh at the end.
						If nSelectObject = 1 Then
							currentindex = formheader.nObject - 1
							If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, 10, 0, Me.Picture1)
							Else
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, TwipsToPixel(obj(objectindex(currentindex).objno).penWidth, DpiX), 1, Me.Picture1)
							End If
						End If
						Exit For
					End If
				Next 
			Next 
		End If
		
		If bUndoInfoSet = False Then
			UndoInfoClear()
        End If

		If nSelectObject > 1 Then Me.Picture1.Refresh()
	End Sub
	
	''' <summary>
	''' Sends every selected object to index 0 while keeping their relative order. Each pass takes
	''' the last selected entry and shifts the earlier ones up. For [A*, B, C*, D], pass one gives
	''' [C*, A*, B, D] and pass two gives [A*, C*, B, D].
	''' </summary>
	Private Sub tsbEditBackside_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditBackside.Click
		Dim bUndoInfoSet As Boolean
		Dim n1 As Short
		Dim n2 As Short
		Dim n3 As Short
		Dim objind As OBJINDEX
		With objind
			.Initialize()
		End With
		
		If nSelectObject = 0 Then Exit Sub
		
		' Works the same way as the forward move: undo data is recorded first and dropped when
		' nothing shifted, such as when a single selected object is already at index 0.
		UndoInfoSet(7)
		bUndoInfoSet = False
		If nSelectObject > 0 Then
			For n1 = 0 To nSelectObject - 1
				For n2 = formheader.nObject - 1 To 0 Step - 1
					If objectindex(n2).GrpNo = 1 Then
						objind = objectindex(n2)
						For n3 = n2 - 1 To 0 Step -1
							objectindex(n3 + 1) = objectindex(n3)
							bFormModify = True
							bUndoInfoSet = True
						Next 
						objectindex(0) = objind
						' A single selection now sits at index 0, so currentindex is set there
						' before its area is invalidated.
						If nSelectObject = 1 Then
							currentindex = 0
							If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, 10, 0, Me.Picture1)
							Else
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, TwipsToPixel(obj(objectindex(currentindex).objno).penWidth, DpiX), 1, Me.Picture1)
							End If
						End If
						Exit For
					End If
				Next 
			Next 
		End If

        If bUndoInfoSet = False Then
            UndoInfoClear()
        End If

		If nSelectObject > 1 Then Me.Picture1.Refresh()
	End Sub
	
	''' <summary>
	''' Toggles the lock on all selected objects, using the menu item's check as the current state.
	''' Both the menu item and the button are updated, and the undo information is cleared after
	''' either change.
	''' </summary>
	Private Sub tsbObjectLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbObjectLock.Click
		Dim n1 As Integer
		
		If nSelectObject > 0 Then
			If mnuObjectLock.Checked = False Then
				For n1 = 0 To formheader.nObject - 1
					If objectindex(n1).GrpNo = 1 Then
						objectindex(n1).GrpNo = 1
						objectindex(n1).locked = 1
					End If
				Next 
				mnuObjectLock.Checked = True
				tsbObjectLock.Checked = True
			Else
				For n1 = 0 To formheader.nObject - 1
					If objectindex(n1).GrpNo = 1 Then
						objectindex(n1).locked = 0
					End If
				Next 
				mnuObjectLock.Checked = False
				tsbObjectLock.Checked = False
			End If
			UndoInfoClear()
		Else
			' With nothing selected, the lock check is cleared on the menu and the toolbar without
			' touching any object.
			mnuObjectLock.Checked = False
			tsbObjectLock.Checked = False
		End If
	End Sub


End Class
