' Builds a color-picker form: a grid of fixed swatches, one extra swatch that previews the current
' pick, and two command buttons. The load handler chooses an 8- or 128-swatch palette from
' ColorFlg, creates the swatch controls, colors them, and then sizes and places every control in
' twips. Clicking a swatch copies its color into the preview and records its index in colorIndex.
' The first button writes the preview's color to colorset and sets bOk to True; the second sets
' bOk to False. Both close the form, and neither colorset, bOk, colorIndex nor ColorFlg is
' declared in this class.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmColor
	Inherits System.Windows.Forms.Form
	Const SIZE_Renamed As Short = 120
	''' <summary>
	''' Number of palette swatches, 8 or 128. It is also the index of the preview swatch, because
	''' the load loop creates one element beyond the palette.
	''' </summary>
	Dim colormax As Integer
	
	''' <summary>
	''' The buttons share one handler and are told apart by their control-array index: 0 accepts and
	''' 1 cancels.
	''' </summary>
	Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd.Click
        Dim Index As Short = cmd.GetIndex(eventSender)
        Select Case Index
            Case 0
                ' The result is read from the preview swatch rather than from colorIndex. It is
                ' converted to an OLE color integer, the same packed form that RGB() produces when
                ' the palette is built.
                colorset = System.Drawing.ColorTranslator.ToOle(Picture1(colormax).BackColor)
                bOk = True
                Me.Close()
            Case 1
                ' On cancel, colorset keeps the 0 that the load handler wrote, so a caller reading
                ' it after a cancel sees 0.
                bOk = False
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Builds the whole form at run time. It creates the swatch controls, colors them, and places
    ''' each swatch, the preview and both buttons in twips. It then sizes the form around them and
    ''' centers it on the primary screen.
    ''' </summary>
    Private Sub frmColor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim X As Short
        Dim swatchTop, swatchLeft As Integer

        LoadCtrlStrings(Me)
        ' ColorFlg 0 gives the 8-color palette. Any other value lays out 128 swatches, but indexes
        ' 8 to 127 get colors only when ColorFlg is exactly 1.
        If ColorFlg = 0 Then
            colormax = 8
        Else
            colormax = 128
        End If
        ' Clears any earlier result before the user picks, so colorset holds a value only after
        ' the first button is pressed.
        colorset = 0
        ' Index 0 is used without being loaded here. Loading 1 through colormax gives indexes 0 to
        ' colormax: the palette is 0 to colormax-1, and index colormax is the preview.
        For X = 1 To colormax
            Picture1.Load(X)
        Next X
        ' RGB packs the three channels into an OLE color integer, and FromOle turns that into a
        ' System.Drawing.Color. The first eight entries are shared by both palette sizes.
        Picture1.Item(0).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)) '黒
        Picture1.Item(1).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 230, 0))
        Picture1.Item(2).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 85)) 'ｽﾋﾟｰﾙﾋﾟﾝｸ
        Picture1.Item(3).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 100, 255)) 'ｽｶｲ
        Picture1.Item(4).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 10, 0)) '濃い 赤
        Picture1.Item(5).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(40, 15, 110)) '濃い 紫
        Picture1.Item(6).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(10, 110, 40)) '濃い 緑

        Picture1.Item(7).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255)) '白
        ' Extra colors used only in 128-swatch mode. Each index maps to exactly one RGB triple,
        ' and swatch positions follow the index order.
        If ColorFlg = 1 Then
            Picture1.Item(8).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 160, 255))
            Picture1.Item(9).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(245, 40, 170))
            Picture1.Item(10).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(40, 10, 120))
            Picture1.Item(11).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(10, 5, 110))
            Picture1.Item(12).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 5, 80))
            Picture1.Item(13).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 235, 20))
            Picture1.Item(14).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(35, 135, 25))
            Picture1.Item(15).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(10, 115, 50))
            Picture1.Item(16).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(35, 30, 35))
            Picture1.Item(17).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 45, 45))
            Picture1.Item(18).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 10, 10))
            Picture1.Item(19).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 20, 40))
            Picture1.Item(20).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(20, 25, 20))
            Picture1.Item(21).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 55, 0))
            Picture1.Item(22).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(25, 45, 25))
            Picture1.Item(23).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 20, 35))
            Picture1.Item(24).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 20))
            Picture1.Item(25).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 35, 170))
            Picture1.Item(26).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 140, 255))
            Picture1.Item(27).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(130, 200, 45))
            Picture1.Item(28).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(245, 130, 20))
            Picture1.Item(29).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(145, 10, 145))
            Picture1.Item(30).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(235, 60, 5))
            Picture1.Item(31).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(15, 140, 20))
            Picture1.Item(32).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(215, 125, 210))
            Picture1.Item(33).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(210, 110, 200))
            Picture1.Item(34).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(215, 60, 180))
            Picture1.Item(35).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(195, 25, 155))
            Picture1.Item(36).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(155, 50, 155))
            Picture1.Item(37).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(175, 25, 145))
            Picture1.Item(38).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(160, 25, 135))
            Picture1.Item(39).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(115, 5, 115))
            Picture1.Item(40).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(90, 15, 130))
            Picture1.Item(41).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 155, 135))
            Picture1.Item(42).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 130, 130))
            Picture1.Item(43).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 95, 140))
            Picture1.Item(44).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 45, 105))
            Picture1.Item(45).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(245, 110, 110))
            Picture1.Item(46).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(240, 50, 50))
            Picture1.Item(47).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 20, 75))
            Picture1.Item(48).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(230, 25, 50))
            Picture1.Item(49).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(235, 35, 35))
            Picture1.Item(50).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(125, 150, 200))
            Picture1.Item(51).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(100, 140, 220))
            Picture1.Item(52).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(80, 135, 245))
            Picture1.Item(53).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 105, 255))
            Picture1.Item(54).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(100, 60, 200))
            Picture1.Item(55).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 50, 195))
            Picture1.Item(56).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 50, 185))
            Picture1.Item(57).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(25, 5, 160))
            Picture1.Item(58).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 5, 160))
            Picture1.Item(59).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(140, 215, 180))
            Picture1.Item(60).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(110, 225, 185))
            Picture1.Item(61).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(55, 185, 185))
            Picture1.Item(62).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(10, 155, 145))
            Picture1.Item(63).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(35, 185, 125))
            Picture1.Item(64).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(40, 170, 120))
            Picture1.Item(65).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(5, 120, 80))
            Picture1.Item(66).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 140, 90))
            Picture1.Item(67).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(25, 125, 80))
            Picture1.Item(68).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(195, 215, 150))
            Picture1.Item(69).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(175, 225, 115))
            Picture1.Item(70).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(195, 215, 85))
            Picture1.Item(71).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(190, 205, 65))
            Picture1.Item(72).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(150, 215, 65))
            Picture1.Item(73).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(140, 205, 60))
            Picture1.Item(74).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(140, 210, 50))
            Picture1.Item(75).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(120, 190, 40))
            Picture1.Item(76).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 165, 45))
            Picture1.Item(77).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 190, 125))
            Picture1.Item(78).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 195, 70))
            Picture1.Item(79).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 190, 45))
            Picture1.Item(80).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 175, 25))
            Picture1.Item(81).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 150, 55))
            Picture1.Item(82).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 155, 55))
            Picture1.Item(83).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 168, 55))
            Picture1.Item(84).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 130, 35))
            Picture1.Item(85).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 95, 35))
            Picture1.Item(86).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(200, 170, 200))
            Picture1.Item(87).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(175, 110, 175))
            Picture1.Item(88).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(148, 50, 148))
            Picture1.Item(89).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(30, 5, 110))
            Picture1.Item(90).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(195, 230, 210))
            Picture1.Item(91).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(155, 230, 185))
            Picture1.Item(92).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(105, 230, 155))
            Picture1.Item(93).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(10, 135, 60))
            Picture1.Item(94).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 200, 175))
            Picture1.Item(95).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 165, 125))
            Picture1.Item(96).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 115, 55))
            Picture1.Item(97).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(245, 40, 0))
            Picture1.Item(98).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(185, 30, 105))
            Picture1.Item(99).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(160, 25, 90))
            Picture1.Item(100).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(115, 50, 85))
            Picture1.Item(101).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(35, 115, 150))
            Picture1.Item(102).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(20, 75, 100))
            Picture1.Item(103).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(15, 60, 85))
            Picture1.Item(104).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(200, 180, 65))
            Picture1.Item(105).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(170, 120, 40))
            Picture1.Item(106).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(95, 80, 45))
            Picture1.Item(107).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(205, 250, 255))
            Picture1.Item(108).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(165, 225, 225))
            Picture1.Item(109).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 180, 255))
            Picture1.Item(110).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 135, 245))
            Picture1.Item(111).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 120, 245))
            Picture1.Item(112).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 185, 210))
            Picture1.Item(113).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 155, 190))
            Picture1.Item(114).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 90, 150))
            Picture1.Item(115).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 35, 115))
            Picture1.Item(116).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(240, 5, 120))
            Picture1.Item(117).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 245, 170))
            Picture1.Item(118).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(250, 255, 135))
            Picture1.Item(119).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 80))
            Picture1.Item(120).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 55))
            Picture1.Item(121).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 5))
            Picture1.Item(122).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(230, 230, 230))
            Picture1.Item(123).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(160, 155, 155))
            Picture1.Item(124).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(80, 80, 80))
            Picture1.Item(125).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(16, 16, 16))
            Picture1.Item(126).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(18, 15, 15))
            Picture1.Item(127).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(22, 25, 22))

        End If

        ' Running position of the next swatch in twips. The grid starts 240 twips in from the
        ' top-left of the form.
        swatchTop = 240
        swatchLeft = 240
        ' Only palette indexes are placed and made visible here. The preview at index colormax is
        ' made visible later, in Picture1_Click.
        For X = 0 To colormax - 1
            With Picture1.Item(X)
                .Height = VB6.TwipsToPixelsY(240)
                .Width = VB6.TwipsToPixelsX(360)
                .Top = VB6.TwipsToPixelsY(swatchTop)
                .Left = VB6.TwipsToPixelsX(swatchLeft)
                .Visible = True
            End With
            ' Swatches are 360 by 240 twips and touch with no gap, eight per row. Swatch X lands
            ' at left 240+360*(X Mod 8) and top 240+240*(X\8); for example, X=9 gives left 600 and
            ' top 480. After X=7 the row wraps: top becomes 480 and left resets to 240.
            If (X + 1) Mod 8 = 0 Then
                swatchTop = swatchTop + 240
                swatchLeft = 240
            Else
                swatchLeft = swatchLeft + 360
            End If
        Next X
        ' In 8-color mode everything sits under the single swatch row. The preview, then cmd(0),
        ' then cmd(1) run left to right with 240-twip gaps. Each control's position is read from
        ' the one before it, so this order of steps is required.
        If ColorFlg = 0 Then
            With Picture1.Item(colormax)
                .Height = cmd(0).Height
                .Width = cmd(0).Width
                ' The preview takes the button size and is placed 240 twips below the first row.
                ' Swatch 0 spans 240 to 480 twips, so the preview's top is 720.
                .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Picture1.Item(0).Top) + VB6.PixelsToTwipsY(Picture1.Item(0).Height) + 240)
                .Left = Picture1.Item(0).Left
            End With
            ' The buttons are aligned with the preview's top, so the preview must already be
            ' placed at this point.
            cmd(0).Top = Picture1.Item(colormax).Top
            cmd(0).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Picture1.Item(colormax).Left) + VB6.PixelsToTwipsX(Picture1.Item(colormax).Width) + 240)
            cmd(1).Top = cmd(0).Top
            cmd(1).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(cmd(0).Left) + VB6.PixelsToTwipsX(cmd(0).Width) + 240)
            ' The extra 720 twips below the buttons leaves room under the lowest control inside
            ' the form's outer height.
            Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(cmd(1).Top) + VB6.PixelsToTwipsY(cmd(1).Height) + 720)
            ' The form is made wide enough for whichever reaches further right, the swatch row or
            ' the button row, plus a 240-twip margin. The last of the eight swatches ends at
            ' 240+8*360 = 3120 twips.
            If VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Left) + VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Width) > VB6.PixelsToTwipsX(cmd(1).Left) + VB6.PixelsToTwipsX(cmd(1).Width) Then
            	Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Left) + VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Width) + 240)
            Else
            	Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(cmd(1).Left) + VB6.PixelsToTwipsX(cmd(1).Width) + 240)
            End If
        Else
            ' In 128-color mode the buttons sit in a column to the right of the grid. Subtracting
            ' both button heights and the 240 gap makes cmd(1)'s bottom line up with the last
            ' swatch's bottom. With 16 rows, swatch 127 spans 3840 to 4080 twips, and its right
            ' edge is 3120, so the buttons start at left 3360.
            cmd(0).Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Picture1.Item(colormax - 1).Top) + VB6.PixelsToTwipsY(Picture1.Item(colormax - 1).Height) - (VB6.PixelsToTwipsY(cmd(0).Height) + VB6.PixelsToTwipsY(cmd(1).Height) + 240))
            cmd(0).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Left) + VB6.PixelsToTwipsX(Picture1.Item(colormax - 1).Width) + 240)
            cmd(1).Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(cmd(0).Top) + VB6.PixelsToTwipsY(cmd(0).Height) + 240)
            cmd(1).Left = cmd(0).Left
            ' The preview is placed from cmd(0)'s final position, so it has to come after the
            ' buttons in this branch.
            With Picture1.Item(colormax)
                .Height = cmd(0).Height
                .Width = cmd(0).Width
                ' The preview's bottom edge ends 480 twips above cmd(0), twice the usual gap.
                .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(cmd(0).Top) - VB6.PixelsToTwipsY(.Height) - 240 * 2)
                .Left = cmd(0).Left
            End With
            ' The button column is the right-most and lowest content, so both form dimensions are
            ' measured from cmd(1).
            Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(cmd(1).Top) + VB6.PixelsToTwipsY(cmd(1).Height) + 720)
            Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(cmd(1).Left) + VB6.PixelsToTwipsX(cmd(1).Width) + 240)
        End If
        With Me
            ' Half the free space on each axis, computed in twips and converted back to pixels.
            ' Centering uses the primary screen's bounds only, whichever screen the form would
            ' otherwise open on.
            .Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
            .Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
        End With
    End Sub

    ''' <summary>
    ''' The preview is part of the same control array, so clicking it also runs this handler. In
    ''' that case it copies its own color and sets colorIndex to colormax.
    ''' </summary>
    Private Sub Picture1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture1.Click
        Dim Index As Short = Picture1.GetIndex(eventSender)

        ' Showing the preview here is the first point at which it becomes visible. The accept
        ' button then reads this color.
        With Picture1.Item(colormax)
            .BackColor = Picture1.Item(Index).BackColor
            .Visible = True
        End With
        ' Stores the clicked index rather than the color. In 8-color mode it ranges from 0 to 7
        ' for palette swatches.
        colorIndex = Index
    End Sub
End Class
