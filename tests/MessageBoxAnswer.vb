' Test helper: while action runs, presses a button (by its text) on the next modal dialog the
' program shows - a message box (Mono's MessageBoxForm) or one of its own forms - so that a test
' can run through a path that asks the user. Returns the message box's text (Mono keeps it in
' msgbox_text) or the form's caption.
Public Module MessageBoxAnswer
    Public Function Answer(ByVal buttonText As String, ByVal action As Action, Optional ByVal formName As String = "MessageBoxForm") As String
        Dim shown As String = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.GetType().Name = formName Then
                        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        shown = If(field Is Nothing, f.Text, field.GetValue(f))
                        For Each b As Button In f.Controls.OfType(Of Button)()
                            If b.Text.Replace("&", "") = buttonText Then timer.Stop() : b.PerformClick() : Return
                        Next
                    End If
                Next
            End Sub
        timer.Start()
        action()
        timer.Stop()
        Return shown
    End Function
End Module
