' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 upgrade support library, not
' available here): the control arrays and Support functions that the program calls.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ' A control array: members are registered by SetIndex, and their events reach the form's
    ' handler with the member itself as sender.
    Public MustInherit Class BaseControlArray(Of T As Class)
        Inherits Component
        Implements ISupportInitialize

        Protected ReadOnly items As New SortedDictionary(Of Short, T)

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return items(index)
            End Get
        End Property

        Public Function GetIndex(ByVal ctl As Object) As Short
            For Each kv In items
                If kv.Value Is ctl Then Return kv.Key
            Next
            Return -1
        End Function

        Public Sub SetIndex(ByVal ctl As T, ByVal index As Short)
            items(index) = ctl
            HookEvents(ctl)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Protected MustOverride Sub HookEvents(ByVal ctl As T)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)
        Public Event CheckedChanged As EventHandler
        Public Event Click As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctl As RadioButton)
            AddHandler ctl.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(s, e)
            AddHandler ctl.Click, Sub(s, e) RaiseEvent Click(s, e)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)
        Public Event Click As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctl As Button)
            AddHandler ctl.Click, Sub(s, e) RaiseEvent Click(s, e)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits BaseControlArray(Of PictureBox)
        Public Event Click As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctl As PictureBox)
            AddHandler ctl.Click, Sub(s, e) RaiseEvent Click(s, e)
        End Sub

        ' Load(index) creates a new member like member 0, on the same parent, hidden (as VB6 does).
        Public Sub Load(ByVal index As Short)
            Dim first As PictureBox = items(0)
            Dim ctl As New PictureBox With {.Size = first.Size, .Location = first.Location, .BorderStyle = first.BorderStyle, .Visible = False}
            If first.Parent IsNot Nothing Then first.Parent.Controls.Add(ctl)
            SetIndex(ctl, index)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray(Of GroupBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctl As GroupBox)
        End Sub
    End Class

    Public Class ToolStripMenuItemArray
        Inherits BaseControlArray(Of ToolStripMenuItem)
        Public Event Click As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal item As ToolStripMenuItem)
            AddHandler item.Click, Sub(s, e) RaiseEvent Click(s, e)
        End Sub
    End Class

    Public Enum ShiftConstants
        ShiftMask = 1
        CtrlMask = 2
        AltMask = 4
    End Enum

    ' A VB6 fixed-length string: it starts as null characters; a value is cut or padded with
    ' spaces to its length.
    Public Class FixedLengthString
        Private ReadOnly length As Integer
        Private text As String

        Public Sub New(ByVal length As Integer)
            Me.length = length
            text = New String(ChrW(0), length)
        End Sub

        Public Property Value() As String
            Get
                Return text
            End Get
            Set(ByVal v As String)
                If v Is Nothing Then v = ""
                text = If(v.Length >= length, v.Substring(0, length), v.PadRight(length))
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

    Public Module Support
        ' 15 twips a pixel: 96 dots per inch.
        Public Function TwipsPerPixelX() As Single
            ' Fixed at 96 dots per inch here, whatever the display, whereas the library reads the
            ' screen's resolution: at 120 dpi it would give 12 twips a pixel, not 15.
            Return 1440.0F / 96.0F
        End Function

        ''' <summary>
        ''' Fixed like TwipsPerPixelX, so every twip and pixel conversion below divides or
        ''' multiplies by 15: 1440 twips are always 96 pixels here.
        ''' </summary>
        Public Function TwipsPerPixelY() As Single
            Return 1440.0F / 96.0F
        End Function

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixelY()
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixelY()
        End Function

        ' A pixel position in a control of designed pixel width, in its user scale.
        Public Function FromPixelsUserX(ByVal x As Double, ByVal scaleLeft As Double, ByVal scaleWidth As Double, ByVal originalWidth As Double) As Double
            Return scaleLeft + x * scaleWidth / originalWidth
        End Function

        Public Function FromPixelsUserY(ByVal y As Double, ByVal scaleTop As Double, ByVal scaleHeight As Double, ByVal originalHeight As Double) As Double
            Return scaleTop + y * scaleHeight / originalHeight
        End Function

        ' VB6 Format: a numeric string is formatted as the number it holds; other strings stay as
        ' they are.
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            If TypeOf expression Is String Then
                If Not Information.IsNumeric(expression) Then Return expression
                expression = Conversion.Val(expression)
            End If
            Return Strings.Format(expression, style)
        End Function

        ' 0 shows the form modeless, 1 modal, both owned by ownerForm.
        Public Sub ShowForm(ByVal form As Form, Optional ByVal modal As Integer = 0, Optional ByVal ownerForm As Form = Nothing)
            If modal = 1 Then
                form.ShowDialog(ownerForm)
            Else
                form.Show(ownerForm)
            End If
        End Sub
    End Module
End Namespace
