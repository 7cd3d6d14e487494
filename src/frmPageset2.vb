Option Strict Off
Option Explicit On
Friend Class frmPageset2
	Inherits System.Windows.Forms.Form
End Class
