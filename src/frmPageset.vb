' Edits the paper and label settings of the entry selected by formnumber. Load copies
' labelSize(formnumber) into the text boxes, showing each stored value divided by 10. OK checks
' every box against its bounds, writes the values back multiplied by 10, calls SetPaperInfo and
' sets bOk True. Cancel sets bOk False and stores nothing. Command1 refills the boxes from
' labelSizeDef so the user can confirm or discard the defaults.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmPageset
	Inherits System.Windows.Forms.Form
	
	Private Sub Check1_Click() 
		
	End Sub
	
	''' <summary>
	''' Unchecking disables the four layout boxes; their values are kept, and OK neither reads nor
	''' stores them.
	''' </summary>
	Private Sub checkLabelLayout_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles checkLabelLayout.CheckStateChanged
		If checkLabelLayout.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			textNumHorzSheet.Enabled = False
			textLabelWidth.Enabled = False
			textNumVertSheet.Enabled = False
			textLabelHeight.Enabled = False
		Else
			textNumHorzSheet.Enabled = True
			textLabelWidth.Enabled = True
			textNumVertSheet.Enabled = True
			textLabelHeight.Enabled = True
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		bOk = False
		Me.Close()
	End Sub
	
	''' <summary>
	''' Each box is checked against the bounds passed to CheckData2, in this order, and the first
	''' failure leaves the form open with nothing written.
	''' </summary>
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim ii As Short
		
		If Not CheckData2(textPaperWidth, 130, 1090) Then
			Exit Sub
		End If
		If Not CheckData2(textPaperHeight, 381, 5000) Then
			Exit Sub
		End If
		If Not CheckData2(textPaperGap, 20, 100) Then
			Exit Sub
		End If
		If Not CheckData2(Text1, 0, 50) Then
			Exit Sub
		End If
		If Not CheckData2(Text2, 0, 940) Then
			Exit Sub
		End If
		If Not CheckData2(Text3, 15, 955) Then
			Exit Sub
		End If
		If Not CheckData2(Text4, 15, 955) Then
			Exit Sub
		End If
		If Not CheckData2(Text5, 15, 9990) Then
			Exit Sub
		End If
		If Not CheckData2(Text6, 15, 9999) Then
			Exit Sub
		End If
		
		ii = formnumber
		labelSize(ii).name = PaperName.Text.ToCharArray
		' Values are stored in tenths of the displayed unit, so an entry of 50.5 becomes 505.
		labelSize(ii).w = Val(textPaperWidth.Text) * 10
		labelSize(ii).h = Val(textPaperHeight.Text) * 10
		labelSize(ii).gap = Val(textPaperGap.Text) * 10
		' If no option is checked, type keeps its previous value.
		If optionPaperType(0).Checked Then
			labelSize(ii).type = 0
		ElseIf optionPaperType(1).Checked Then 
			labelSize(ii).type = 1
		ElseIf optionPaperType(2).Checked Then 
			labelSize(ii).type = 2
		End If
		
		labelSize(ii).mLeftGap = Val(Text1.Text) * 10
		labelSize(ii).mRightGap = Val(Text2.Text) * 10
		labelSize(ii).mLeft = Val(Text3.Text) * 10
		labelSize(ii).mRight = Val(Text4.Text) * 10
		labelSize(ii).mTop = Val(Text5.Text) * 10
		labelSize(ii).mBottom = Val(Text6.Text) * 10

		' Runs only after all fields of labelSize(ii) are written, so SetPaperInfo sees the
		' complete new entry.
		modForm.SetPaperInfo(formnumber)

		bOk = True

		Me.Close()
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim ii As Short
		ii = modForm.formnumber
		' Restores only the boxes; labelSize is untouched until OK is pressed.
		optionPaperType(labelSizeDef(ii).type).Checked = True
		PaperName.Text = labelSizeDef(ii).name
		' The "##0.0" format shows one decimal place, so a stored 505 shows as 50.5.
		textPaperWidth.Text = VB6.Format(labelSizeDef(ii).w / 10, "##0.0")
		textPaperHeight.Text = VB6.Format(labelSizeDef(ii).h / 10, "##0.0")
		textPaperGap.Text = VB6.Format(labelSizeDef(ii).gap / 10, "##0.0")
		Text1.Text = VB6.Format(labelSizeDef(ii).mLeftGap / 10, "##0.0")
		Text2.Text = VB6.Format(labelSizeDef(ii).mRightGap / 10, "##0.0")
		Text3.Text = VB6.Format(labelSizeDef(ii).mLeft / 10, "##0.0")
		Text4.Text = VB6.Format(labelSizeDef(ii).mRight / 10, "##0.0")
		Text5.Text = VB6.Format(labelSizeDef(ii).mTop / 10, "##0.0")
		Text6.Text = VB6.Format(labelSizeDef(ii).mBottom / 10, "##0.0")
	End Sub
	
	Private Sub frmPageset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		LoadCtrlStrings(Me)
		
		' Clamps any PaperType above 4 to 0 before it is used to build a resource key.
		If formheader.PaperType > 4 Then
			formheader.PaperType = 0
		End If
		With labelSize(CByte(formnumber))
			optionPaperType(.type).Checked = True
			' The + is evaluated before &, so PaperType 2 gives the key "str2012". This uses the
			' header's PaperType, not the checked option.
			Label1.Text = My.Resources.ResourceManager.GetString("str" & 2010 + formheader.PaperType)
			PaperName.Text = .name
			textPaperWidth.Text = VB6.Format(.w / 10, "##0.0")
			textPaperHeight.Text = VB6.Format(.h / 10, "##0.0")
			textPaperGap.Text = VB6.Format(.gap / 10, "##0.0")
			Text1.Text = VB6.Format(.mLeftGap / 10, "##0.0")
			Text2.Text = VB6.Format(.mRightGap / 10, "##0.0")
			Text3.Text = VB6.Format(.mLeft / 10, "##0.0")
			Text4.Text = VB6.Format(.mRight / 10, "##0.0")
			Text5.Text = VB6.Format(.mTop / 10, "##0.0")
			Text6.Text = VB6.Format(.mBottom / 10, "##0.0")
		End With
		' Converts to twips and back, which centers the form on the primary screen.
		Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
	
	Private Sub optionPaperType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optionPaperType.CheckedChanged
		If eventSender.Checked Then
			Dim Index As Short = optionPaperType.GetIndex(eventSender)
			' Option index 2 gives the key "str2012", the same key that PaperType 2 gives at load.
			Label1.Text = My.Resources.ResourceManager.GetString("str" & 2010 + Index)
			
			' Paper type 2 does not use a gap, so the gap box and its caption are disabled. Their
			' values are still checked and saved by OK.
			If Index = 2 Then
				textPaperGap.Enabled = False
				Label1.Enabled = False
			Else
				textPaperGap.Enabled = True
				Label1.Enabled = True
			End If
		End If
	End Sub
End Class
