Option Strict Off
Option Explicit On
''' <summary>
''' Help > About: the program's name and version.
''' </summary>
Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadCtrlStrings(Me)
		lblName.Text = appTitle
		lblVersion.Text = My.Resources.str1042 & " " & My.Application.Info.Version.ToString()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Close()
	End Sub
	
	' A closed About box is let go, so that the next Help > About makes the default instance anew.
	Private Sub frmAbout_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dispose()
	End Sub
End Class
