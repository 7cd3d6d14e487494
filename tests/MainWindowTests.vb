' The main window: start-up, toolbar, layout of the page, closing, recent files, About.
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "mainwindow-" & Guid.NewGuid().ToString("N") & ".ini")
    Private ReadOnly main As frmMain

    Public Sub New()
        modLabelDef.IniFileName = ini
        main = New frmMain
        fMainForm = main
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        bFormModify = False
        If Not main.IsDisposed Then main.Close()
        IO.File.Delete(ini)
    End Sub

    <Fact>
    Public Sub StartShowsCaptionsAndSelectMode()
        Assert.Equal(VbD5500fml.My.Resources.ResourceManager.GetString("str1000"), main.mnuFile.Text)
        Assert.NotEqual("1001", main.mnuFileNew.Text)
        Assert.Equal(main.Text, appTitle)
        Assert.Equal(MODE_SELECT, mode)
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
        main.mnuViewToolbar.PerformClick()
        Assert.Equal(main.MainMenu1.Height, main.Picture1.Top)
        main.mnuViewStatusBar.PerformClick()
        Assert.Equal(main.ClientSize.Height, main.HScroll1.Bottom)
        Assert.Equal(main.Picture1.Bottom, main.HScroll1.Top)
        main.mnuViewToolbar.PerformClick()
        Assert.Equal(main.MainMenu1.Height + main.tsMenuToolStrip.Height, main.Picture1.Top)
    End Sub

    <Fact>
    Public Sub ClosingAModifiedLayoutAsksAndCancelKeepsIt()
        bFormModify = True
        Dim asked As String = MessageBoxAnswer.Answer("Cancel", Sub() main.Close())
        Assert.Equal(VbD5500fml.My.Resources.str5102, asked)
        Assert.False(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub RecentFilesNewestFirstAndKeptAfterRestart()
        For Each name As String In {"/tmp/a.LIF", "/tmp/b.LIF", "/tmp/a.LIF"}
            CurrentFormFile = name
            main.mnuFileMRUSet()
        Next
        Assert.Equal("/tmp/a.LIF", main.mnuFileMRU(0).Text)
        Assert.Equal("/tmp/b.LIF", main.mnuFileMRU(1).Text)
        Assert.False(main.mnuFileMRU(2).Available)
        main.Close()
        Dim restarted As New frmMain
        restarted.Show()
        Assert.Equal("/tmp/a.LIF", restarted.mnuFileMRU(0).Text)
        Assert.Equal("/tmp/b.LIF", restarted.mnuFileMRU(1).Text)
        Assert.True(restarted.mnuFileBar6.Available)
        restarted.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersion()
        Dim caption As String = MessageBoxAnswer.Answer(VbD5500fml.My.Resources.ResourceManager.GetString("str2050"), Sub() main.mnuHelpAbout.PerformClick(), "frmAbout")
        Assert.Equal(VbD5500fml.My.Resources.ResourceManager.GetString("str1041"), caption)
    End Sub
End Class
