<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso Not components Is Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents lblName As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents cmdOk As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblName = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.cmdOk = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.Text = "1041"
		Me.ClientSize = New System.Drawing.Size(296, 104)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.AcceptButton = Me.cmdOk
		Me.CancelButton = Me.cmdOk
		Me.Name = "frmAbout"
		Me.lblName.Location = New System.Drawing.Point(16, 16)
		Me.lblName.Size = New System.Drawing.Size(264, 17)
		Me.lblName.Name = "lblName"
		Me.lblVersion.Location = New System.Drawing.Point(16, 40)
		Me.lblVersion.Size = New System.Drawing.Size(264, 17)
		Me.lblVersion.Name = "lblVersion"
		Me.cmdOk.Text = "2050"
		Me.cmdOk.Location = New System.Drawing.Point(208, 68)
		Me.cmdOk.Size = New System.Drawing.Size(73, 25)
		Me.cmdOk.TabIndex = 0
		Me.cmdOk.Name = "cmdOk"
		Me.Controls.Add(lblName)
		Me.Controls.Add(lblVersion)
		Me.Controls.Add(cmdOk)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
