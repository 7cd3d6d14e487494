' Dialog whose two-button control array either runs a test print or closes the dialog. The first
' button hides this form, shows a print message form while TestPrint runs, and then closes both
' forms.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmPrint
	Inherits System.Windows.Forms.Form
	
	Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd.Click
		Dim Index As Short = cmd.GetIndex(eventSender)
		
		Select Case Index
			Case 0
				Me.Hide()
				VB6.ShowForm(frmPrintMessage, 0, Me)
				frmProgressBar.Cursor = System.Windows.Forms.Cursors.WaitCursor
				' Lets the message form paint before TestPrint runs on this thread.
				System.Windows.Forms.Application.DoEvents()
				Call TestPrint(1, 0, 0, 1)
				frmPrintMessage.Close()
				Me.Close()
				
			Case 1
				Me.Close()
		End Select
	End Sub
	
	Private Sub frmPrint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call LoadCtrlStrings(Me)
		' Centres the form on the primary screen, halving the gap between screen and form size in
		' twips.
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
End Class
