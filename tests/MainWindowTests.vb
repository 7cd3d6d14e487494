' The main window: start-up, toolbar, layout of the page, closing, recent files, About.
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own settings file, named with a fresh GUID so that runs do not
    ''' share settings. Dispose deletes it.
    ''' </summary>
    Private ReadOnly ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "mainwindow-" & Guid.NewGuid().ToString("N") & ".ini")
    Private ReadOnly main As frmMain

    Public Sub New()
        ' The INI path is set before the window is created, so whatever frmMain reads or writes
        ' from then on goes to this test's file.
        modLabelDef.IniFileName = ini
        main = New frmMain
        fMainForm = main
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing the modified flag keeps Close from asking to save.
        ' ClosingAModifiedLayoutAsksAndCancelKeepsIt shows that a modified layout makes Close stop
        ' on a modal prompt.
        bFormModify = False
        ' If a test left the enlarged view on, View > All switches it back, so the shared display
        ' mode does not carry into the next test.
        If dispmode = EXPAND_DISP Then main.mnuViewAllDisp.PerformClick()
        ' RecentFilesNewestFirstAndKeptAfterRestart closes this window itself, so it is closed
        ' here only if still open.
        If Not main.IsDisposed Then main.Close()
        IO.File.Delete(ini)
    End Sub

    <Fact>
    Public Sub StartShowsCaptionsAndSelectMode()
        ' The captions come from resources, so File matches str1000 and New shows a loaded string
        ' rather than its bare id "1001".
        Assert.Equal(VbD5500fml.My.Resources.ResourceManager.GetString("str1000"), main.mnuFile.Text)
        Assert.NotEqual("1001", main.mnuFileNew.Text)
        Assert.Equal(main.Text, appTitle)
        Assert.Equal(MODE_SELECT, mode)
        ' A start-up index of -1 means nothing is selected.
        Assert.Equal(-1S, currentindex)
        Assert.True(nFont > 0)
    End Sub

    <Fact>
    Public Sub ToolbarButtonChoosesTheTool()
        main.MenuSetup(True)
        main.tsbObjectRect.PerformClick()
        Assert.Equal(MODE_RECT, mode)
        Assert.True(main.mnuObjectRect.Checked)
    End Sub

    <Fact>
    Public Sub HidingToolbarAndStatusBarGivesThePageTheirRoom()
        main.sbStatusBar.Panels(2).Text = "X: 12.7 Y: 63.6"
        ' With both bars shown, the horizontal scroll bar ends exactly where the status bar
        ' starts.
        Assert.Equal(main.sbStatusBar.Top, main.HScroll1.Bottom)
        main.mnuViewToolbar.PerformClick()
        ' Once the toolbar is hidden, the page moves up to sit right under the menu.
        Assert.Equal(main.MainMenu1.Height, main.Picture1.Top)
        main.mnuViewStatusBar.PerformClick()
        ' With both bars hidden, the scroll bar reaches the bottom of the client area and the page
        ' still ends where the scroll bar starts.
        Assert.Equal(main.ClientSize.Height, main.HScroll1.Bottom)
        Assert.Equal(main.Picture1.Bottom, main.HScroll1.Top)
        main.mnuViewToolbar.PerformClick()
        ' Showing the toolbar again pushes the page down by exactly the strip's height.
        Assert.Equal(main.MainMenu1.Height + main.tsMenuToolStrip.Height, main.Picture1.Top)
    End Sub

    ' With nothing selected in the enlarged view, the arrow and page keys scroll the view, not the
    ' page control, and the scroll bar goes on from where the keys left it.
    <Fact>
    Public Sub KeysScrollTheEnlargedViewAndTheScrollBarGoesOnFromThere()
        ' A new page from the preset, whatever page other tests left.
        formheader.paperWidth = 0
        ' A paper width of 0 makes File > New take the preset. The page setup dialog is closed
        ' with the str2050 button.
        MessageBoxAnswer.Answer(VbD5500fml.My.Resources.ResourceManager.GetString("str2050"), Sub() main.mnuFileNew.PerformClick(), "frmPageset2")
        ' A right click at the page's top left corner enlarges it there.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.Picture1, {New MouseEventArgs(MouseButtons.Right, 1, logOrgX, logOrgY, 0)})
        ' The page control's position is kept so the test can check that the keys move the view,
        ' not the control.
        Dim top As Integer = main.Picture1.Top
        ' The expected bar value is 72 for Down plus 360 for PageDown from where the bar started,
        ' so from 0 the bar ends at 432.
        Dim value As Integer = main.VScroll1.Value + 72 + 360
        For Each key As Keys In {Keys.Down, Keys.PageDown}
            ' OnPreviewKeyDown is protected, so it is reached by reflection, as the key handling
            ' would see it.
            GetType(Control).GetMethod("OnPreviewKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.Picture1, {New PreviewKeyDownEventArgs(key)})
        Next
        Assert.Equal(value, main.VScroll1.Value)
        ' The origin follows the bar: it is 8 minus the bar value, in twips, converted to pixels.
        ' At 432 the twips value is -424.
        Assert.Equal(TwipsToPixel(8 - value, DpiX), logOrgY)
        Assert.Equal(top, main.Picture1.Top)
        ' An EndScroll 72 further on is like dragging the bar on from where the keys left it.
        GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.VScroll1, {New ScrollEventArgs(ScrollEventType.EndScroll, value + 72)})
        ' One pixel either way allows for rounding in the twips-to-pixel conversion.
        Assert.InRange(logOrgY, TwipsToPixel(8 - value - 72, DpiY) - 1, TwipsToPixel(8 - value - 72, DpiY) + 1)
    End Sub

    ' A zoomed page that the window, made larger, holds whole is centred in it.
    <Fact>
    Public Sub ZoomedPageThatFitsAfterAResizeIsCentred()
        formheader.paperWidth = 0
        MessageBoxAnswer.Answer(VbD5500fml.My.Resources.ResourceManager.GetString("str2050"), Sub() main.mnuFileNew.PerformClick(), "frmPageset2")
        ' In a small window the zoomed page does not fit. orgx and orgy at 0 zoom in on the page's
        ' corner.
        main.ClientSize = New Drawing.Size(400, 300)
        orgx = 0 : orgy = 0
        main.mnuViewExpandDisp_Click(Nothing, EventArgs.Empty)
        main.ClientSize = New Drawing.Size(1200, 1000)
        ' The page's centre, the origin plus half its size in pixels, must lie within 2 pixels of
        ' the control's centre. The same holds vertically below.
        Assert.InRange(logOrgX + MMToPixel(formheader.paperWidth, DpiX) / 2, main.Picture1.ClientSize.Width / 2 - 2, main.Picture1.ClientSize.Width / 2 + 2)
        Assert.InRange(logOrgY + MMToPixel(formheader.paperHeight, DpiY) / 2, main.Picture1.ClientSize.Height / 2 - 2, main.Picture1.ClientSize.Height / 2 + 2)
    End Sub

    ' The progress window shows its bar whole.
    <Fact>
    Public Sub ProgressWindowShowsItsBar()
        Dim progress As New frmProgressBar
        progress.Show()
        ' A bottom between 1 and the client height means the bar lies wholly inside the window.
        Assert.InRange(progress.ProgressBar1.Bottom, 1, progress.ClientSize.Height)
        progress.Close()
    End Sub

    ' Without the help file beside the program, Help > Contents and Index say so; with it, the
    ' help path is set for them.
    <Fact>
    Public Sub HelpNeedsTheHelpFile()
        Dim ok As String = VbD5500fml.My.Resources.ResourceManager.GetString("str2050")
        ' Answer returns the text of the message box it closed, here the missing-help message
        ' str5107.
        Assert.Equal(VbD5500fml.My.Resources.str5107, MessageBoxAnswer.Answer(ok, Sub() main.mnuHelpItem.PerformClick()))
        Assert.Equal(VbD5500fml.My.Resources.str5107, MessageBoxAnswer.Answer(ok, Sub() main.mnuHelpTopic.PerformClick()))
        ' An empty file is enough for this check; it is put in formDirectory and removed in
        ' Finally.
        Dim help As String = formDirectory & "\D5500fml.chm"
        IO.File.WriteAllText(help, "")
        Try
            ' A new window is created because the help path is checked when a window starts, as
            ' the assertion on it shows.
            Dim withHelp As New frmMain
            withHelp.Show()
            Assert.Equal(help, withHelp.HelpProvider1.HelpNamespace)
            withHelp.Close()
        Finally
            IO.File.Delete(help)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAModifiedLayoutAsksAndCancelKeepsIt()
        bFormModify = True
        Dim asked As String = MessageBoxAnswer.Answer("Cancel", Sub() main.Close())
        Assert.Equal(VbD5500fml.My.Resources.str5102, asked)
        ' Cancel on the save prompt leaves the window open and not disposed.
        Assert.False(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub RecentFilesNewestFirstAndKeptAfterRestart()
        ' a.LIF is set twice. The second time it moves to the top rather than taking a second
        ' entry, so the third slot stays hidden.
        For Each name As String In {"/tmp/a.LIF", "/tmp/b.LIF", "/tmp/a.LIF"}
            CurrentFormFile = name
            main.mnuFileMRUSet()
        Next
        Assert.Equal("/tmp/a.LIF", main.mnuFileMRU(0).Text)
        Assert.Equal("/tmp/b.LIF", main.mnuFileMRU(1).Text)
        Assert.False(main.mnuFileMRU(2).Available)
        ' A recent file picked over a modified layout whose save prompt is cancelled is not kept
        ' for the next Open.
        bFormModify = True
        MessageBoxAnswer.Answer("Cancel", Sub() main.mnuFileMRU(1).PerformClick())
        ' An MRUFlag of -1 shows the picked entry was dropped once its save prompt was cancelled.
        Assert.Equal(-1S, MRUFlag)
        bFormModify = False
        main.Close()
        ' A fresh window reads the list back from this test's INI, so the order survives the
        ' close.
        Dim restarted As New frmMain
        restarted.Show()
        Assert.Equal("/tmp/a.LIF", restarted.mnuFileMRU(0).Text)
        Assert.Equal("/tmp/b.LIF", restarted.mnuFileMRU(1).Text)
        ' The separator is shown once the list has entries.
        Assert.True(restarted.mnuFileBar6.Available)
        restarted.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionEachTime()
        ' The About dialog is opened three times to show it gives the same caption on every
        ' opening, not only the first.
        For i As Integer = 1 To 3
            Dim caption As String = MessageBoxAnswer.Answer(VbD5500fml.My.Resources.ResourceManager.GetString("str2050"), Sub() main.mnuHelpAbout.PerformClick(), "frmAbout")
            Assert.Equal(VbD5500fml.My.Resources.ResourceManager.GetString("str1041"), caption)
        Next
    End Sub
End Class
