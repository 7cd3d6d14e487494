' Edits the shared formheader vertical and horizontal print adjustments, which are stored as ten
' times the value the user sees.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmPrintAdjust
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Closes without writing anything back to formheader.
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		' Both are checked before either is saved; a bad entry leaves the dialog open with nothing
		' changed.
		If Not CheckData(textVertAdjust, -100, 100) Then Exit Sub
		If Not CheckData(textHorzAdjust, -100, 100) Then Exit Sub
		' Stored in tenths: an entry of 2.5 becomes 25, while 1.25 gives 12.5, which CShort rounds
		' to even, making 12.
		formheader.vertAdjust = CShort(Val(textVertAdjust.Text) * 10)
		formheader.horzAdjust = CShort(Val(textHorzAdjust.Text) * 10)
		Me.Close()
	End Sub
	
	Private Sub frmPrintAdjust_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call LoadCtrlStrings(Me)
		' Reverses the times-ten scaling, so a stored -37 shows as -3.7.
		textVertAdjust.Text = VB6.Format(formheader.vertAdjust / 10, "##0.0")
		textHorzAdjust.Text = VB6.Format(formheader.horzAdjust / 10, "##0.0")
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
End Class
