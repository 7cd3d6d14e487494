' Handles the main form's Edit menu and a few other menu commands, mostly acting on the selected
' drawing objects. The z-order, alignment and delete handlers change the shared `objectindex` and
' `obj` arrays. Selection is read from `GrpNo`, `nSelectObject` and `currentindex`, where -1 means
' several objects are selected. Each of those handlers first calls `UndoInfoSet` with an operation
' code, which snapshots the affected entries. `mnuEditUndo_Click` later replays that snapshot
' through the matching `Undo*` routine. Only one snapshot is held at a time, so a new edit
' replaces the previous undo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Moves every object with `GrpNo` = 1 to position 0 of `objectindex`, keeping the selected
	''' objects in their original relative order. A single selected object becomes `currentindex` 0.
	''' </summary>
	Public Sub mnuEditBackside_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBackside.Click
		Dim j As Short 
		Dim i As Short 
		Dim Index As Short 
		Dim objindex As modDef.OBJINDEX
		objindex.Initialize()
		If nSelectObject = 0 Then Exit Sub
		' The snapshot has to be taken before any entry is shifted; code 7 makes Undo restore the
		' whole order through `UndoZOrderModify`.
		UndoInfoSet((7))
		Dim modflag As Boolean = False
		If nSelectObject > 0 Then
			' Each pass moves the highest-placed selected entry not yet moved. With five entries
			' and entries 2 and 4 selected, pass one gives [4,0,1,2,3] and pass two gives
			' [2,4,0,1,3].
			For Index = 0 To nSelectObject - 1
				For i = formheader.nObject - 1 To 0 Step -1
					If objectindex(i).GrpNo = 1 Then
						objindex = objectindex(i)
						' When the found entry already sits at 0 this loop does not run, so
						' `modflag` stays False for that pass.
						For j = i - 1 To 0 Step -1
							objectindex(j + 1) = objectindex(j)
							bFormModify = True
							modflag = True
						Next 
						objectindex(0) = objindex
						If nSelectObject = 1 Then
							currentindex = 0
							If (objectindex(currentindex).objtype <> LINEOBJECT1) And (objectindex(currentindex).objtype <> LINEOBJECT2) Then
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, 10, 0, Picture1)
							Else
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, TwipsToPixel(obj(objectindex(currentindex).objno).penWidth, modDef.DpiX), 1, Picture1)
							End If
						End If
						Exit For
					End If
				Next 
			Next 
		End If
		' If nothing moved, the snapshot is dropped so that Undo is not offered for a change that
		' never happened.
		If Not modflag Then UndoInfoClear()
		' A single selection was already redrawn through its own rectangle inside the loop; a
		' multiple selection repaints the whole picture.
		If nSelectObject > 1 Then Picture1.Refresh()
	End Sub
	
	Public Sub mnuEditBottom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBottom.Click
		objectSamePosition((4))
	End Sub
	
	Public Sub mnuEditCenter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCenter.Click
		objectSamePosition((2))
	End Sub
	
	''' <summary>
	''' Mirror of the Backside handler: moves each selected entry to the last position of
	''' `objectindex`, keeping the selected objects in their relative order.
	''' </summary>
	Public Sub mnuEditForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditForward.Click
		Dim j As Short 
		Dim i As Short 
		Dim Index As Short 
		Dim objindex As modDef.OBJINDEX
		objindex.Initialize()
		If nSelectObject = 0 Then Exit Sub
		UndoInfoSet((7))
		Dim modflag As Boolean = False
		If nSelectObject > 0 Then
			For Index = 0 To nSelectObject - 1
				' Each pass moves the lowest-placed selected entry still below the moved ones.
				' With entries 0 and 2 selected out of five, the result is [1,3,4,0,2].
				For i = 0 To formheader.nObject - 1
					If objectindex(i).GrpNo = 1 Then
						objindex = objectindex(i)
						' The loop is empty when the entry is already last, which leaves `modflag`
						' unchanged.
						For j = i To formheader.nObject - 1 - 1
							objectindex(j) = objectindex(j + 1)
							bFormModify = True
							modflag = True
						Next 
						objectindex(formheader.nObject - 1) = objindex
						If nSelectObject = 1 Then
							currentindex = CShort(formheader.nObject - 1)
							If (objectindex(currentindex).objtype <> LINEOBJECT1) And (objectindex(currentindex).objtype <> LINEOBJECT2) Then
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, 10, 0, Picture1)
							Else
								LogInvalidateRect(obj(objectindex(currentindex).objno).r, TwipsToPixel(obj(objectindex(currentindex).objno).penWidth, modDef.DpiX), 1, Picture1)
							End If
						End If
						Exit For
					End If
				Next 
			Next 
		End If
		If Not modflag Then UndoInfoClear()
		If nSelectObject > 1 Then Picture1.Refresh()
	End Sub
	
	''' <summary>
	''' Aligns all selected objects to one edge or to the horizontal center of the current group
	''' rectangle. The codes are 0 left, 1 right, 2 center, 3 top and anything else bottom.
	''' Afterwards it rebuilds the group rectangle from the moved objects and shows it.
	''' </summary>
	Private Sub objectSamePosition(ByRef alignment As Short)
		Dim j As Short 
		Dim difPosition As Short 
		Dim i2 As Short 
		Dim groupCenter As Short 
		Dim objIndex2 As Short 
		
		Dim r2 As modDef.RECT 
		' With one object or none there is nothing to align against, so no undo snapshot is taken.
		If nSelectObject <= 1 Then Exit Sub
		UndoInfoSet((8))
		' `r2` keeps the pre-alignment group bounds, both as the target edges and for erasing the
		' old area at the end. `groupMinRect` is reset to extremes so the min/max tests below
		' rebuild it.
		r2 = groupMinRect
		groupMinRect.Left = Integer.MaxValue
		groupMinRect.Top = Integer.MaxValue
		groupMinRect.Right = Integer.MinValue
		groupMinRect.Bottom = Integer.MinValue
		For i2 = 0 To formheader.nObject - 1
			If objectindex(i2).GrpNo = 1 Then
				objIndex2 = objectindex(i2).objno
				Select Case alignment
					' The edge cases move an object by the difference to the target edge, so its
					' width or height is unchanged.
					Case 0
						difPosition = CShort(r2.Left - obj(objIndex2).r.Left)
						obj(objIndex2).r.Right = obj(objIndex2).r.Right + difPosition
						obj(objIndex2).r.Left = r2.Left
					Case 1
						difPosition = CShort(r2.Right - obj(objIndex2).r.Right)
						obj(objIndex2).r.Left = obj(objIndex2).r.Left + difPosition
						obj(objIndex2).r.Right = r2.Right
					Case 2
						' Example: group 100..300 gives center 200; an object at 50..90 has center
						' 70, so it moves by 130 to 180..220. `/` is a floating division, and
						' `CShort` rounds the result and overflows outside the Short range.
						groupCenter = CShort((r2.Left + (r2.Right - r2.Left) / 2))
						j = CShort((obj(objIndex2).r.Left + (obj(objIndex2).r.Right - obj(objIndex2).r.Left) / 2))
						difPosition = groupCenter - j
						obj(objIndex2).r.Left = obj(objIndex2).r.Left + difPosition
						obj(objIndex2).r.Right = obj(objIndex2).r.Right + difPosition
					Case 3
						difPosition = CShort(r2.Top - obj(objIndex2).r.Top)
						obj(objIndex2).r.Bottom = obj(objIndex2).r.Bottom + difPosition
						obj(objIndex2).r.Top = r2.Top
					Case Else
						difPosition = CShort((r2.Bottom - obj(objIndex2).r.Bottom))
						obj(objIndex2).r.Top = obj(objIndex2).r.Top + difPosition
						obj(objIndex2).r.Bottom = r2.Bottom
				End Select
				If (objectindex(i2).objtype <> LINEOBJECT1) And (objectindex(i2).objtype <> LINEOBJECT2) Then
					LogInvalidateRect(obj(objIndex2).r, 10, 0, Picture1)
				Else
					LogInvalidateRect(obj(objIndex2).r, TwipsToPixel(obj(objIndex2).penWidth, modDef.DpiX), 1, Picture1)
				End If
				' The top and bottom of the object forming the leftmost edge are recorded, and the
				' left and right of the object forming the topmost edge below.
				If groupMinRect.Left > obj(objIndex2).r.Left Then
					groupMinRect.Left = obj(objIndex2).r.Left
					groupTopPosition = obj(objIndex2).r.Top
					groupBottomPosition = obj(objIndex2).r.Bottom
				End If
				If groupMinRect.Top > obj(objIndex2).r.Top Then
					groupMinRect.Top = obj(objIndex2).r.Top
					groupLeftPosition = obj(objIndex2).r.Left
					groupRightPosition = obj(objIndex2).r.Right
				End If
				If groupMinRect.Right < obj(objIndex2).r.Right Then groupMinRect.Right = obj(objIndex2).r.Right
				If groupMinRect.Bottom < obj(objIndex2).r.Bottom Then groupMinRect.Bottom = obj(objIndex2).r.Bottom
				MarkSet((i2), False, Picture1)
			End If
		Next 
		bFormModify = True
		' The old group rectangle covers every position the objects just left, so invalidating it
		' erases them.
		LogInvalidateRect(r2, 10, 0, Picture1)
		ObjectPositionDisp(GROUPOBJECT, groupMinRect)
	End Sub
	
	Public Sub mnuEditLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditLeft.Click
		objectSamePosition((0))
	End Sub
	
	Public Sub mnuEditRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRight.Click
		objectSamePosition((1))
	End Sub
	
	Public Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
		ObjectGroupCreate((1))
	End Sub
	
	Public Sub mnuEditTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditTop.Click
		objectSamePosition((3))
	End Sub
	
	''' <summary>
	''' Replays the single stored snapshot according to the operation that recorded it. Unknown
	''' codes only clear the snapshot.
	''' </summary>
	Public Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click
		If undoOperate = 0 Then Exit Sub
		Select Case undoOperate
			Case 1, 2
				UndoCreate()
			Case 3
				UndoDelete()
			Case 4, 5, 8
				UndoModify()
			Case 7
				UndoZOrderModify()
		End Select
		' Undo is one level deep: once replayed, the snapshot is discarded and a second Undo does
		' nothing.
		undoOperate = 0
		UndoInfoClear()
	End Sub
	
	''' <summary>
	''' Records the state needed to undo operation `op` and enables the Undo menu. It must be called
	''' before the edit changes any object.
	''' </summary>
	Private Sub UndoInfoSet(ByRef op As Short)
		Dim i As Short 
		' A previous delete snapshot is about to be overwritten, so the `hDib` handles stored in
		' its saved objects are freed first. Other operation types free nothing here.
		If undoOperate = 3 Then
			For i = 0 To nUndoObject - 1
				If undoObj(i).hDib > 0 Then
					modDef.GlobalFree((undoObj(i).hDib))
				End If
			Next 
		End If
		' For every operation except a reorder, it keeps the position, index entry and object data
		' of each unlocked object in the group. Entries are stored in ascending position order,
		' which `UndoCreate` and `UndoDelete` depend on.
		If op <> 7 Then
			ReDim undoIndexNumber(modForm.nSelectObject)
			ReDim undoObjectindex(modForm.nSelectObject)
			ReDim undoObj(modForm.nSelectObject)

			nUndoObject = 0
			For i = 0 To formheader.nObject - 1
				If objectindex(i).GrpNo > 0 And objectindex(i).locked = 0 Then
					undoIndexNumber(nUndoObject) = i
					undoObjectindex(nUndoObject) = objectindex(i)
					undoObj(nUndoObject) = obj(objectindex(i).objno)
					nUndoObject = nUndoObject + 1
				End If
			Next 
		Else
			' A reorder saves the whole index order instead, and only counts the unlocked group
			' members.
			ReDim undoObjectindex(formheader.nObject)

			nUndoObject = 0
			For i = 0 To formheader.nObject - 1
				undoObjectindex(i) = objectindex(i)
				If objectindex(i).GrpNo > 0 And objectindex(i).locked = 0 Then
					nUndoObject = nUndoObject + 1
				End If
			Next 
			' Element 0 carries the current index so that `UndoZOrderModify` can restore a single
			' selection.
			undoIndexNumber(0) = currentindex
		End If
		undoOperate = op
		undoGroupMinRect = groupMinRect
		undoMaxPenWidth = maxPenWidth
		undoGroupLeftPosition = groupLeftPosition
		undoGroupTopPosition = groupTopPosition
		undoGroupRightPosition = groupRightPosition
		undoGroupBottomPosition = groupBottomPosition
		mnuEditUndo.Enabled = True
	End Sub
	
	''' <summary>
	''' Undoes creation by deleting the recorded objects and redrawing where each one was.
	''' </summary>
	Private Sub UndoCreate()
		Dim i As Short 
		Dim modflag As Boolean = False
		Dim wObjectTypeSave As Byte
		Dim objectRectSave As modDef.RECT 
		Dim objectPennWidthSave As Integer
		' The loop runs from the last recorded position down, so every position still to be
		' visited is lower than any entry already removed.
		For i = nUndoObject - 1 To 0 Step -1
			If objectindex(undoIndexNumber(i)).locked = 0 Then
				' Rectangle, type and pen width are read before `ObjectDelete`, because the entry
				' cannot be used for the redraw afterwards.
				objectRectSave = obj(objectindex(undoIndexNumber(i)).objno).r
				wObjectTypeSave = objectindex(undoIndexNumber(i)).objtype
				objectPennWidthSave = obj(objectindex(undoIndexNumber(i)).objno).penWidth
				ObjectDelete(undoIndexNumber(i), (1))
				modflag = True
				If (wObjectTypeSave <> LINEOBJECT1) And (wObjectTypeSave <> LINEOBJECT2) Then
					LogInvalidateRect((objectRectSave), (10), (0), Picture1)
				Else
					LogInvalidateRect((objectRectSave), (TwipsToPixel(objectPennWidthSave, modDef.DpiX)), (1), Picture1)
				End If
			End If
		Next 
		If modflag Then currentindex = -1
	End Sub
	
	''' <summary>
	''' Restores the saved index order wholesale and reselects either the single saved object or the
	''' group.
	''' </summary>
	Private Sub UndoZOrderModify()
		Dim i As Short 
		For i = 0 To formheader.nObject - 1
			objectindex(i) = undoObjectindex(i)
		Next 
		currentindex = undoIndexNumber(0)
		If nUndoObject > 1 Or currentindex < 0 Then
			' When more than one object was selected (a group has no current index, whatever of
			' it was locked), the selection returns to group mode (100) with the saved group
			' rectangle.
			LogInvalidateRect(undoGroupMinRect, undoMaxPenWidth, 0, Picture1)
			currentindex = -1
			selobjtype = SelGroup3
			groupMinRect = undoGroupMinRect
			maxPenWidth = undoMaxPenWidth
		Else
			If (objectindex(currentindex).objtype <> LINEOBJECT1) And (objectindex(currentindex).objtype <> LINEOBJECT2) Then
				LogInvalidateRect(obj(objectindex(currentindex).objno).r, 10, 0, Picture1)
			Else
				LogInvalidateRect(obj(objectindex(currentindex).objno).r, TwipsToPixel(obj(objectindex(currentindex).objno).penWidth, modDef.DpiX), 1, Picture1)
			End If
		End If
		' The count restored is the number of unlocked group members at snapshot time.
		nSelectObject = nUndoObject
	End Sub
	
	''' <summary>
	''' Undoes moves and edits by copying each saved index entry and object back over its recorded
	''' position.
	''' </summary>
	Private Sub UndoModify()
		Dim i As Short 
		MarkFree((-1), False)
		nSelectObject = nUndoObject
		For i = 0 To nUndoObject - 1
			' The object is invalidated at its current, changed rectangle before the saved data
			' replaces it.
			LogInvalidateRect(obj(objectindex(undoIndexNumber(i)).objno).r, obj(objectindex(undoIndexNumber(i)).objno).penWidth, 0, Picture1)
			objectindex(undoIndexNumber(i)) = undoObjectindex(i)
			' The index entry is restored first, so `objno` here is the saved one.
			obj(objectindex(undoIndexNumber(i)).objno) = undoObj(i)
			MarkSet((undoIndexNumber(i)), True, Picture1)
		Next 
		If nUndoObject = 1 Then
			currentindex = undoIndexNumber(0)
			ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
		Else
			currentindex = -1
			selobjtype = SelGroup3
			ObjectPositionDisp(GROUPOBJECT, undoGroupMinRect)
			groupMinRect = undoGroupMinRect
			maxPenWidth = undoMaxPenWidth
			groupLeftPosition = undoGroupLeftPosition
			groupTopPosition = undoGroupTopPosition
			groupRightPosition = undoGroupRightPosition
			groupBottomPosition = undoGroupBottomPosition
		End If
	End Sub
	
	''' <summary>
	''' Undoes a delete by appending each saved object to `obj` and inserting its index entry back
	''' at its recorded position.
	''' </summary>
	Private Sub UndoDelete()
		Dim i As Integer
		Dim j As Integer
		' `nDim` tracks the arrays' upper bound and grows by the number of restored objects before
		' any are added.
		nDim = nDim + nUndoObject
		ReDim Preserve obj(nDim)
		ReDim Preserve objectindex(nDim)
		PreserveObjArray((nDim))
		PreserveObjectindexArray((nDim))
		MarkFree((-1), True)
		nSelectObject = nUndoObject
		' Ascending reinsertion puts each entry back where it was. Example: deleting positions 1
		' and 3 from [A,B,C,D,E] leaves [A,C,E]; inserting B at 1 gives [A,B,C,E], then D at 3
		' gives [A,B,C,D,E].
		For i = 0 To nUndoObject - 1
			obj(formheader.nObject) = undoObj(i)
			For j = formheader.nObject - 1 To undoIndexNumber(i) Step -1
				objectindex(j + 1) = objectindex(j)
			Next 
			' The restored entry points at the slot just filled in `obj`.
			undoObjectindex(i).objno = formheader.nObject
			objectindex(undoIndexNumber(i)) = undoObjectindex(i)
			formheader.nObject = formheader.nObject + 1
			If objectindex(undoIndexNumber(i)).objtype <> IMAGEOBJECT Then
				CreateResource2(undoIndexNumber(i), (Picture2), (1), (0))
			End If
			MarkSet((undoIndexNumber(i)), True, Picture1)
		Next 
		If nUndoObject = 1 Then
			currentindex = undoIndexNumber(0)
			' With one object, the last appended slot is that object.
			ObjectPositionDisp(objectindex(currentindex).objtype, obj(formheader.nObject - 1).r)
		Else
			currentindex = -1
			selobjtype = SelGroup3
			ObjectPositionDisp(GROUPOBJECT, undoGroupMinRect)
			groupMinRect = undoGroupMinRect
			maxPenWidth = undoMaxPenWidth
			groupLeftPosition = undoGroupLeftPosition
			groupTopPosition = undoGroupTopPosition
			groupRightPosition = undoGroupRightPosition
			groupBottomPosition = undoGroupBottomPosition
		End If
	End Sub
	
	''' <summary>
	''' `VB6.ShowForm` with style 1 shows the dialog modally, owned by this form.
	''' </summary>
	Public Sub mnuFilePrinterType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrinterType.Click
		VB6.ShowForm(frmPrinterType, 1, Me)
	End Sub
	
	Public Sub mnuFilePrintAdjust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrintAdjust.Click
		VB6.ShowForm(frmPrintAdjust, 1, Me)
	End Sub
	
	Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
		VB6.ShowForm(frmAbout, 1, Me)
	End Sub
	
	Public Sub mnuHelpItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpItem.Click
		' With no help file configured, a message is shown instead of calling the help system.
		If Len(HelpProvider1.HelpNamespace) = 0 Then
			MsgBox(My.Resources.str5107, MsgBoxStyle.Information, modDef.appTitle)
		Else
			' Errors from the help call are caught and their description is shown to the user.
			On Error Resume Next
			System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.TableOfContents)
			If Err.Number <> 0 Then MsgBox(Err.Description)
		End If
	End Sub
	
	Public Sub mnuHelpTopic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpTopic.Click
		If Len(HelpProvider1.HelpNamespace) = 0 Then
			MsgBox(My.Resources.str5107, MsgBoxStyle.Information, modDef.appTitle)
		Else
			On Error Resume Next
			System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex)
			If Err.Number <> 0 Then MsgBox(Err.Description)
		End If
	End Sub
	
	''' <summary>
	''' Switches the drawing mode to barcode, unchecking the menu item and toolbar button of the
	''' previous mode so that only one mode appears checked.
	''' </summary>
	Public Sub mnuObjectBarcode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectBarcode.Click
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
			' Nothing to uncheck here: barcode stays checked below.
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
	''' Deletes the unlocked selected objects, taking a delete snapshot first so Undo can restore
	''' them.
	''' </summary>
	Public Sub mnuObjectDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectDelete.Click
		Dim modflag As Boolean 
		Dim i As Short 
		Dim Repeat As Boolean 
		Dim wObjectTypeSave As Byte
		Dim objectRectSave As modDef.RECT 
		Dim objectPennWidthSave As Integer
		' No deletion happens while `bTrack` is set.
		If bTrack Then Exit Sub
		modflag = False
		' If every selected object is locked, the handler leaves before a snapshot is taken, so
		' the previous undo stays available.
		For i = 0 To formheader.nObject - 1
			If objectindex(i).GrpNo > 0 And objectindex(i).locked = 0 Then
				modflag = True
			End If
		Next 
		If modflag = False Then Exit Sub
		UndoInfoSet((3))
		' A single current object is deleted directly, and the selection is then fully cleared.
		If currentindex >= 0 Then
			If objectindex(currentindex).locked = 1 Then Exit Sub
			objectRectSave = obj(objectindex(currentindex).objno).r
			wObjectTypeSave = objectindex(currentindex).objtype
			objectPennWidthSave = obj(objectindex(currentindex).objno).penWidth
			ObjectDelete(currentindex, (0))
			If (wObjectTypeSave <> LINEOBJECT1) And (wObjectTypeSave <> LINEOBJECT2) Then
				LogInvalidateRect((objectRectSave), (10), (0), Picture1)
			Else
				LogInvalidateRect((objectRectSave), (TwipsToPixel(objectPennWidthSave, modDef.DpiX)), (1), Picture1)
			End If
			currentindex = -1
			selobjtype = -1
			nSelectObject = 0
		Else
			Repeat = True
			' After each removal the scan restarts from 0 against the current `nObject`, rather
			' than continuing over entries the deletion may have changed. It ends when a whole
			' pass finds no unlocked group member; locked members stay in place.
			Do While Repeat = True
				modflag = False
				For i = 0 To formheader.nObject - 1
					If objectindex(i).GrpNo > 0 And objectindex(i).locked = 0 Then
						objectRectSave = obj(objectindex(i).objno).r
						wObjectTypeSave = objectindex(i).objtype
						objectPennWidthSave = obj(objectindex(i).objno).penWidth
						ObjectDelete(i, (0))
						If (wObjectTypeSave <> LINEOBJECT1) And (wObjectTypeSave <> LINEOBJECT2) Then
							LogInvalidateRect((objectRectSave), (10), (0), Picture1)
						Else
							LogInvalidateRect((objectRectSave), (TwipsToPixel(objectPennWidthSave, modDef.DpiX)), (1), Picture1)
						End If
						modflag = True
						Exit For
					End If
				Next 
				If Not modflag Then Repeat = False
			Loop 
			selobjtype = -1
			nSelectObject = 0
		End If
	End Sub
End Class
