' Picks one of two printer types via option buttons, storing 1 or 2 in the shared printerType when
' OK is pressed; Cancel leaves it unchanged.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Printing
Imports System
Friend Class frmPrinterType
	Inherits System.Windows.Forms.Form
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		If Option1(0).Checked = True Then
			printerType = 1
			' Type 1 also turns a PaperType of 6 into 5; other values stay.
			If formheader.PaperType = 6 Then
				formheader.PaperType = 5
			End If
		Else
			printerType = 2
		End If
		Me.Close()
	End Sub
	
	Private Sub frmPrinterType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadCtrlStrings(Me)
		' printerType must be 1 or 2 here: 1 selects Option1(0), 2 selects Option1(1).
		Option1(printerType - 1).Checked = True
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
End Class
