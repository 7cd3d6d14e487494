Option Strict Off
Option Explicit On
Friend Class frmTextProperty
	Inherits System.Windows.Forms.Form
End Class
