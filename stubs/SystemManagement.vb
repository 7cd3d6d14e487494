' Stand-in for System.Management (WMI; Mono's throws NotImplementedException): answers
' "Select * from Win32_Printer" from the installed printers (CUPS), with Name, WorkOffline and
' PrinterState. A CUPS queue that refuses jobs is WorkOffline; a stopped one has PrinterState 1
' (paused).
Imports System.Runtime.InteropServices

Namespace System.Management

    Public Class ManagementObject
        Private ReadOnly properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            properties = values
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                ' A property name the object does not hold throws KeyNotFoundException from the
                ' dictionary here, where System.Management throws a ManagementException.
                Return properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            ' Any query that does not name Win32_Printer is refused here, while WMI answers
            ' queries on any class; the rest of the query is never read, so a WHERE clause filters
            ' nothing.
            If query.IndexOf("Win32_Printer", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New ManagementException("Not supported: " & query)
            End If
            For Each name As String In Drawing.Printing.PrinterSettings.InstalledPrinters
                Dim state As String = CupsOption(name, "printer-state")
                Dim accepting As String = CupsOption(name, "printer-is-accepting-jobs")
                result.Add(New ManagementObject(New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                    {"Name", name},
                    {"WorkOffline", accepting IsNot Nothing AndAlso accepting = "false"},
                    {"PrinterState", If(state = "5", 1, 0)}}))
            Next
            Return result
        End Function

        <StructLayout(LayoutKind.Sequential)>
        Private Structure CupsDest
            Public name As IntPtr
            Public instance As IntPtr
            Public isDefault As Integer
            Public numOptions As Integer
            Public options As IntPtr
        End Structure

        <DllImport("libcups.so.2")>
        Private Shared Function cupsGetDests(ByRef dests As IntPtr) As Integer
        End Function
        <DllImport("libcups.so.2")>
        Private Shared Function cupsGetOption(ByVal name As String, ByVal numOptions As Integer, ByVal options As IntPtr) As IntPtr
        End Function
        <DllImport("libcups.so.2")>
        Private Shared Sub cupsFreeDests(ByVal numDests As Integer, ByVal dests As IntPtr)
        End Sub

        ' One option of a CUPS destination, or Nothing.
        Private Shared Function CupsOption(ByVal printer As String, ByVal optionName As String) As String
            Dim dests As IntPtr
            Dim count As Integer = cupsGetDests(dests)
            Try
                Dim size As Integer = Marshal.SizeOf(GetType(CupsDest))
                For i As Integer = 0 To count - 1
                    Dim d As CupsDest = Marshal.PtrToStructure(Of CupsDest)(dests + i * size)
                    If Marshal.PtrToStringAnsi(d.name) = printer Then
                        Return Marshal.PtrToStringAnsi(cupsGetOption(optionName, d.numOptions, d.options))
                    End If
                Next
            Finally
                cupsFreeDests(count, dests)
            End Try
            Return Nothing
        End Function
    End Class

    Public Class ManagementException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
