' The text properties dialog (frmTextProperty) on text fields drawn through frmMain.
Imports System.Reflection

Public Class TextPropertyTests
    Implements IDisposable

    Private ReadOnly ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "text-" & Guid.NewGuid().ToString("N") & ".ini")
    Private ReadOnly main As frmMain

    ' An empty layout in a started main window; its Load lists the fonts again from 0.
    Public Sub New()
        modLabelDef.IniFileName = ini
        nFont = 0
        main = New frmMain
        fMainForm = main
        main.Show()
        main.mnuFileClose_Click(Nothing, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        bFormModify = False
        main.Close()
        IO.File.Delete(ini)
    End Sub

    ' Draws a text field as the text tool does (TextAdd) and opens its dialog; returns obj's index.
    Private Function NewTextField(ByRef f As frmTextProperty) As Short
        Dim r As RECT
        r.Left = 1000 : r.Top = 1000 : r.Right = 4000 : r.Bottom = 2000
        GetType(frmMain).GetMethod("TextAdd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, New Object() {r, ""})
        bChange = False
        f = New frmTextProperty
        f.Show()
        Return objectindex(currentindex).objno
    End Function

    ' Runs action, choosing swatch index in the frmColor it opens and pressing OK there.
    Private Shared Sub PickColor(ByVal index As Short, ByVal action As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each c As frmColor In Application.OpenForms.OfType(Of frmColor)().ToList()
                    timer.Stop()
                    GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c.Picture1(index), New Object() {EventArgs.Empty})
                    c.cmd(0).PerformClick()
                Next
            End Sub
        timer.Start()
        action()
        timer.Stop()
    End Sub

    <Fact>
    Public Sub OkKeepsTextFontSizeColourAndDirection()
        Dim f As frmTextProperty = Nothing
        Dim n As Short = NewTextField(f)
        f.textData.Text = "AB" & vbCrLf & "C"
        f.optionFont(1).Checked = True
        f.comboFontName2.Text = fontFaceName(1)
        f.comboFontSize2.Text = "12"
        f.checkBold.Checked = True
        f.comboDirection.SelectedIndex = 1
        PickColor(3, Sub() f.cmdTextColor.PerformClick())
        f.cmdOk.PerformClick()

        Assert.True(f.IsDisposed)
        Assert.True(bChange)
        Assert.Equal("AB" & vbCrLf & "C" & Chr(0), obj(n).s)
        Assert.Equal(1, obj(n).windowsFont)
        Assert.Equal(fontFaceName(1) & Chr(0), obj(n).windowsFontFaceName)
        Assert.Equal(240, obj(n).windowsFontHeight)
        Assert.Equal(1, obj(n).fontType)
        Assert.Equal(1, obj(n).fontOrientation)
        Assert.Equal(colorTable(3), obj(n).windowsFontColor)
        Assert.NotEqual(0, obj(n).hfont)
    End Sub

    <Fact>
    Public Sub CancelAndUntouchedOkChangeNothing()
        Dim f As frmTextProperty = Nothing
        Dim n As Short = NewTextField(f)
        Dim before As OBJECTDATA = obj(n)
        f.textData.Text = "X"
        f.comboDirection.SelectedIndex = 2
        f.checkBackColor.Checked = True
        f.cmdCancel.PerformClick()
        Assert.False(bChange)
        Assert.Equal(before.s, obj(n).s)
        Assert.Equal(before.fontOrientation, obj(n).fontOrientation)
        Assert.Equal(before.usedBackColor, obj(n).usedBackColor)

        f = New frmTextProperty
        f.Show()
        f.cmdOk.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.False(bChange)
        Assert.Equal(before.hfont, obj(n).hfont)
    End Sub

    ' Font cards 1 to 5 (device fonts 8 to 12) take their name and display face from the INI; a
    ' card that is not set is "NULL".
    <Fact>
    Public Sub FontCardsAreReadFromTheIni()
        IO.File.WriteAllText(ini, "[FONT CARD 1]" & vbLf & "NAME=Card A" & vbLf & "DISPLAY FONT=Sans" & vbLf)
        FontCardInfoSet()
        Assert.Equal({"Card A", "Sans", "NULL"}, {New String(fCard(0).font), New String(fCard(0).displayfont), New String(fCard(1).font)})
    End Sub

    ' The name of a variable field must be a number, fit in 20 bytes and be unused; a refused
    ' name leaves the dialog open and the object unchanged.
    <Fact>
    Public Sub FieldNameEmptyTooLongOrTakenIsRefused()
        Dim f As frmTextProperty = Nothing
        NewTextField(f)
        f.optionFieldType(1).Checked = True
        f.textFieldName.Text = "5"
        f.cmdOk.PerformClick()
        Dim n As Short = NewTextField(f)
        Dim type As Byte = objectindex(currentindex).fieldType

        f.optionFieldType(1).Checked = True
        f.textFieldName.Text = ""
        Assert.StartsWith(VbD5500fml.My.Resources.str5129, MessageBoxAnswer.Answer("OK", Sub() f.cmdOk.PerformClick()))
        f.textFieldName.Text = "5"
        Assert.Equal(VbD5500fml.My.Resources.str5110, MessageBoxAnswer.Answer("OK", Sub() f.cmdOk.PerformClick()))
        ' 11 two-byte characters are 22 bytes.
        f.optionFieldType(0).Checked = True
        f.textFieldName.Text = New String("é"c, 11)
        Assert.Equal(VbD5500fml.My.Resources.str5109, MessageBoxAnswer.Answer("OK", Sub() f.cmdOk.PerformClick()))
        Assert.False(f.IsDisposed)
        Assert.Equal(type, objectindex(currentindex).fieldType)
        Assert.Equal("", obj(n).fieldName)

        f.optionFieldType(1).Checked = True
        f.textFieldName.Text = "6"
        f.cmdOk.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal(1, objectindex(currentindex).fieldType)
        Assert.StartsWith("006" & Chr(0), obj(n).fieldName)
    End Sub
End Class
