' Dialog for editing one image object's properties: field info, centering and the direction it is
' turned in quarter steps. Load and OK both work on the Obj entry picked through
' ObjectIndex(ModForm.CurrentIndex).ObjNo. Load fills the controls from that entry. OK checks the
' field info, clears undo info, writes back centering, rotates the DIB when the direction changed,
' and sets bChange. A hidden preview button saves the image data under a derived .img name.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmImageProperty
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub checkUpdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles checkUpdate.CheckStateChanged
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim bmh As BITMAPINFOHEADER
		Dim namedata As New VB6.FixedLengthString(128)
		Dim result As Integer
		Dim i As Short
		Dim wid As Integer
		Dim heit As Integer
		Dim turndegree As Integer
		Dim hnewdib As Integer
		
		' When the field info is refused, the handler returns before anything changes, so the
		' dialog stays open.
		If ModForm.FieldInfoGet(optionFieldType, textFieldName) = False Then Exit Sub
		'inits
		ModForm.UndoInfoClear()
		'-----------
		i = ObjectIndex(ModForm.CurrentIndex).ObjNo
		
		'centering
		If Obj(i).imageCentering <> checkCentering.CheckState Then
			' The centering value is copied to tempObj as well as to the object itself.
			Obj(i).imageCentering = checkCentering.CheckState
			tempObj.imageCentering = Obj(i).imageCentering
		End If
		
		'direction
		If Obj(i).imageDirection <> comboImageDir.SelectedIndex Then
			' Combo indexes are quarter turns, matching the 0/90/180/270 items added on load. A
			' negative difference wraps to the equivalent positive turn. For example, going from 3
			' to 1 gives -2, then 2.
			turndegree = comboImageDir.SelectedIndex - Obj(i).imageDirection
			Select Case turndegree
				Case -1
					turndegree = 3
				Case -2
					turndegree = 2
				Case -3
					turndegree = 1
				Case 1, 2, 3
					'in prog
				Case Else
					turndegree = 0
			End Select
			If turndegree Then
				hnewdib = ModForm.DIBRotation((Obj(i).hDib), turndegree)
			End If
			' The old DIB is freed only when a rotated one was made. The stored bitmap size is
			' then refreshed from the new header.
			If hnewdib <> 0 And (Obj(i).hDib <> 0) Then
				GlobalFree((Obj(i).hDib))
				Obj(i).hDib = hnewdib
				result = GetDIBInfo(hnewdib, bmh)
				Obj(i).bmw = bmh.biWidth
				Obj(i).bmh = bmh.biHeight
				'check the area
				wid = Obj(i).r.Right - Obj(i).r.Left
				heit = Obj(i).r.Bottom - Obj(i).r.Top
				' If the bitmap and its rectangle now differ in orientation, width and height
				' swap, keeping Left and Top. Example: a 200x100 rectangle holding a 100x300
				' bitmap becomes 100x200.
				If (Obj(i).bmw > Obj(i).bmh And wid < (heit)) Or (Obj(i).bmw < Obj(i).bmh And wid > (heit)) Then
					Obj(i).r.Right = Obj(i).r.Left + heit
					Obj(i).r.Bottom = Obj(i).r.Top + wid
				End If
				Obj(i).imageDirection = comboImageDir.SelectedIndex
			End If
			Obj(i).imageDirection = comboImageDir.SelectedIndex
			bChange = True
		End If
		'----
		Close()
	End Sub
	
	'preview
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim Printer1 As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
		Dim g As System.Drawing.Graphics
		Dim glong As IntPtr
		Dim ghdc As IntPtr
		
		Dim fname As String
		Dim i As Short
		Dim loc As Integer
		Dim t As Date
		Dim res As System.Windows.Forms.DialogResult
		Dim oldcursor As System.Windows.Forms.Cursor
		
		g = Picture1.CreateGraphics()
		glong = Picture1.Handle
		ghdc = g.GetHdc()
		g.ReleaseHdc(ghdc) : g.Dispose()
		i = ObjectIndex(ModForm.CurrentIndex).ObjNo
		
		
		fname = Obj(i).s
		' The search is case-insensitive and finds the first match. A position above 4 means at
		' least four characters come before the extension. For example, "C:\a.bmp" gives 5 and
		' becomes "C:\a.img". Without either extension nothing is saved.
		loc = InStr(1, fname, ".bmp", CompareMethod.Text)
		If loc > 4 Then
			fname = Strings.Left(fname, loc - 1)
		Else 
			loc = InStr(1, fname, ".jpg", CompareMethod.Text)
			If loc > 4 Then
				fname = Strings.Left(fname, loc - 1)
			Else 
				Exit Sub
			End If
		End If
		fname = fname & ".img"
		
		With dlgCommonDialogOpen
			.ShowReadOnly = False
			.Filter = My.Resources.str5303 + "|" + My.Resources.str5305
			.FilterIndex = 2
			.FileName = fname
			On Error GoTo 0
		End With 'dlgCommonDialogOpen
		res = dlgCommonDialogOpen.ShowDialog
		Select Case res
			Case System.Windows.Forms.DialogResult.Cancel
				Exit Sub
		End Select
		fname = dlgCommonDialogOpen.FileName
		' A clock time, so that the wait ends past midnight too.
		t = Now.AddSeconds(1)
		' Keeps pumping window messages for about one second after the dialog closes, before the
		' save starts.
		Do 
			System.Windows.Forms.Application.DoEvents()
			If Now > t Then Exit Do
			System.Threading.Thread.Sleep(10)
		Loop 
		
		oldcursor = Me.Cursor
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' The wait cursor is shown only while SaveImageData3 writes the file for object i.
		SaveImageData3(fname, i)
		Me.Cursor = oldcursor
	End Sub
	
	Private Sub commandFileDialog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles commandFileDialog.Click
		Dim res As System.Windows.Forms.DialogResult
		With dlgCommonDialogOpen
			' The dialog opens on the current file name. The text box changes only when a file is
			' chosen, not on Cancel.
			.FileName = textFileName.Text
			.ShowReadOnly = False
			.Filter = My.Resources.str5303 + "|" + My.Resources.str5304
			.FilterIndex = 2
		End With 'dlgCommonDialogOpen
		res = dlgCommonDialogOpen.ShowDialog
		Select Case res
			Case System.Windows.Forms.DialogResult.Cancel
				Exit Sub
		End Select
		textFileName.Text = dlgCommonDialogOpen.FileName
		Exit Sub
	End Sub
	
	Private Sub frmImageProperty_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		textFileName.SelectionStart = 0
		' Selects the whole file name each time the form becomes active.
		textFileName.SelectionLength = LenB(textFileName.Text)
	End Sub

	Private Sub frmImageProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short
		LoadCtrlStrings(Me)
		
		comboImageDir.Items.Add("0 " & My.Resources.str2250) 'add items to the combobox
		comboImageDir.Items.Add("90 " & My.Resources.str2250)
		comboImageDir.Items.Add("180 " & My.Resources.str2250)
		comboImageDir.Items.Add("270 " & My.Resources.str2250)
		' The preview button is hidden, so its handler runs only if something shows it.
		Command1.Visible = False 'preview no visible
		'init
		i = ObjectIndex(ModForm.CurrentIndex).ObjNo
		FieldInfoSet(optionFieldType, textFieldName)
		textFileName.Text = Obj(i).s
		comboImageDir.SelectedIndex = Obj(i).imageDirection
		' For field type 0, update and centering are reset on the object itself at load. This
		' holds even if the dialog is then cancelled.
		If ObjectIndex(ModForm.CurrentIndex).fieldType = 0 Then
			Obj(i).imageUpdate = 0
			Obj(i).imageCentering = 0
		End If
		checkCentering.CheckState = Obj(i).imageCentering
		' Centers the form on the primary screen, converting pixels to twips and back.
		Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Width)) / 2)
		Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Height)) / 2)
	End Sub
	
	Private Sub optionFieldType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optionFieldType.CheckedChanged
		If eventSender.Checked Then
			Dim index As Short = optionFieldType.GetIndex(eventSender)
		End If
		
	End Sub
End Class
