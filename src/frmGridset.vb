' Lets the user pick horizontal and vertical grid spacing from five fixed steps (1, 5, 10, 30,
' 50). Loading translates captions, checks the options matching gridUnitX and gridUnitY, clears
' bOk and centres the form. OK writes both choices back and sets bOk True, while Cancel leaves
' them unchanged.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Friend Class frmGridset
	Inherits System.Windows.Forms.Form
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		bOk = False
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		' Any state other than the first four options checked, including none checked, falls
		' through to 50.
		If optionGridWidth(0).Checked Then
			gridUnitX = 1
		ElseIf optionGridWidth(1).Checked Then 
			gridUnitX = 5
		ElseIf optionGridWidth(2).Checked Then 
			gridUnitX = 10
		ElseIf optionGridWidth(3).Checked Then 
			gridUnitX = 30
		Else
			gridUnitX = 50
		End If
		
		If optionGridHeight(0).Checked Then
			gridUnitY = 1
		ElseIf optionGridHeight(1).Checked Then 
			gridUnitY = 5
		ElseIf optionGridHeight(2).Checked Then 
			gridUnitY = 10
		ElseIf optionGridHeight(3).Checked Then 
			gridUnitY = 30
		Else
			gridUnitY = 50
		End If
		
		bOk = True
		Me.Close()
	End Sub
	
	Private Sub frmGridset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim ctlThis As System.Windows.Forms.Control
		Dim ctlType As String
		
		
		' load the captions
		Me.Text = My.Resources.ResourceManager.GetString("str" & CShort(Me.Text))
		
		' Button and GroupBox captions must hold a numeric resource id, so a caption of "12"
		' becomes resource "str12"; empty captions are skipped.
		For	Each ctlThis In Me.Controls
			ctlType = TypeName(ctlThis)
			If ctlType = "Button" Or ctlType = "GroupBox" Then
				If ctlThis.Text <> "" Then
                    ctlThis.Text = My.Resources.ResourceManager.GetString("str" & CShort(ctlThis.Text))
                End If
			End If
		Next ctlThis
		
		' setup the option button for grid width
		Select Case gridUnitX
			' A value outside the five steps leaves every width option unchecked, so pressing OK
			' would then store 50.
			Case 1
				optionGridWidth(0).Checked = True
			Case 5
				optionGridWidth(1).Checked = True
			Case 10
				optionGridWidth(2).Checked = True
			Case 30
				optionGridWidth(3).Checked = True
			Case 50
				optionGridWidth(4).Checked = True
		End Select
		'setup the option button for grid height
		Select Case gridUnitY
			Case 1
				optionGridHeight(0).Checked = True
			Case 5
				optionGridHeight(1).Checked = True
			Case 10
				optionGridHeight(2).Checked = True
			Case 30
				optionGridHeight(3).Checked = True
			Case 50
				optionGridHeight(4).Checked = True
		End Select
		
		bOk = False
		
        ' Centres on the primary screen, for example (1024 - 300) / 2 = 362, with the twips round
        ' trip only converting units.
        Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
        Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)

    End Sub
End Class
