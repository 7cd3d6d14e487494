' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6 (the VB6 Printer
' object, not available here): the members the program names. Printers lists the installed
' printers; the drawing calls do nothing.
Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    Public Enum PrinterObjectConstants
        vbPRORPortrait = 1
        vbPRORLandscape = 2
    End Enum

    Public Class Printer
        Public Property DeviceName As String = ""
        Public Property Orientation As Short
        Public Property CurrentX As Single
        Public Property CurrentY As Single
        Public Property TwipsPerPixelX As Single = 15
        Public Property TwipsPerPixelY As Single = 15
        ' The page's device context: none here, as nothing is drawn.
        Public ReadOnly Property hDC As Integer = 0

        Public Sub Print(ByVal ParamArray args() As Object)
        End Sub
        Public Sub NewPage()
        End Sub
        Public Sub EndDoc()
        End Sub
    End Class

    Public Module PrinterCollection
        Public ReadOnly Property Printers() As List(Of Printer)
            Get
                Dim list As New List(Of Printer)
                For Each name As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    list.Add(New Printer With {.DeviceName = name})
                Next
                Return list
            End Get
        End Property
    End Module
End Namespace
