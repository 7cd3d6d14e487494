' Shared state and helpers for a layout editor whose objects, such as lines and barcodes, live in
' the objectindex and obj arrays, with the one being edited at currentindex. Main records the
' command line and then creates and runs frmMain. MarkSet builds an object's handle rectangles in
' logical units and draws them on a PictureBox. It relies on SearchRectGet to order corners and on
' LogInvalidateRect to schedule repaints; LogInvalidateRect maps to device pixels and passes lines
' to InvalidateLine. The validators report a range and refocus on failure, the profile routines
' read and write grid, cutter and paper settings, and the resource routines replace numeric
' captions with resource strings.
Option Strict Off
Option Explicit On

Module modForm

	Public fMainForm As frmMain

	''' <summary>
	''' Handle edge length in screen pixels. MarkSet converts it to logical units before building
	''' handles. LogInvalidateRect never invalidates less than MARKSIZE + 2 pixels around an object,
	''' so handles drawn outside its edges are repainted.
	''' </summary>
	Public Const MARKSIZE As Short = 8
    Public Const MAXTWIPSAREA As Short = 30000
	
	''' <summary>
	''' MINPOS and MAXPOS are the limits of a signed 16-bit value.
	''' </summary>
	Public Const MINPOS As Short = -32768
	Public Const MAXPOS As Integer = 32767
	
	Public tempColorIndex(1) As Byte
	Public tempRGBColor(1) As Integer
	
	Public tempBarcodeOption As BARCODEOPTION
	''' <summary>
	''' Holds one set of barcode settings: the PDF417 fields first, then QR Code, then maxiMode.
	''' Every field is a Byte code except the Short pdfErrorPercentage.
	''' </summary>
	Public Structure BARCODEOPTION
		Dim pdfType As Byte 'pdf417のタイプ
		Dim pdfErrorType As Byte 'pdfのエラータイプ
		Dim pdfErrorPercentage As Short 'ユーザー指定のエラー率
		Dim pdfErrorLevel As Byte 'pdfのエラーレベル
		Dim pdfModuleAspect As Byte 'pdfのモジュール縦横比率
		Dim pdfAspect As Byte 'pdfのアスペクト
		Dim pdfColumn As Byte 'pdfのカラム数
		Dim pdfRow As Byte '行数
		Dim qrType As Byte 'QRCodeのタイプ
		Dim qrErrorLevel As Byte 'QRCodeの誤り訂正レベル
		Dim maxiMode As Byte
	End Structure
	
	Public cardSize(1, 1) As Short
	Public mailSize(13, 1) As Short
	''' <summary>
	''' One paper definition as kept in a PAPERnn profile section by GetPaperInfo and SetPaperInfo.
	''' When a key is missing, w, h and gap default to 1020, 1270 and 20, the four margins to 15 and
	''' the two side gaps to 0.
	''' </summary>
	Public Structure LABELINFO
		''' <summary>
		''' The attributes fix name at 64 characters for file and marshalled layout, but
		''' GetPaperInfo assigns an array exactly as long as the text it read, at most 50
		''' characters.
		''' </summary>
		<VBFixedString(64), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=64)> Public name() As Char
		Dim w As Short
		Dim h As Short
		Dim gap As Short
		Dim type As Byte
		Dim mTop As Short
		Dim mBottom As Short
		Dim mLeft As Short
		Dim mRight As Short
		Dim mLeftGap As Short
		Dim mRightGap As Short
	End Structure
	''' <summary>
	''' Eighteen entries, 0 to 17. GetPaperInfo fills only 0 to 16, so entry 17 keeps whatever it
	''' had.
	''' </summary>
	Public labelSize(17) As LABELINFO
	Public labelSizeDef(17) As LABELINFO
	
	Public postBarAreaX(3, 1) As Short
	Public postBarAreaY(3, 1) As Short
	
	Public bLeftButtonClick As Boolean
	Public bCtrlKey As Boolean
	Public bShiftKey As Boolean
	
	Public op As Short
	
	Public PrinterDpiX, PrinterDpiY As Integer
	
	Public GroupRect As RECT
	Public nSelectObject As Integer 'OCXコントロールで選択されているイベントの先
	Public selobjtype As Short 'OCXコントロールで選択されているイベントの先
	Public currentindex As Short 'OCXコントロールで選択されているイベントの対象のＯＢＪＩＮＤＥＸ位置
	
	''' <summary>
	''' MarkSet declares a local of the same name, so its use there leaves this field untouched.
	''' </summary>
	Public temprect As RECT 'OCXコントロールで選択された対象の大きさを保管
	Public prevx, prevy, endx, endy As Single
	Public bTrack As Boolean
	
	Public mode As Byte
	Public markpos As Short
	
	Public BasePoint, RectPoint As POINTAPI
	Public bOk As Boolean
	Public MoveAdjust As POINTAPI
	
	Public colorIndex As Byte
	
	Public tempFontType As Byte
	Public tempFieldType As Byte
	Public tempRoundRectMode As Byte
	Public tempLineType As Byte
	
	Public groupLeftPosition, groupTopPosition, groupRightPosition, groupBottomPosition As Integer
	
	Public ColorFlg As Integer
	Public colorset As Integer
	
	Public wFormat As Integer
	''' <summary>
	''' Set by FieldInfoGet to tell its caller whether the field type or the field name of the
	''' current object was changed.
	''' </summary>
	Public bChange As Boolean
	
	''' <summary>
	''' MarkSet compares this with a line's new pen width to size the repaint band, and resets it to
	''' 0 in the thinner-or-equal case.
	''' </summary>
	Public oldPenWith As Integer
	Public maxPenWidth As Integer
	
	Public bFirst As Boolean
	
	Public fontFaceName() As String
	Public nFont As Short
	
	Public printerType As Byte
	
	Public RDCMode, N_TOFMode As Short
	
	Public formnumber As Short
	
	
	
	
	''' <summary>
	''' Trimmed command-line text; empty when the program starts without arguments.
	''' </summary>
	Public CommandFileName As String
	
	'Align Menu関連変数
	Public procnt As Short
	''' <summary>
	''' undoOperate 0 means nothing to undo, the state UndoInfoClear leaves. When it is 3, the
	''' undoObj entries hold hDib memory handles that UndoInfoClear releases with GlobalFree.
	''' nUndoObject, not the array bounds, counts the saved entries.
	''' </summary>
	Public undoOperate As Byte
	Public undoIndexNumber() As Short
	Public undoObjectindex() As OBJINDEX
	Public undoObj() As OBJECTDATA
	Public nUndoObject As Short
	Public undoGroupMinRect As RECT
	Public undoGroupLeftPosition, undoGroupTopPosition, undoGroupRightPosition, undoGroupBottomPosition As Integer
	Public undoMaxPenWidth As Integer
	
	Public Declare Function GetTextFace Lib "gdi32"  Alias "GetTextFaceA"(ByVal hDC As Integer, ByVal nCount As Integer, ByVal lpFacename As String) As Integer
	Public Declare Function GetFontInfo Lib "CFTAPIMG.DLL" (ByVal hDC As Integer, ByVal lpFacename As String, ByRef lpLogFont As LOGFONT) As Boolean
	Public Declare Function FormDataCopy Lib "CFTAPIMG.DLL" (ByVal nCount As Integer, ByRef lpObjIndex As OBJINDEX, ByRef lpObjectData As OBJECTDATA) As Integer
	Public Declare Function FormDataCopyStart Lib "CFTAPIMG.DLL" (ByVal hWnd As Integer, ByVal nSelectObject As Integer) As Integer
	Public Declare Function FormDataCopyEnd Lib "CFTAPIMG.DLL" () As Integer
	Public Declare Function FormDataPaste Lib "CFTAPIMG.DLL" (ByVal nCount As Integer, ByRef lpObjIndex As OBJINDEX, ByRef lpObjectData As OBJECTDATA) As Integer
	Public Declare Function FormDataPasteStart Lib "CFTAPIMG.DLL" (ByVal hWnd As Integer) As Integer
	Public Declare Function FormDataPasteEnd Lib "CFTAPIMG.DLL" () As Integer
	Public Declare Function DIBRotation Lib "CFTAPIMG.DLL" (ByVal hDib As Integer, ByVal Rotate As Integer) As Integer
	Public Declare Function GetFormVariableDataCount Lib "CFTAPIMG.DLL" () As Integer
	
	Public MRUFlag As Short
	
	Public Sub Main()
		'フォームにスタイル（XPテーマなど）を適用します。
		Call Application.EnableVisualStyles()
		' A layout named on the command line is opened at start-up.
		CommandFileName = Trim(Command())
		' CommandFileName is assigned before this line, so it is already set while frmMain is
		' constructed and shown.
		fMainForm = New frmMain
		'フォームを表示します。
		fMainForm.Show()
		'アプリケーションを制御するスレッドを開始します。
		Call Application.Run(fMainForm)
	End Sub
	
	'Pixel→ミリ単位へ変換
	Function PixelToMM(ByRef pixel As Integer, ByVal Dpi As Integer) As Single
		' The result is in hundredths of a millimetre: 96 pixels at Dpi 96 give 96 * 2540 / 96 =
		' 2540, that is 25.40 mm. The / operator divides in floating point, so a Dpi of 0 gives
		' infinity, or NaN for 0 pixels, rather than raising an error.
		PixelToMM = (pixel * 2540) / Dpi
	End Function
	
	'Field情報に値設定
	Sub FieldInfoSet(ByRef fldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray, ByRef fldName As System.Windows.Forms.TextBox)
		' Fills the dialog controls from the object at currentindex. fieldType 0 checks option 0
		' and any other value checks option 1. The object's fieldName is copied into the text box
		' as stored.
		Dim objno As Short
		objno = objectindex(currentindex).objno
		'Fieldのタイプ設定
		If objectindex(currentindex).fieldType = 0 Then
			fldType.Item(0).Checked = True
		Else
			fldType.Item(1).Checked = True
		End If
		'VariableField Name設定
		fldName.Text = obj(objno).fieldName
	End Sub
	
	'Field情報取得
	Function FieldInfoGet(ByRef fldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray, ByRef fldName As System.Windows.Forms.TextBox) As Boolean
		' Reverse of FieldInfoSet: it validates the dialog input and only then writes the field
		' type and name back to the object at currentindex. Every failing check returns False
		' before anything is stored. The FixedLengthString holds exactly 20 characters, padding or
		' cutting whatever is assigned.
		Dim tempFieldName As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(20) 'UPGRADE_WARNING: String に宣言されているサイズ 20 は、Microsoft Visual Basic .NET で動作が異なります。 入力: 'FixedLengthString'
		
		Dim index As Short
		Dim tmpInt As Integer
		Dim tmpFieldType As Byte
		
		' Variable Field Nameチェック
		If fldType.Item(1).Checked = True Then
			' A variable field needs a numeric name from 1 to 999. FieldInfoCheck shows its own
			' message and refocuses the box.
			If FieldInfoCheck(fldName, 1, 999) = False Then
				FieldInfoGet = False
				Exit Function
			End If
		End If
		If fldName.Text <> "" Then
			'VariableField Line Data設定
			tempFieldName.Value = Microsoft.VisualBasic.Compatibility.VB6.Format(fldName.Text, "#000") & Chr(0) 'UPGRADE_WARNING: レイアウト情報によって、String 型の大きさが変化します。 詳細については、ヘルプをクリックしてください。
			tmpInt = lstrlen(tempFieldName.Value)
			' A name measured longer than 20 characters is refused, with focus back in the text
			' box.
			If tmpInt > 20 Then
				MsgBox(My.Resources.str5109, MsgBoxStyle.Exclamation, appTitle)
				fldName.Select()
				FieldInfoGet = False
				Exit Function
			End If
			' The name must differ from that of every other object, whatever its field type.
			' currentindex is skipped, so keeping the object's own name is allowed. An empty text
			' box skips both this check and the length check.
			For index = 0 To (formheader.nObject - 1)
				If index <> currentindex Then
					If lstrcmp(obj(objectindex(index).objno).fieldName, tempFieldName.Value) = 0 Then
						MsgBox(My.Resources.str5110, MsgBoxStyle.Exclamation, appTitle)
						fldName.Select()
						FieldInfoGet = False
						Exit Function
					End If
				End If
			Next index
		Else
		End If
		'Fieldのタイプ設定
		If fldType.Item(0).Checked = True Then
			tmpFieldType = 0
		Else
			tmpFieldType = 1
		End If
		' nVariableField counts variable objects. Switching to 1 adds one, but is refused when the
		' count would pass 200: 200 objects can be variable, the 201st cannot. Switching back to 0
		' subtracts one. bChange is reset here when the type is unchanged.
		If objectindex(currentindex).fieldType <> tmpFieldType Then
			If tmpFieldType = 1 Then
				If (nVariableField + 1) > 200 Then
					MsgBox(My.Resources.str5124, MsgBoxStyle.Exclamation, appTitle)
					FieldInfoGet = False
					Exit Function
				Else
					nVariableField = nVariableField + 1
				End If
			Else
				nVariableField = nVariableField - 1
			End If
			objectindex(currentindex).fieldType = tmpFieldType
			bChange = True
		Else
			bChange = False
		End If
		
		'VariableField Name設定
		tempFieldName.Value = Microsoft.VisualBasic.Compatibility.VB6.Format(tempFieldName.Value, "#000") & Chr(0) 'UPGRADE_WARNING: レイアウト情報によって、String 型の大きさが変化します。 詳細については、ヘルプをクリックしてください。
		If lstrcmp(obj(objectindex(currentindex).objno).fieldName, tempFieldName.Value) <> 0 Then
			obj(objectindex(currentindex).objno).fieldName = tempFieldName.Value
			bChange = True
		End If
		FieldInfoGet = True
	End Function
	
	''' <summary>
	''' Each caption holds a resource number as text, and the string named "str" plus that number
	''' replaces it. For Labels and other controls the number is in Tag; for ListView columns it is
	''' in each column's Tag. Only the form's direct controls are visited, not controls inside
	''' containers.
	''' </summary>
	Sub LoadResStrings(ByRef frm As System.Windows.Forms.Form)
		'frmに表示される文字列をリソースから読み込む
		Dim obj As System.Windows.Forms.Control
		Dim objType As String
		Dim objAuxData As Short
		Dim clm As System.Windows.Forms.ColumnHeader
		
		' Any failure, such as a non-numeric caption or tag that CShort cannot convert, skips just
		' that assignment and leaves the text as it was.
		On Error Resume Next
		'フォームのキャプション
        frm.Text = My.Resources.ResourceManager.GetString("str" & CInt(CShort(frm.Text)))
		
		'コントロールのテキスト
		For	Each obj In frm.Controls
			objType = TypeName(obj)
			If objType = "Label" Then 
                obj.Text = My.Resources.ResourceManager.GetString("str" & CInt(CShort(obj.Tag)))
			ElseIf objType = "ListView" Then 
				With CType(obj, System.Windows.Forms.ListView)
					For	Each clm In .Columns
                        clm.Text = My.Resources.ResourceManager.GetString("str" & CInt(CShort(clm.Tag)))
					Next clm
				End With
			Else
				objAuxData = 0
				'UPGRADE_WARNING: オブジェクト obj.Tag の既定プロパティを解決できませんでした。 詳細については、ヘルプをクリックしてください。
				objAuxData = Val(obj.Tag)
				If objAuxData > 0 Then
                    obj.Text = My.Resources.ResourceManager.GetString("str" & objAuxData)
				End If
				objAuxData = 0
			End If
		Next obj
	End Sub
	
	
	''' <summary>
	''' Rebuilds the handles of objectindex(indexpos) from its rectangle obj(objno).r and draws them
	''' on pic; a negative indexpos draws nothing. mark(0) receives the ordered rectangle from
	''' SearchRectGet, and mark(1) to mark(8) receive the handles, all in the object's logical
	''' units. With bMode True, the area around the object is invalidated before the handles are
	''' drawn.
	''' </summary>
	Sub MarkSet(ByVal indexpos As Short, ByRef bMode As Boolean, ByRef pic As System.Windows.Forms.PictureBox)
		Dim hWnd As System.IntPtr
		Dim hDC As IntPtr
		'UPGRADE_WARNING: Graphics への参照を含むローカル変数 g を減らす必要があります。 詳細については、ヘルプをクリックしてください。
		Dim g As System.Drawing.Graphics
		Dim bResult As Integer
		Dim oldBrush As Integer
		Dim oldPen As Integer
		Dim inflateValue As Integer
		Dim i As Integer
		Dim objId As Short
		
		Dim viewportExt As SIZE
		Dim viewportOrg As POINTAPI
		Dim windowExt As SIZE
		Dim bkMode As Integer
		Dim mapMode As Integer
		
		Dim rop As Integer
		
		hWnd = pic.Handle
		g = System.Drawing.Graphics.FromHwnd(hWnd)
		' The raw device context is released at the end of the sub, after every setting changed on
		' it has been restored. There is no early exit between the two points.
		hDC = g.GetHdc
		
		If indexpos < 0 Then
		Else
			inflateValue = MARKSIZE
			' Converted so that the handle size can be added directly to the object coordinates.
			inflateValue = PixelToTwips(inflateValue, DpiX)
			
			objId = objectindex(indexpos).objno
			
			Dim temprect As RECT
			
			temprect = obj(objId).r
			
			' Clearing first matters for lines, which fill only two handles; the drawing loop
			' below skips every handle left empty.
			objectindex(indexpos).Initialize()

			objectindex(indexpos).mark(0) = SearchRectGet(temprect, objectindex(indexpos).objtype)
			' A line gets two handles centred on its end points, each extending half the size to
			' every side. With inflateValue 120, mark(1) spans Left - 60 to Left + 60 and Top - 60
			' to Top + 60, and mark(4) does the same around Right and Bottom.
			If objectindex(indexpos).objtype = LINEOBJECT1 Or objectindex(indexpos).objtype = LINEOBJECT2 Then
				For	i = 1 To 8
					objectindex(indexpos).mark(i).Left = 0
					objectindex(indexpos).mark(i).Top = 0
					objectindex(indexpos).mark(i).Right = 0
					objectindex(indexpos).mark(i).Bottom = 0
				Next i
				objectindex(indexpos).mark(1).Left = obj(objId).r.Left - inflateValue / 2
				objectindex(indexpos).mark(1).Top = obj(objId).r.Top - inflateValue / 2
				objectindex(indexpos).mark(1).Right = obj(objId).r.Left + inflateValue / 2
				objectindex(indexpos).mark(1).Bottom = obj(objId).r.Top + inflateValue / 2

				objectindex(indexpos).mark(4).Left = obj(objId).r.Right - inflateValue / 2
				objectindex(indexpos).mark(4).Top = obj(objId).r.Bottom - inflateValue / 2
				objectindex(indexpos).mark(4).Right = obj(objId).r.Right + inflateValue / 2
				objectindex(indexpos).mark(4).Bottom = obj(objId).r.Bottom + inflateValue / 2
			Else
				' Other shapes get eight handles just outside the rectangle and touching it.
				' Handles 1 to 4 sit at the corners, 5 and 6 are centred above and below, and 7
				' and 8 are centred left and right. For r = (1000, 1000)-(2000, 1600) and
				' inflateValue 120, mark(5) has Left 1440, Right 1560, Top 880 and Bottom 1000.
				objectindex(indexpos).mark(1).Left = obj(objId).r.Left - inflateValue
				objectindex(indexpos).mark(1).Top = obj(objId).r.Top - inflateValue
				objectindex(indexpos).mark(1).Right = obj(objId).r.Left
				objectindex(indexpos).mark(1).Bottom = obj(objId).r.Top
				
				objectindex(indexpos).mark(2).Left = obj(objId).r.Right
				objectindex(indexpos).mark(2).Top = obj(objId).r.Top - inflateValue
				objectindex(indexpos).mark(2).Right = obj(objId).r.Right + inflateValue
				objectindex(indexpos).mark(2).Bottom = obj(objId).r.Top
				
				objectindex(indexpos).mark(3).Left = obj(objId).r.Left - inflateValue
				objectindex(indexpos).mark(3).Top = obj(objId).r.Bottom
				objectindex(indexpos).mark(3).Right = obj(objId).r.Left
				objectindex(indexpos).mark(3).Bottom = obj(objId).r.Bottom + inflateValue
				
				objectindex(indexpos).mark(4).Left = obj(objId).r.Right
				objectindex(indexpos).mark(4).Top = obj(objId).r.Bottom
				objectindex(indexpos).mark(4).Right = obj(objId).r.Right + inflateValue
				objectindex(indexpos).mark(4).Bottom = obj(objId).r.Bottom + inflateValue
				
				objectindex(indexpos).mark(5).Left = (obj(objId).r.Left + obj(objId).r.Right - inflateValue) / 2
				objectindex(indexpos).mark(5).Right = (obj(objId).r.Left + obj(objId).r.Right + inflateValue) / 2
				objectindex(indexpos).mark(5).Top = obj(objId).r.Top - inflateValue
				objectindex(indexpos).mark(5).Bottom = obj(objId).r.Top
				
				objectindex(indexpos).mark(6).Left = (obj(objId).r.Left + obj(objId).r.Right - inflateValue) / 2
				objectindex(indexpos).mark(6).Right = (obj(objId).r.Left + obj(objId).r.Right + inflateValue) / 2
				objectindex(indexpos).mark(6).Top = obj(objId).r.Bottom
				objectindex(indexpos).mark(6).Bottom = obj(objId).r.Bottom + inflateValue
				
				objectindex(indexpos).mark(7).Left = obj(objId).r.Left - inflateValue
				objectindex(indexpos).mark(7).Right = obj(objId).r.Left
				objectindex(indexpos).mark(7).Top = (obj(objId).r.Top + obj(objId).r.Bottom - inflateValue) / 2
				objectindex(indexpos).mark(7).Bottom = (obj(objId).r.Top + obj(objId).r.Bottom + inflateValue) / 2
				
				objectindex(indexpos).mark(8).Left = obj(objId).r.Right
				objectindex(indexpos).mark(8).Right = obj(objId).r.Right + inflateValue
				objectindex(indexpos).mark(8).Top = (obj(objId).r.Top + obj(objId).r.Bottom - inflateValue) / 2
				objectindex(indexpos).mark(8).Bottom = (obj(objId).r.Top + obj(objId).r.Bottom + inflateValue) / 2
			End If
			
			' In MM_ANISOTROPIC, 14400 logical units span DpiX device pixels across
			' and DpiY down, offset by logOrgX and logOrgY; at DpiX 96 one pixel is 150 units.
			' Each call returns the prior setting, which is put back after drawing.
			bResult = SetViewportOrgEx(hDC, logOrgX, logOrgY, viewportOrg)
			mapMode = SetMapMode(hDC, MM_ANISOTROPIC)
			bResult = SetWindowExtEx(hDC, 14400, 14400, windowExt)
			bResult = SetViewportExtEx(hDC, DpiX, DpiY, viewportExt)
			
			bkMode = SetBkMode(hDC, TRANSPARENT)
			
			' Before drawing, the area is marked for repaint. A shape is invalidated around its
			' ordered rectangle. A line is invalidated along a band as wide as the larger of its
			' new pen width and oldPenWith, converted to pixels, so the band covers both the old
			' and the new stroke.
			If bMode = True Then
				If objectindex(indexpos).objtype <> LINEOBJECT1 And objectindex(indexpos).objtype <> LINEOBJECT2 Then
					Dim r As RECT = SearchRectGet(temprect, False)
					LogInvalidateRect(r, 10, 0, pic)
				Else
					'線種の補正	
					If (obj(objId).penWidth > oldPenWith) Then
						'線幅を太くした
						LogInvalidateRect(obj(objId).r, TwipsToPixel(obj(objId).penWidth, DpiX), 1, pic)
					Else '線幅を細くした
						LogInvalidateRect(obj(objId).r, TwipsToPixel(oldPenWith, DpiX), 1, pic)
						oldPenWith = 0
					End If
				End If
			End If
			
			oldBrush = SelectObject(hDC, hBlackBrush)
			oldPen = SelectObject(hDC, hBlackPen)
			If objectindex(indexpos).objtype = LINEOBJECT1 Or objectindex(indexpos).objtype = LINEOBJECT2 Then
				' R2_NOT inverts whatever lies under each handle, so a handle on a black line
				' stays visible, and drawing the same handle again restores the pixels. Handles of
				' shapes are painted solid black with R2_COPYPEN. SetROP2 returns the previous
				' mode, which is kept in rop for the restore below.
				rop = R2_NOT
			Else
				rop = R2_COPYPEN
			End If
			rop = SetROP2(hDC, rop)
			For	i = 1 To 8
				' IsRectEmpty returns non-zero for a rectangle with no area, so cleared handles
				' are not drawn.
				If IsRectEmpty(objectindex(indexpos).mark(i)) = 0 Then
					bResult = Rectangle(hDC, objectindex(indexpos).mark(i).Left, objectindex(indexpos).mark(i).Top, objectindex(indexpos).mark(i).Right, objectindex(indexpos).mark(i).Bottom)
				End If
			Next i
			' The saved pen and brush are selected back, then the old raster mode, mapping and
			' background mode are restored in turn. This leaves the PictureBox's device context as
			' it was found.
			oldPen = SelectObject(hDC, oldPen)
			oldBrush = SelectObject(hDC, oldBrush)
			bResult = SetROP2(hDC, rop)
			
			bResult = SetViewportOrgEx(hDC, viewportOrg.X, viewportOrg.Y, viewportOrg)
			mapMode = SetMapMode(hDC, mapMode)
			bResult = SetWindowExtEx(hDC, windowExt.cx, windowExt.cy, windowExt)
			bResult = SetViewportExtEx(hDC, viewportExt.cx, viewportExt.cy, viewportExt)
			
			bkMode = SetBkMode(hDC, bkMode)
			
		End If
		g.ReleaseHdc(hDC) : g.Dispose()
	End Sub
	
	''' <summary>
	''' Returns a copy of ir with its corners ordered; ir itself is not changed. For shapes each
	''' axis is ordered on its own: (50, 80)-(10, 20) becomes (10, 20)-(50, 80). For LINEOBJECT1 and
	''' LINEOBJECT2 the end points stay paired, so the line keeps its slope. A line running
	''' leftwards has both points swapped, so (50, 20)-(10, 80) becomes (10, 80)-(50, 20). A
	''' vertical line running upwards has only Top and Bottom swapped.
	''' </summary>
	Function SearchRectGet(ByRef ir As RECT, ByRef objtype As Byte) As RECT
		Dim tempRect As RECT '一時的なRECT変数
		If objtype <> LINEOBJECT1 And objtype <> LINEOBJECT2 Then
			If ir.Left <= ir.Right Then
				tempRect.Left = ir.Left
				tempRect.Right = ir.Right
			Else
				tempRect.Left = ir.Right
				tempRect.Right = ir.Left
			End If
			If ir.Top <= ir.Bottom Then
				tempRect.Top = ir.Top
				tempRect.Bottom = ir.Bottom
			Else
				tempRect.Top = ir.Bottom
				tempRect.Bottom = ir.Top
			End If
		Else
			'線種の補正
			If ir.Left > ir.Right Then
				tempRect.Left = ir.Right
				tempRect.Right = ir.Left
				tempRect.Top = ir.Bottom
				tempRect.Bottom = ir.Top
			ElseIf ir.Left = ir.Right And ir.Top > ir.Bottom Then 
				tempRect = ir
				tempRect.Top = ir.Bottom
				tempRect.Bottom = ir.Top
			Else
				tempRect = ir
			End If
		End If
		
		SearchRectGet = tempRect
	End Function
	
	'pic      pictureClipID
	'Syntax : LogInvalidateRect 座標,膨らませる値,[mode]
	Sub LogInvalidateRect(ByRef r As RECT, ByRef inflateValue As Integer, ByRef mode As Short, ByRef pic As System.Windows.Forms.PictureBox)
		Dim hWnd As System.IntPtr
		Dim hDC As IntPtr
		'UPGRADE_WARNING: Graphics への参照を含むローカル変数 g を減らす必要があります。 詳細については、ヘルプをクリックしてください。
		Dim g As System.Drawing.Graphics
		Dim viewportOrg As POINTAPI
		Dim rc As RECT
		Dim bResult As Short
		Dim bkMode As Integer
		Dim mapMode As Integer
		Dim windowExt As SIZE
		Dim viewportExt As SIZE
		
		hWnd = pic.Handle
		g = System.Drawing.Graphics.FromHwnd(hWnd)
		hDC = g.GetHdc
		
		' The mapping matches MarkSet's and is set only so that LPtoDP can turn the logical
		' corners into client pixels, the units InvalidateRect and InvalidateRgn take. It is
		' restored before the context is released.
		bResult = SetViewportOrgEx(hDC, logOrgX, logOrgY, viewportOrg)
		mapMode = SetMapMode(hDC, MM_ANISOTROPIC)
		bkMode = SetBkMode(hDC, TRANSPARENT)
		
		bResult = SetWindowExtEx(hDC, 14400, 14400, windowExt)
		bResult = SetViewportExtEx(hDC, DpiX, DpiY, viewportExt)
		
		Dim pt As POINTAPI 'テンポラリポイント

		' Each corner is converted on its own and left unordered, so a line keeps its direction
		' for InvalidateLine.
		pt.X = r.Left
		pt.Y = r.Top
		bResult = LPtoDP(hDC, pt, 1)
		
		rc.Left = pt.X
		rc.Top = pt.Y
		
		pt.X = r.Right
		pt.Y = r.Bottom
		bResult = LPtoDP(hDC, pt, 1)
		
		rc.Right = pt.X
		rc.Bottom = pt.Y
		
		' inflateValue is raised to at least MARKSIZE + 2, that is 10 pixels, so the handles drawn
		' outside the edges are always covered. Because the parameter is ByRef, a variable passed
		' in is raised as well.
		If MARKSIZE + 2 > inflateValue Then
			inflateValue = MARKSIZE + 2
		End If
		
		' mode is compared with False, so 0 selects the rectangle path and any other value selects
		' the line path.
		If mode = False Then
			bResult = InflateRect(rc, inflateValue, inflateValue)
			' The rectangle is inflated by inflateValue on each side, ordered with SearchRectGet,
			' and invalidated with the background erased (-1 for bErase).
			bResult = InvalidateRect(pic.Handle.ToInt32, SearchRectGet(rc, False), -1)
		Else
			bResult = CShort(InvalidateLine(rc, inflateValue, pic))
		End If
		
		bResult = SetViewportOrgEx(hDC, viewportOrg.X, viewportOrg.Y, viewportOrg)
		mapMode = SetMapMode(hDC, mapMode)
		bResult = SetWindowExtEx(hDC, windowExt.cx, windowExt.cy, windowExt)
		bResult = SetViewportExtEx(hDC, viewportExt.cx, viewportExt.cy, viewportExt)
		
		bkMode = SetBkMode(hDC, bkMode)
		g.ReleaseHdc(hDC) : g.Dispose()
	End Sub
	
	'----------------------------------------------------------------------
	'	機能：	指定された座標・幅の領域を更新
	'----------------------------------------------------------------------
	Private Function InvalidateLine(ByRef r As RECT, ByRef pw As Integer, ByRef pic As System.Windows.Forms.PictureBox) As Boolean
		Dim angle, tany As Double
		Dim w, th As Integer
		Dim one, other, rs As Short
		Dim x, y As Integer
		Dim ovUp, ovDown As Boolean
		Dim newRgn As Integer
		
		Dim pt(4) As POINTAPI
		
		' rs 1 marks an axis-aligned line. one and other choose the direction of the offsets
		' below: one = 1 for a vertical line, which also covers a single point, and other = 1 for
		' a horizontal line.
		rs = 1
		If r.Left = r.Right Then
			one = 1
			other = 0
		ElseIf r.Top = r.Bottom Then 
			one = 0
			other = 1
		Else
			' A diagonal line is turned to run left to right by swapping both end points.
			If r.Left > r.Right Then
				w = r.Right
				r.Right = r.Left
				r.Left = w
				
				w = r.Bottom
				r.Bottom = r.Top
				r.Top = w
			End If
			
			rs = 0
		End If
		
		' A non-zero width counts as True. x and y split pw along the line's direction: for a run
		' of 30 and a rise of 40 the angle is atan(4/3), so pw 10 gives x 6 and y 8. A vertical
		' line gets x 0 and y pw.
		If r.Right - r.Left Then
			angle = System.Math.Atan(Math.Abs(r.Bottom - r.Top) / Math.Abs(r.Right - r.Left))
			
			x = pw * System.Math.Cos(angle)
			y = pw * System.Math.Sin(angle)
		Else
			x = 0
			y = pw
		End If
		
		' Both ends are pushed out by (x, y) along the line. Each end then becomes two corners,
		' offset by pw on each axis in opposite directions across the line.
		If rs = 0 Then
			If r.Bottom < r.Top Then '左下から右上への描画 
				r.Left = r.Left - x
				r.Top = r.Top + y
				 
				r.Right = r.Right + x
				r.Bottom = r.Bottom - y
				 
				pt(0).X = r.Left + pw
				pt(0).Y = r.Top + pw
				pt(1).X = r.Left - pw
				pt(1).Y = r.Top - pw
				pt(2).X = r.Right - pw
				pt(2).Y = r.Bottom - pw
				pt(3).X = r.Right + pw
				pt(3).Y = r.Bottom + pw
			Else '左上から右下への描画
				r.Left = r.Left - x
				r.Top = r.Top - y
				 
				r.Right = r.Right + x
				r.Bottom = r.Bottom + y
				 
				pt(0).X = r.Left - pw
				pt(0).Y = r.Top + pw
				pt(1).X = r.Left + pw
				pt(1).Y = r.Top - pw
				pt(2).X = r.Right + pw
				pt(2).Y = r.Bottom - pw
				pt(3).X = r.Right - pw
				pt(3).Y = r.Bottom + pw
			End If
			
			newRgn = CreatePolygonRgn(pt(0), 4, WINDING)
		Else
			' An upward or right-to-left line is ordered first, so the band reaches past both ends.
			r = SearchRectGet(r, False)
			' For a vertical line at x 100 from y 50 to 150 with pw 10, the corners are (90, 40),
			' (110, 40), (110, 160) and (90, 160). A horizontal line gets the same box turned, so
			' the band covers pw beyond each end and side.
			pt(0).X = r.Left - pw * one - pw * other
			pt(0).Y = r.Top - pw * one - pw * other
			
			pt(1).X = r.Left + pw * one - pw * other
			pt(1).Y = r.Top - pw * one + pw * other
			
			pt(2).X = r.Right + pw * one + pw * other
			pt(2).Y = r.Bottom + pw * one + pw * other
			
			pt(3).X = r.Right - pw * one + pw * other
			pt(3).Y = r.Bottom + pw * one - pw * other
			
			newRgn = CreatePolygonRgn(pt(0), 4, WINDING)
		End If
		
		Dim bResult As Integer
		
		' The region is invalidated without erasing the background (0), unlike the rectangle path.
		' It is deleted afterwards because InvalidateRgn does not take ownership of it.
		bResult = InvalidateRgn(pic.Handle.ToInt32, newRgn, 0)
		
		DeleteObject(newRgn)
	End Function
	
	''' <summary>
	''' Accepts the text when Val of it lies between MIN and MAX inclusive. Val reads only a leading
	''' number, so "12mm" counts as 12 and text with no number counts as 0. On failure, the message
	''' shows the allowed range, such as "(0 - 100)", after the resource text, and focus returns to
	''' the box.
	''' </summary>
	Function CheckData(ByRef text As System.Windows.Forms.TextBox, ByRef MIN As Short, ByRef MAX As Short) As Boolean
		Dim msg As String
		Dim i As Short
		Dim strArray(5) As String

		' Any exception while reading or comparing is answered with the same range message and a
		' False result.
		Try
			If Val(text.Text) < MIN Or Val(text.Text) > MAX Then
				strArray(0) = My.Resources.str5108
				strArray(1) = " ("
				strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "")
				strArray(3) = " - "
				strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
				strArray(5) = ")"
				msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
				MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
				text.Focus()
				CheckData = False
			Else
				CheckData = True
			End If
		Catch ex As Exception
			strArray(0) = My.Resources.str5108
			strArray(1) = " ("
			strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "")
			strArray(3) = " - "
			strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
			strArray(5) = ")"
			msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
			MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
			text.Focus()
			CheckData = False
		End Try
	End Function
	
	''' <summary>
	''' Like CheckData, but the text is in tenths of the units of MIN and MAX. "2.5" is compared as
	''' 25, and with MIN 5 and MAX 1000 the message shows the range as "(0.5 - 100)".
	''' </summary>
	Function CheckData2(ByRef text As System.Windows.Forms.TextBox, ByRef MIN As Short, ByRef MAX As Short) As Boolean
		Dim msg As String
		Dim i As Short
		Dim strArray(5) As String
		
		Try
			If Val(text.Text) * 10 < MIN Or Val(text.Text) * 10 > MAX Then
				strArray(0) = My.Resources.str5108
				strArray(1) = " ("
				strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN / 10, "")
				strArray(3) = " - "
				strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX / 10, "")
				strArray(5) = ")"
				msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
				MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
				text.Focus()
				CheckData2 = False
			Else
				CheckData2 = True
			End If
		Catch ex As Exception
			strArray(0) = My.Resources.str5108
			strArray(1) = " ("
			strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN / 10, "")
			strArray(3) = " - "
			strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX / 10, "")
			strArray(5) = ")"
			msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
			MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
			text.Focus()
			CheckData2 = False
		End Try
	End Function
	
	''' <summary>
	''' Validates a variable-field number. The text must first pass IsNumeric, which, unlike Val,
	''' rejects text with trailing letters, and then lie between MIN and MAX. The lower bound is
	''' shown with at least three digits, so FieldInfoGet's 1 to 999 appears as "(001 - 999)".
	''' Decimals such as 2.5 are numeric and pass the range test.
	''' </summary>
	Function FieldInfoCheck(ByRef text As System.Windows.Forms.TextBox, ByRef MIN As Short, ByRef MAX As Short) As Boolean
		Dim msg As String
		Dim i As Short
		Dim strArray(5) As String
		
		Try
			If Not IsNumeric(text.Text) Then
				strArray(0) = My.Resources.str5129
				strArray(1) = " ("
				strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "#000")
				strArray(3) = " - "
				strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
				strArray(5) = ")"
				msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
				MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
				text.Focus()
				FieldInfoCheck = False
				Exit Function
			End If
			' The texts 1, 01 and 001 are accepted without the range test.
			If text.Text = "1" Or text.Text = "01" Or text.Text = "001" Then
				FieldInfoCheck = True
			ElseIf Val(text.Text) < MIN Or Val(text.Text) > MAX Then 
				strArray(0) = My.Resources.str5129
				strArray(1) = " ("
				strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "#000")
				strArray(3) = " - "
				strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
				strArray(5) = ")"
				msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
				MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
				text.Focus()
				FieldInfoCheck = False
			Else
				FieldInfoCheck = True
			End If
		Catch ex As Exception
			strArray(0) = My.Resources.str5129
			strArray(1) = " ("
			strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "#000")
			strArray(3) = " - "
			strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
			strArray(5) = ")"
			msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
			MsgBox(msg, MsgBoxStyle.Exclamation, appTitle)
			text.Focus()
			FieldInfoCheck = False
		End Try
	End Function
	
	''' <summary>
	''' The same range check for a ComboBox with Single bounds. There is no exception handler here,
	''' and 48 is the exclamation style.
	''' </summary>
	Function CheckDataCombo(ByRef combo As System.Windows.Forms.ComboBox, ByRef MIN As Single, ByRef MAX As Single) As Boolean
		Dim msg As String
		Dim strArray(5) As String
		
		If Val(combo.Text) < MIN Or Val(combo.Text) > MAX Then
            strArray(0) = My.Resources.str5108
			strArray(1) = " ("
			strArray(2) = Microsoft.VisualBasic.Compatibility.VB6.Format(MIN, "")
			strArray(3) = "-"
			strArray(4) = Microsoft.VisualBasic.Compatibility.VB6.Format(MAX, "")
			strArray(5) = ")"
			msg = strArray(0) & strArray(1) & strArray(2) & strArray(3) & strArray(4) & strArray(5)
			MsgBox(msg, 48, appTitle)
			combo.Focus()
			CheckDataCombo = False
			Exit Function
		Else
			CheckDataCombo = True
		End If
	End Function
	
	''' <summary>
	''' Empties the undo buffers and disables the Undo menu item, so fMainForm must already exist.
	''' Handles are checked against 0 so that an empty entry is not passed to GlobalFree.
	''' </summary>
	Sub UndoInfoClear()
		Dim i As Short
		If undoOperate = 3 Then
			For	i = 0 To nUndoObject - 1
				If undoObj(i).hDib > 0 Then
					GlobalFree(undoObj(i).hDib)
				End If
			Next i
		End If
		
		' ReDim without Preserve leaves one empty element in each array, so the arrays are never
		' Nothing after a clear.
		ReDim undoIndexNumber(0)
		ReDim undoObjectindex(0)
		ReDim undoObj(0)
		nUndoObject = 0
		undoOperate = 0
		fMainForm.mnuEditUndo.Enabled = False
	End Sub
	
	''' <summary>
	''' Loads editor settings from the profile file IniFileName. The cutter option and paper
	''' rotation are read only when printerType is 0; otherwise the cutter option is forced to 0 and
	''' the rotation is left as it is. The grid sizes are read with a default of 5 each.
	''' </summary>
	Sub GetApplInfo()
		Dim section, key As String
		
		If printerType = 0 Then
			section = "COMMON"
			key = "Cutter Option"
			'UPGRADE_WARNING: オブジェクト cutterOption の既定プロパティを解決できませんでした。 詳細については、ヘルプをクリックしてください。
			cutterOption = GetPrivateProfileInt(section, key, "0", IniFileName)
		Else
			cutterOption = 0
		End If
		
		If printerType = 0 Then
			section = "COMMON"
			key = "Paper Rotation"
			formheader.paperRotation = GetPrivateProfileInt(section, key, "0", IniFileName)
		End If
		
		section = "FORM"
		key = "Grid Size X"
		gridUnitX = GetPrivateProfileInt(section, key, "5", IniFileName)
		section = "FORM"
		key = "Grid Size Y"
		gridUnitY = GetPrivateProfileInt(section, key, "5", IniFileName)
	End Sub
	
	''' <summary>
	''' Writes the same keys back. The cutter option is written for every printer type, so after
	''' GetApplInfo with a non-zero printerType it is saved as 0. Paper rotation is written only for
	''' printerType 0.
	''' </summary>
	Sub WriteApplInfo()
		Dim ret As Integer
		Dim section, key As String
		Dim buf As String
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(cutterOption)
		section = "COMMON"
		key = "Cutter Option"
		ret = WritePrivateProfileString(section, key, buf, IniFileName)
		
		If printerType = 0 Then
			buf = Microsoft.VisualBasic.Compatibility.VB6.Format(formheader.paperRotation)
			section = "COMMON"
			key = "Paper Rotation"
			ret = WritePrivateProfileString(section, key, buf, IniFileName)
		End If
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(gridUnitX)
		section = "FORM"
		key = "Grid Size X"
		ret = WritePrivateProfileString(section, key, buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(gridUnitY)
		section = "FORM"
		key = "Grid Size Y"
		ret = WritePrivateProfileString(section, key, buf, IniFileName)
	End Sub
	
	Public Sub changeProgressBar()
	End Sub
	
	''' <summary>
	''' Counts the objects among the first formheader.nObject entries of objectindex whose type is
	''' BARCODEOBJECT; with no objects the result is 0.
	''' </summary>
	Function GetBarcodeObjectCount() As Short
		Dim i As Short
		Dim nBarcode As Short
		Dim tmpStr As String
		Dim indexNumber As Short
		
		tmpStr = Space(255)
		indexNumber = 0
		
		nBarcode = 0
		For i = 0 To formheader.nObject - 1
			If objectindex(i).objtype = BARCODEOBJECT Then
				nBarcode = nBarcode + 1
			End If
		Next i
		
		GetBarcodeObjectCount = nBarcode
	End Function
	
	''' <summary>
	''' Reads 17 paper definitions, entries 0 to 16, from sections PAPER01 to PAPER17; the "0#"
	''' format keeps two digits. Each missing key takes the default passed in its call.
	''' </summary>
	Function GetPaperInfo() As Short
		Dim ret As Integer
		Dim paper As Short
		Dim section, key As String
		Dim buf As String
		Dim retbuf As String
		
		For paper = 0 To 16
			section = Microsoft.VisualBasic.Compatibility.VB6.Format(paper + 1, "0#")
			buf = Space(64)
			retbuf = "PAPER" & section
			key = "name"
			' At most 50 characters are copied into the 64-character buffer. A missing name key
			' copies the default text NULL, so ret is 4 and the name becomes those four
			' characters. ret is 0 only for an empty value, which leaves the old name in place.
			ret = GetPrivateProfileString(retbuf, key, "NULL", buf, 50, modLabelDef.IniFileName)
			If ret Then
				' ToCharArray(0, ret) keeps exactly the characters read and drops the buffer's
				' padding spaces.
				labelSize(paper).name = buf.ToCharArray(0, ret)
			End If
			retbuf = "PAPER" & section
			key = "w"
			labelSize(paper).w = GetPrivateProfileInt(retbuf, key, 1020, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "h"
			labelSize(paper).h = GetPrivateProfileInt(retbuf, key, 1270, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "gap"
			labelSize(paper).gap = GetPrivateProfileInt(retbuf, key, 20, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "type"
			labelSize(paper).type = GetPrivateProfileInt(retbuf, key, 0, modLabelDef.IniFileName)
			
			retbuf = "PAPER" & section
			key = "Top"
			labelSize(paper).mTop = GetPrivateProfileInt(retbuf, key, 15, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "Bottom"
			labelSize(paper).mBottom = GetPrivateProfileInt(retbuf, key, 15, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "Left"
			labelSize(paper).mLeft = GetPrivateProfileInt(retbuf, key, 15, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "Right"
			labelSize(paper).mRight = GetPrivateProfileInt(retbuf, key, 15, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "LeftGap"
			labelSize(paper).mLeftGap = GetPrivateProfileInt(retbuf, key, 0, modLabelDef.IniFileName)
			retbuf = "PAPER" & section
			key = "RightGap"
			labelSize(paper).mRightGap = GetPrivateProfileInt(retbuf, key, 0, modLabelDef.IniFileName)
		Next paper
	End Function
	
	''' <summary>
	''' Writes entry np of labelSize to the section PAPER plus np + 1 in two digits. np 0 goes to
	''' PAPER01, matching what GetPaperInfo reads back.
	''' </summary>
	Function SetPaperInfo(ByRef np As Short) As Short
		Dim ret As Integer
		Dim paper As Short
		Dim section, key As String
		Dim buf As String
		Dim retbuf As String
		
		section = Microsoft.VisualBasic.Compatibility.VB6.Format(np + 1, "0#")
		
		buf = labelSize(np).name
		retbuf = "PAPER" & section
		key = "name"
		ret = WritePrivateProfileString(retbuf, key, buf, IniFileName)
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).w)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "w", buf, IniFileName)
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).h)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "h", buf, IniFileName)
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).gap)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "gap", buf, IniFileName)
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).type)
		retbuf = "PAPER" & section
		' Profile keys match regardless of case, so "Type" here is read back by the "type" key in
		' GetPaperInfo.
		ret = WritePrivateProfileString(retbuf, "Type", buf, IniFileName)
		
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mTop)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "Top", buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mBottom)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "Bottom", buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mLeft)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "Left", buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mRight)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "Right", buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mLeftGap)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "LeftGap", buf, IniFileName)
		buf = Microsoft.VisualBasic.Compatibility.VB6.Format(labelSize(np).mRightGap)
		retbuf = "PAPER" & section
		ret = WritePrivateProfileString(retbuf, "RightGap", buf, IniFileName)
	End Function
	
	''' <summary>
	''' Length in bytes under Shift_JIS, where single-byte characters such as ASCII letters count 1
	''' and full-width characters count 2: "Aあ" gives 3.
	''' </summary>
	Function LenB(ByVal strText As String) As Integer
		Dim sjisEnc As System.Text.Encoding
		
		sjisEnc = System.Text.Encoding.GetEncoding("Shift_JIS")
		
		LenB = sjisEnc.GetByteCount(strText)
	End Function
	
	''' <summary>
	''' Each named button's ToolTipText must hold a resource number, which is replaced by the string
	''' named "str" plus that number. There is no error handler, so a missing button key or a
	''' non-numeric tooltip raises an exception. The sub can therefore run only once per toolbar,
	''' since the replaced text is no longer a number.
	''' </summary>
	Public Sub SetToolbarButtons(ByVal tbToolBar As AxComctlLib.AxToolbar)
		tbToolBar.Buttons("New").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("New").ToolTipText)))
		tbToolBar.Buttons("Open").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Open").ToolTipText)))
		tbToolBar.Buttons("Save").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Save").ToolTipText)))
		tbToolBar.Buttons("Print").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Print").ToolTipText)))
		tbToolBar.Buttons("Copy").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Copy").ToolTipText)))
		tbToolBar.Buttons("Paste").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Paste").ToolTipText)))
		tbToolBar.Buttons("Select").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Select").ToolTipText)))
		tbToolBar.Buttons("Line1").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Line1").ToolTipText)))
		tbToolBar.Buttons("Line2").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Line2").ToolTipText)))
		tbToolBar.Buttons("Rect").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Rect").ToolTipText)))
		tbToolBar.Buttons("Circle").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Circle").ToolTipText)))
		tbToolBar.Buttons("Image").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Image").ToolTipText)))
		tbToolBar.Buttons("Barcode").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Barcode").ToolTipText)))
		tbToolBar.Buttons("Text").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Text").ToolTipText)))
		tbToolBar.Buttons("Front").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Front").ToolTipText)))
		tbToolBar.Buttons("Back").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Back").ToolTipText)))
		tbToolBar.Buttons("Lock").ToolTipText = My.Resources.ResourceManager.GetString("str" & CInt(CShort(tbToolBar.Buttons("Lock").ToolTipText)))
	End Sub

	''' <summary>
	''' Translates the top-level menu items and their direct drop-down items in the same way.
	''' Drop-down items whose text is empty or Nothing are skipped, and deeper sub-menus are left
	''' unchanged.
	''' </summary>
	Public Sub SetMenubarButtons(ByVal items As System.Windows.Forms.ToolStripItemCollection)
		Dim sub_item As System.Windows.Forms.ToolStripMenuItem
		For Each sub_item In items
			sub_item.Text = My.Resources.ResourceManager.GetString("str" & CInt(CShort(sub_item.Text)))
			Dim j As Integer
			For j = 0 To sub_item.DropDownItems.Count - 1
				If (sub_item.DropDownItems(j).Text <> Nothing) Then
					sub_item.DropDownItems(j).Text = My.Resources.ResourceManager.GetString("str" & CInt(CShort(sub_item.DropDownItems(j).Text)))
				End If
			Next
		Next
	End Sub

End Module
