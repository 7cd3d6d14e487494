Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmProgressBar
	Inherits System.Windows.Forms.Form
	Private Sub frmProgressBar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Label1.Text = My.Resources.str30029
		' Turning AutoSize on then off sizes the label to the caption once, so the Height used
		' below fits the text.
		Label1.AutoSize = True
		Label1.AutoSize = False
		Label1.Top = VB6.TwipsToPixelsY(240)
		Label1.Left = VB6.TwipsToPixelsX(240)
		
		ProgressBar1.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Label1.Top) + VB6.PixelsToTwipsY(Label1.Height) + 240)
		ProgressBar1.Left = VB6.TwipsToPixelsX(240)
		' Height must be set before the centering below, which reads it. The bar is followed by
		' 720 twips for the margin and the title bar.
		Me.Height = ProgressBar1.Top + ProgressBar1.Height + VB6.TwipsToPixelsY(720)
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
	
End Class
