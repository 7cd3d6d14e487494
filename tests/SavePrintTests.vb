' Save, Save As and File > Print on a CUPS queue of the tests' own (a file device, so that what
' was printed can be read), and the refusals.
Imports System.Reflection

Public Class SavePrintTests
    Implements IDisposable

    Private Const Queue As String = "SavePrintTests"
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "saveprint-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly printedFile As String = dir & ".printed"
    Private ReadOnly main As frmMain

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        modLabelDef.IniFileName = IO.Path.Combine(dir, "test.ini")
        Lpadmin("-p " & Queue & " -E -v file://" & printedFile & " -m drv:///cupsfilters.drv/textonly.ppd")
        formheader = New FORMFILEHEADER
        formheader.Initialize()
        ' New shapes take plain defaults, whatever other tests left in tempObj.
        tempObj = New OBJECTDATA
        tempObj.Initialize()
        main = New frmMain
        fMainForm = main
        main.Show()
        MessageBoxAnswer.Answer(Ok, Sub() main.mnuFileNew.PerformClick(), "frmPageset2")
        SelectOfeOutPrinter = Queue
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        bFormModify = False
        main.Close()
        Lpadmin("-x " & Queue)
        IO.Directory.Delete(dir, True)
        IO.File.Delete(printedFile)
    End Sub

    Private Shared ReadOnly Property Ok As String
        Get
            Return VbD5500fml.My.Resources.ResourceManager.GetString("str2050")
        End Get
    End Property

    Private Shared Sub Lpadmin(ByVal args As String)
        Process.Start("lpadmin", args).WaitForExit()
    End Sub

    ' Draws with a toolbar tool by dragging on the page (pixels from its corner); fieldName makes
    ' the object a variable field, as its property dialog does.
    Private Sub Draw(ByVal tool As ToolStripButton, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, Optional ByVal fieldName As String = Nothing)
        tool.PerformClick()
        For Each e In {("OnMouseDown", x1, y1), ("OnMouseMove", x2, y2), ("OnMouseUp", x2, y2)}
            GetType(Control).GetMethod(e.Item1, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.Picture1, {New MouseEventArgs(MouseButtons.Left, 1, e.Item2 + logOrgX, e.Item3 + logOrgY, 0)})
        Next
        If fieldName IsNot Nothing Then
            objectindex(currentindex).fieldType = 1
            obj(objectindex(currentindex).objno).fieldName = fieldName
        End If
    End Sub

    Private Function Lines(ByVal text As String, ByVal word As String) As String()
        Return text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Trim().StartsWith(word)).Select(Function(l) l.Trim()).ToArray()
    End Function

    ' Fills in the Save As dialog when it shows, as a user types the name and presses Save.
    Private Sub TypeInSaveDialog(ByVal fileName As String)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main.dlgCommonDialogSave)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If Not CType(field("form"), Form).Visible Then Return
                               t.Stop()
                               CType(field("fileNameComboBox"), ComboBox).Text = fileName
                               CType(field("openSaveButton"), Button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    ' What the queue printed, once CUPS has no job of it left.
    Private Function Printed() As String
        For i As Integer = 1 To 100
            Dim p As New Process With {.StartInfo = New ProcessStartInfo("lpstat", "-o " & Queue) With {.UseShellExecute = False, .RedirectStandardOutput = True}}
            p.Start()
            Dim pending As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If pending = "" AndAlso IO.File.Exists(printedFile) Then Return IO.File.ReadAllText(printedFile)
            Threading.Thread.Sleep(200)
        Next
        Return ""
    End Function

    Private Function Files() As String()
        Return IO.Directory.GetFiles(dir).Select(Function(f) IO.Path.GetFileName(f)).Where(Function(f) f <> "test.ini").OrderBy(Function(f) f).ToArray()
    End Function

    ' Save writes the layout, the .IDF with the variable field and the .ofe overlay with the fixed
    ' objects only; the layout opens again.
    <Fact>
    Public Sub SaveWritesLayoutFieldsAndOverlay()
        Draw(main.tsbObjectRect, 20, 20, 80, 60)
        Draw(main.tsbObjectRect, 100, 20, 160, 60, "7")
        CurrentFormFile = IO.Path.Combine(dir, "label.LIF")
        main.mnuFileSave.PerformClick()

        Dim idf As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(dir, "label.IDF"))
        Assert.Equal(1S, BitConverter.ToInt16(idf, 10))
        Assert.Equal(7S, BitConverter.ToInt16(idf, 12 + Len(fi)))
        Assert.Equal(30S, BitConverter.ToInt16(idf, 14 + Len(fi)))
        Assert.Single(Lines(IO.File.ReadAllText(IO.Path.Combine(dir, "label.ofe")), "RoundRect"))
        Dim r As RECT = obj(0).r
        CommandFileName = CurrentFormFile
        main.mnuFileOpen.PerformClick()
        Assert.Equal(2, formheader.nObject)
        Assert.Equal(r, obj(0).r)
    End Sub

    ' Open refuses a file shorter than a layout's header with its message, and a layout opens
    ' right after it.
    <Fact>
    Public Sub OpenRefusesAShortFile()
        Draw(main.tsbObjectRect, 20, 20, 80, 60)
        CurrentFormFile = IO.Path.Combine(dir, "label.LIF")
        main.mnuFileSave.PerformClick()
        CommandFileName = IO.Path.Combine(dir, "x.LIF")
        IO.File.WriteAllText(CommandFileName, "not a layout, just some text")
        Assert.Equal(VbD5500fml.My.Resources.str5103, MessageBoxAnswer.Answer(Ok, Sub() main.mnuFileOpen.PerformClick()))
        CommandFileName = IO.Path.Combine(dir, "label.LIF")
        main.mnuFileOpen.PerformClick()
        Assert.Equal(1, formheader.nObject)
    End Sub

    ' Save As writes the three files under the new name, lists it in the recent files, and it
    ' opens again from there.
    <Fact>
    Public Sub SaveAsWritesUnderTheNewName()
        Draw(main.tsbObjectCircle, 20, 20, 80, 60)
        TypeInSaveDialog(IO.Path.Combine(dir, "copy.LIF"))
        main.mnuFileSaveAs.PerformClick()
        Assert.Equal({"copy.IDF", "copy.LIF", "copy.ofe"}, Files())
        Assert.Single(Lines(IO.File.ReadAllText(IO.Path.Combine(dir, "copy.ofe")), "Ellipse"))
        main.mnuFileMRU(0).PerformClick()
        Assert.Equal(1, formheader.nObject)
        Assert.Equal(70, objectindex(0).objtype)
    End Sub

    ' File > Print sends every object, the variable fields too, to the output printer.
    <Fact>
    Public Sub PrintSendsTheLayoutToThePrinter()
        Draw(main.tsbObjectRect, 20, 20, 80, 60)
        Draw(main.tsbObjectRect, 100, 20, 160, 60, "7")
        MessageBoxAnswer.Answer(Ok, Sub() main.mnuFilePrint.PerformClick(), "frmPrint")
        Dim printedRects As String() = Lines(Printed(), "RoundRect")
        Assert.Equal(2, printedRects.Length)
        ' At print resolution: 14400 page units an inch are 6000 device units.
        Dim r As RECT = obj(objectindex(0).objno).r
        Dim corners As String() = printedRects(0).Split(" "c)
        Assert.Equal(Math.Round((r.Right - r.Left) * 6000 / 14400), CInt(corners(3)) - CInt(corners(1)), 1)
    End Sub

    ' Save refuses a layout with no object, and one with no output printer, with their messages.
    <Fact>
    Public Sub SaveNeedsAnObjectAndAnOutputPrinter()
        CurrentFormFile = IO.Path.Combine(dir, "label.LIF")
        Assert.Equal(VbD5500fml.My.Resources.str5119, MessageBoxAnswer.Answer(Ok, Sub() main.mnuFileSaveAs.PerformClick()))
        Draw(main.tsbObjectRect, 20, 20, 80, 60)
        SelectOfeOutPrinter = Nothing
        Assert.Equal(VbD5500fml.My.Resources.str5128, MessageBoxAnswer.Answer(Ok, Sub() main.tsbFileSave.PerformClick()))
        Assert.Empty(Files())
    End Sub

    ' An output printer that is offline (rejecting jobs) or removed is refused by Save, and
    ' File > Print to a removed one gets the driver's refusal.
    <Fact>
    Public Sub SaveAndPrintRefuseAnOfflineOrRemovedPrinter()
        Draw(main.tsbObjectRect, 20, 20, 80, 60)
        CurrentFormFile = IO.Path.Combine(dir, "label.LIF")
        Process.Start("cupsreject", Queue).WaitForExit()
        Assert.Equal(VbD5500fml.My.Resources.str5128, MessageBoxAnswer.Answer(Ok, Sub() main.mnuFileSave.PerformClick()))
        Lpadmin("-x " & Queue)
        Assert.Equal(VbD5500fml.My.Resources.str5128, MessageBoxAnswer.Answer(Ok, Sub() main.mnuFileSave.PerformClick()))
        Assert.Empty(Files())
        Assert.Equal(VbD5500fml.My.Resources.str5128, MessageBoxAnswer.Answer(Ok, Sub() MessageBoxAnswer.Answer(Ok, Sub() main.mnuFilePrint.PerformClick(), "frmPrint")))
    End Sub
End Class
