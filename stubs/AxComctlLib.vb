' Stand-in for AxComctlLib (the ActiveX common controls wrappers, not available here): plain
' Windows Forms controls with the members the program calls. OcxState is accepted and ignored.
Imports System.Windows.Forms

Namespace AxComctlLib

    ' Status bar with three panels, Panels(1) to Panels(3) (1-based, as in the ActiveX control).
    ' Like the ActiveX control it keeps the height it is given, whatever its text.
    Public Class AxStatusBar
        Inherits StatusStrip
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Panels As New PanelCollection

        Public Sub New()
            For i As Integer = 1 To 3
                Dim panel As New ToolStripStatusLabel With {.Spring = (i = 1), .TextAlign = Drawing.ContentAlignment.MiddleLeft}
                Panels.Add(panel)
                Items.Add(panel)
            Next
            SizingGrip = False
            AutoSize = False
        End Sub

        Public Property OcxState As AxHost.State

        Public Class PanelCollection
            Inherits List(Of ToolStripStatusLabel)
            Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As ToolStripStatusLabel
                Get
                    Return MyBase.Item(index - 1)
                End Get
            End Property
        End Class

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxImageList
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New()
            Visible = False
        End Sub

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ' The progress bar of the wait window: it runs on its own while the window is shown.
    Public Class AxProgressBar
        Inherits ProgressBar
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New()
            Style = ProgressBarStyle.Marquee
        End Sub

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ToolbarButton
        Public Property Key As String
        Public Property ToolTipText As String
    End Class

    ' Toolbar whose buttons are found by key.
    Public Class AxToolbar
        Inherits ToolStrip

        Public ReadOnly Buttons As New Dictionary(Of String, ToolbarButton)

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub

        Public Property OcxState As AxHost.State
    End Class

    Public Class IToolbarEvents_ButtonClickEvent
        Public button As ToolbarButton

        Public Sub New(ByVal button As ToolbarButton)
            Me.button = button
        End Sub
    End Class
End Namespace
