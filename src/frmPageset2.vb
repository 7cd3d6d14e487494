Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Page setup for File > New and File > Page Setup. PageSetup reads bOk, bChange and the
''' formheader page fields once the dialog has closed.
''' </summary>
Friend Class frmPageset2
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		bOk = False
		Me.Close()
	End Sub
	
	''' <summary>
	''' The boxes are checked against the preset editor's ranges; formheader is written only when
	''' all nine are within them.
	''' </summary>
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim i As Short
		
		If Not CheckData2(textPaperWidth, 130, 1090) Then Exit Sub
		If Not CheckData2(textPaperHeight, 381, 5000) Then Exit Sub
		If Not CheckData2(textPaperGap, 20, 100) Then Exit Sub
		If Not CheckData2(Text1, 0, 50) Then Exit Sub
		If Not CheckData2(Text2, 0, 940) Then Exit Sub
		If Not CheckData2(Text3, 15, 955) Then Exit Sub
		If Not CheckData2(Text4, 15, 955) Then Exit Sub
		If Not CheckData2(Text5, 15, 9990) Then Exit Sub
		If Not CheckData2(Text6, 15, 9999) Then Exit Sub
		
		For i = 0 To 3
			If optionPaperType(i).Checked Then SetField(formheader.PaperType, i)
		Next i
		' Lengths are kept in tenths of a millimetre.
		SetField(formheader.paperWidth, Val(textPaperWidth.Text) * 10)
		SetField(formheader.paperHeight, Val(textPaperHeight.Text) * 10)
		SetField(formheader.paperGap, Val(textPaperGap.Text) * 10)
		' reserve(0) to reserve(3) hold the top, bottom, left and right margins.
		SetField(formheader.reserve(0), Val(Text5.Text) * 10)
		SetField(formheader.reserve(1), Val(Text6.Text) * 10)
		SetField(formheader.reserve(2), Val(Text3.Text) * 10)
		SetField(formheader.reserve(3), Val(Text4.Text) * 10)
		SetField(formheader.leftGap, Val(Text1.Text) * 10)
		SetField(formheader.rightGap, Val(Text2.Text) * 10)
		SetField(formheader.printOrientation, IIf(optionOrientation(1).Checked, 1, 0))
		PrintDataSet()
		' Save and Print refuse an empty name.
		SelectOfeOutPrinter = comboPrinter.Text
		
		bOk = True
		Me.Close()
	End Sub
	
	' A field that takes a new value marks the layout changed.
	Private Sub SetField(ByRef field As Short, ByVal value As Short)
		If field <> value Then
			field = value
			bChange = True
		End If
	End Sub
	
	''' <summary>
	''' frmPageset edits the chosen preset (formnumber) and stores it in the INI. It answers through
	''' the same bOk, which is cleared again because this dialog is still open.
	''' </summary>
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		' Its Default button goes back to the preset as it was when first edited in this session.
		If labelSizeDef(formnumber).name Is Nothing Then labelSizeDef(formnumber) = labelSize(formnumber)
		Dim frm As New frmPageset()
		frm.ShowDialog()
		If bOk Then PaperList()
		bOk = False
	End Sub
	
	Private Sub comboPaper_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPaper.SelectedIndexChanged
		' Clearing the list also raises this, with no preset chosen.
		If comboPaper.SelectedIndex < 0 Then Exit Sub
		formnumber = comboPaper.SelectedIndex
		With labelSize(formnumber)
			ShowPaper(.type, .w, .h, .gap, .mTop, .mBottom, .mLeft, .mRight, .mLeftGap, .mRightGap)
		End With
	End Sub
	
	' The presets by name; choosing the last one used fills the boxes from it.
	Private Sub PaperList()
		Dim i As Short
		comboPaper.Items.Clear()
		For i = 0 To 16
			comboPaper.Items.Add(New String(labelSize(i).name))
		Next i
		comboPaper.SelectedIndex = formnumber
	End Sub
	
	Private Sub ShowPaper(ByVal type As Byte, ByVal w As Short, ByVal h As Short, ByVal gap As Short, ByVal mTop As Short, ByVal mBottom As Short, ByVal mLeft As Short, ByVal mRight As Short, ByVal mLeftGap As Short, ByVal mRightGap As Short)
		optionPaperType(type).Checked = True
		textPaperWidth.Text = VB6.Format(w / 10, "##0.0")
		textPaperHeight.Text = VB6.Format(h / 10, "##0.0")
		textPaperGap.Text = VB6.Format(gap / 10, "##0.0")
		Text1.Text = VB6.Format(mLeftGap / 10, "##0.0")
		Text2.Text = VB6.Format(mRightGap / 10, "##0.0")
		Text3.Text = VB6.Format(mLeft / 10, "##0.0")
		Text4.Text = VB6.Format(mRight / 10, "##0.0")
		Text5.Text = VB6.Format(mTop / 10, "##0.0")
		Text6.Text = VB6.Format(mBottom / 10, "##0.0")
	End Sub
	
	Private Sub frmPageset2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadCtrlStrings(Me)
		
		PaperList()
		' A layout that already has a page shows its own values.
		If formheader.paperWidth <> 0 Then
			With formheader
				ShowPaper(.PaperType, .paperWidth, .paperHeight, .paperGap, .reserve(0), .reserve(1), .reserve(2), .reserve(3), .leftGap, .rightGap)
			End With
		End If
		optionOrientation(IIf(formheader.printOrientation = 1, 1, 0)).Checked = True
		
		' The output printer is one of the installed printers; the last choice is offered again.
		For Each printerName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
			comboPrinter.Items.Add(printerName)
		Next
		' Mono's IndexOf refuses Nothing, the name before the first choice.
		comboPrinter.SelectedIndex = comboPrinter.Items.IndexOf(SelectOfeOutPrinter & "")
		If comboPrinter.SelectedIndex < 0 And comboPrinter.Items.Count > 0 Then comboPrinter.SelectedIndex = 0
		
		bOk = False
		Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
	
	Private Sub optionPaperType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optionPaperType.CheckedChanged
		If eventSender.Checked Then
			Dim Index As Short = optionPaperType.GetIndex(eventSender)
			' The gap box's caption follows the paper type; type 2 has no gap.
			Label1.Text = My.Resources.ResourceManager.GetString("str" & 2010 + Index)
			textPaperGap.Enabled = Index <> 2
			Label1.Enabled = Index <> 2
		End If
	End Sub
End Class
