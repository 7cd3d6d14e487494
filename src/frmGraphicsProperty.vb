Option Strict Off
Option Explicit On
Friend Class frmGraphicsProperty
	Inherits System.Windows.Forms.Form
End Class
