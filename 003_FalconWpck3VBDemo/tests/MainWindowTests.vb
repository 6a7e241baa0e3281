Imports System.Reflection

Public Class MainWindowTests

    Private Shared Function ButtonOf(ByVal key As String) As ToolBarButton
        ' Buttons are looked up by key, such as "GrpGo" or "MemStop".
        Return fMainForm.tbToolBar.Buttons(key)
    End Function

    ''' <summary>Clicks a toolbar button as the toolbar itself reports a click.</summary>
    Private Shared Sub ClickButton(ByVal key As String)
        ' Calls the toolbar's protected OnButtonClick through reflection, which raises ButtonClick
        ' the same way a mouse click on that button would.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fMainForm.tbToolBar, New Object() {New ToolBarButtonClickEventArgs(ButtonOf(key))})
    End Sub

    <Fact>
    Public Sub OpensWithCaptionsStatusAndOnlyOpenEnabled()
        ' LogOf shows the main form if it is hidden, and DoEvents lets its load finish before the
        ' captions are read.
        UiScript.LogOf(Sub() Application.DoEvents())
        Assert.Equal("FalconDemoVB.NET", fMainForm.Text)
        Assert.Equal(New String() {"&File", "&Open", "&About...", "&Network management"},
                     New String() {fMainForm.mnuFile.Text, fMainForm.mnuGroupDataOpen.Text, fMainForm.mnuHelpAbout.Text, fMainForm.mnuNetworkManagement.Text})
        Assert.Equal("Ready", fMainForm.sbStatusBar.Panels(1).Text)
        Assert.Equal(14, fMainForm.tbToolBar.Buttons.Count)
        Assert.Equal("Open group data", ButtonOf("GrpGo").ToolTipText)
        ' For each Open item, every sibling in the same menu except separators must be disabled.
        ' The item's text is the message when an assertion fails.
        For Each item As MenuItem In New MenuItem() {fMainForm.mnuGroupDataOpen, fMainForm.mnuMemoryAccessOpen, fMainForm.mnuPropertyAccessOpen}
            Assert.True(item.Enabled)
            For Each other As MenuItem In item.Parent.MenuItems
                If other IsNot item AndAlso other.Text <> "-" Then Assert.False(other.Enabled, other.Text)
            Next
        Next
        For Each key As String In New String() {"GrpGo", "MemGo", "PropGo"}
            Assert.True(ButtonOf(key).Enabled)
            ' Each Stop key is derived from its Go key, so "GrpGo" pairs with "GrpStop".
            Assert.False(ButtonOf(key.Replace("Go", "Stop")).Enabled)
        Next
    End Sub

    <Fact>
    Public Sub ViewItemsToggleToolbarAndStatusBarAndResizeMovesTheLog()
        UiScript.LogOf(Sub() Application.DoEvents())
        ' Each handler is called once to hide its bar, and the calls below show it again, so the
        ' form ends as it started.
        fMainForm.mnuViewToolbar_Click(fMainForm.mnuViewToolbar, EventArgs.Empty)
        fMainForm.mnuViewStatusBar_Click(fMainForm.mnuViewStatusBar, EventArgs.Empty)
        Assert.False(fMainForm.tbToolBar.Visible Or fMainForm.mnuViewToolbar.Checked Or fMainForm.sbStatusBar.Visible Or fMainForm.mnuViewStatusBar.Checked)
        fMainForm.mnuViewToolbar_Click(fMainForm.mnuViewToolbar, EventArgs.Empty)
        fMainForm.mnuViewStatusBar_Click(fMainForm.mnuViewStatusBar, EventArgs.Empty)
        Assert.True(fMainForm.tbToolBar.Visible And fMainForm.mnuViewToolbar.Checked And fMainForm.sbStatusBar.Visible And fMainForm.mnuViewStatusBar.Checked)
        Dim height As Integer = fMainForm.OutText.Height
        ' Enlarging the form must widen the log to the full client width and make it taller.
        fMainForm.Size = New Size(fMainForm.Width + 100, fMainForm.Height + 100)
        Assert.Equal(fMainForm.ClientRectangle.Width, fMainForm.OutText.Width)
        Assert.True(fMainForm.OutText.Height > height)
    End Sub

    <Fact>
    Public Sub FileOpenAndSaveAsShowTheirDialogsAndCancelDoesNothing()
        Dim script As New UiScript()
        ' Mono shows the file dialog as a form titled "Open". Closing it cancels, so FileName
        ' stays empty.
        script.OnDialog("Open", Sub(d) d.Close())
        UiScript.LogOf(Sub() script.Run(Sub() fMainForm.mnuFileOpen_Click(fMainForm.mnuFileOpen, EventArgs.Empty)))
        Assert.Equal("", fMainForm.dlgCommonDialog.FileName)
        script = New UiScript().OnDialog("Save As", Sub(d) d.Close())
        script.Run(Sub() fMainForm.mnuFileSaveAs_Click(fMainForm.mnuFileSaveAs, EventArgs.Empty))
        Assert.Equal("", fMainForm.dlgCommonDialog.FileName)
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTitleAndVersionAndOkClosesIt()
        Dim shown As String = Nothing
        Dim script As New UiScript()
        script.On(Of frmAbout)(Sub(f)
                                   shown = f.lblTitle.Text & " " & f.lblVersion.Text
                                   f.BtOK.PerformClick()
                               End Sub)
        ' LogOf makes sure the main form is shown and usable around the modal About box.
        UiScript.LogOf(Sub() script.Run(Sub() fMainForm.mnuHelpAbout_Click(fMainForm.mnuHelpAbout, EventArgs.Empty)))
        Assert.Equal("FalconWpck3VBDemo Version 1.0.0.0", shown)
        Assert.False(frmAbout.DefInstance.Visible)
    End Sub

    <Fact>
    Public Sub ToolbarButtonsRunTheirMenuHandlers()
        ' GrpGo runs the group-data open handler, whose question is answered No.
        Dim log As String = UiScript.LogOf(Sub() Call New UiScript().Answer(DialogResult.No).Run(Sub() ClickButton("GrpGo")))
        Assert.Contains("Group data initialized", log)
        ' After opening, the Stop button and the Write item are enabled.
        Assert.True(ButtonOf("GrpStop").Enabled And fMainForm.mnuGroupDataWrite.Enabled)
        log = UiScript.LogOf(Sub() ClickButton("GrpStop"))
        Assert.Contains("Group data closed", log)
        Assert.True(ButtonOf("GrpGo").Enabled)
        Dim about As Boolean = False
        ' The About button must show frmAbout, and pressing OK closes it.
        Call New UiScript().On(Of frmAbout)(Sub(f)
                                           about = True
                                           f.BtOK.PerformClick()
                                       End Sub).Run(Sub() ClickButton("About"))
        Assert.True(about)
    End Sub

    <Fact>
    Public Sub ExitClosesAndTheNextStartRestoresPositionAndSize()
        ' Fresh frmMain instances are used, so the shared main form stays open for the other
        ' tests.
        Dim first As New frmMain()
        first.Show()
        first.Bounds = New Rectangle(120, 90, 640, 480)
        ' Exit disposes the form, and the next instance comes up at the bounds set before the
        ' exit.
        first.mnuFileExit_Click(first.mnuFileExit, EventArgs.Empty)
        Assert.True(first.IsDisposed)
        Dim second As New frmMain()
        second.Show()
        Assert.Equal(New Rectangle(120, 90, 640, 480), second.Bounds)
        ' The second instance is closed so it does not stay among the open forms.
        second.Close()
    End Sub
End Class
