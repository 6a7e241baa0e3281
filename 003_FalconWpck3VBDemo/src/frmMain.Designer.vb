Partial Class frmMain
	Inherits System.Windows.Forms.Form
	Public WithEvents tbToolBar As AxComctlLib.AxToolbar
	Public WithEvents OutText As System.Windows.Forms.TextBox
	Public WithEvents sbStatusBar As AxComctlLib.AxStatusBar
	Public WithEvents dlgCommonDialog As AxMSComDlg.AxCommonDialog
	Public WithEvents imlIcons As AxComctlLib.AxImageList
	Public WithEvents mnuFileMRU As Microsoft.VisualBasic.Compatibility.VB6.MenuItemArray
	Public WithEvents mnuFileNew As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileClose As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileBar1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileSave As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileSaveAs As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileBar2 As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileProperties As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileBar3 As System.Windows.Forms.MenuItem
	Public WithEvents mnuFilePrint As System.Windows.Forms.MenuItem
	Public WithEvents _mnuFileMRU_0 As System.Windows.Forms.MenuItem
	Public WithEvents _mnuFileMRU_1 As System.Windows.Forms.MenuItem
	Public WithEvents _mnuFileMRU_2 As System.Windows.Forms.MenuItem
	Public WithEvents _mnuFileMRU_3 As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileBar6 As System.Windows.Forms.MenuItem
	Public WithEvents mnuFileExit As System.Windows.Forms.MenuItem
	Public WithEvents mnuFile As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditUndo As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditBar1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditCut As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditCopy As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditPaste As System.Windows.Forms.MenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewToolbar As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewStatusBar As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewBar2 As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewRefresh As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewOptions As System.Windows.Forms.MenuItem
	Public WithEvents mnuView As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataOpen As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataClose As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataBar1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataRead As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataReadSynchron As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupDataWrite As System.Windows.Forms.MenuItem
	Public WithEvents mnuGroupData As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccessOpen As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccessClose As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccessBar1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccessRead As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccessWrite As System.Windows.Forms.MenuItem
	Public WithEvents mnuMemoryAccess As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessOpen As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessClose As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessBar1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessRead As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessWrite As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccess As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementScanBus As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementIndividualAddressRead As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementIndividualAddressWrite As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementDomainAddressScan As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementDomainAddressRead As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagementDomainAddressWrite As System.Windows.Forms.MenuItem
	Public WithEvents mnuNetworkManagement As System.Windows.Forms.MenuItem
	Public WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuPropertyAccessInvokeFunctionProp As System.Windows.Forms.MenuItem
	Public WithEvents mnuPropertyAccessReadFunctionState As System.Windows.Forms.MenuItem

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbToolBar = New AxComctlLib.AxToolbar()
        Me.OutText = New System.Windows.Forms.TextBox()
        Me.sbStatusBar = New AxComctlLib.AxStatusBar()
        Me.dlgCommonDialog = New AxMSComDlg.AxCommonDialog()
        Me.imlIcons = New AxComctlLib.AxImageList()
        Me.mnuFileMRU = New Microsoft.VisualBasic.Compatibility.VB6.MenuItemArray(Me.components)
        Me._mnuFileMRU_0 = New System.Windows.Forms.MenuItem()
        Me._mnuFileMRU_1 = New System.Windows.Forms.MenuItem()
        Me._mnuFileMRU_2 = New System.Windows.Forms.MenuItem()
        Me._mnuFileMRU_3 = New System.Windows.Forms.MenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileNew = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileClose = New System.Windows.Forms.MenuItem()
        Me.mnuFileBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuFileSave = New System.Windows.Forms.MenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuFileBar2 = New System.Windows.Forms.MenuItem()
        Me.mnuFileProperties = New System.Windows.Forms.MenuItem()
        Me.mnuFileBar3 = New System.Windows.Forms.MenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.MenuItem()
        Me.mnuFileBar6 = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.mnuEdit = New System.Windows.Forms.MenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.MenuItem()
        Me.mnuEditBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuEditCut = New System.Windows.Forms.MenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.MenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuViewToolbar = New System.Windows.Forms.MenuItem()
        Me.mnuViewStatusBar = New System.Windows.Forms.MenuItem()
        Me.mnuViewBar2 = New System.Windows.Forms.MenuItem()
        Me.mnuViewRefresh = New System.Windows.Forms.MenuItem()
        Me.mnuViewOptions = New System.Windows.Forms.MenuItem()
        Me.mnuGroupData = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataOpen = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataClose = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataRead = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataReadSynchron = New System.Windows.Forms.MenuItem()
        Me.mnuGroupDataWrite = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccess = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccessOpen = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccessClose = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccessBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccessRead = New System.Windows.Forms.MenuItem()
        Me.mnuMemoryAccessWrite = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccess = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessOpen = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessClose = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessRead = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessWrite = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagement = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementScanBus = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementIndividualAddressRead = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementIndividualAddressWrite = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementDomainAddressScan = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementDomainAddressRead = New System.Windows.Forms.MenuItem()
        Me.mnuNetworkManagementDomainAddressWrite = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessInvokeFunctionProp = New System.Windows.Forms.MenuItem()
        Me.mnuPropertyAccessReadFunctionState = New System.Windows.Forms.MenuItem()
        CType(Me.tbToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dlgCommonDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imlIcons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuFileMRU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbToolBar
        '
        Me.tbToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.OcxState = CType(resources.GetObject("tbToolBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.tbToolBar.Size = New System.Drawing.Size(557, 28)
        Me.tbToolBar.TabIndex = 1
        '
        'OutText
        '
        Me.OutText.AcceptsReturn = True
        Me.OutText.AutoSize = False
        Me.OutText.BackColor = System.Drawing.SystemColors.Window
        Me.OutText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OutText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OutText.Location = New System.Drawing.Point(0, 32)
        Me.OutText.MaxLength = 0
        Me.OutText.Multiline = True
        Me.OutText.Name = "OutText"
        Me.OutText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OutText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.OutText.Size = New System.Drawing.Size(553, 401)
        Me.OutText.TabIndex = 2
        Me.OutText.Text = ""
        Me.OutText.WordWrap = False
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 467)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.OcxState = CType(resources.GetObject("sbStatusBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sbStatusBar.Size = New System.Drawing.Size(557, 18)
        Me.sbStatusBar.TabIndex = 0
        '
        'dlgCommonDialog
        '
        Me.dlgCommonDialog.Enabled = True
        Me.dlgCommonDialog.Location = New System.Drawing.Point(80, 434)
        Me.dlgCommonDialog.Name = "dlgCommonDialog"
        Me.dlgCommonDialog.OcxState = CType(resources.GetObject("dlgCommonDialog.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dlgCommonDialog.Size = New System.Drawing.Size(32, 32)
        Me.dlgCommonDialog.TabIndex = 3
        '
        'imlIcons
        '
        Me.imlIcons.Enabled = True
        Me.imlIcons.Location = New System.Drawing.Point(116, 434)
        Me.imlIcons.Name = "imlIcons"
        Me.imlIcons.OcxState = CType(resources.GetObject("imlIcons.OcxState"), System.Windows.Forms.AxHost.State)
        Me.imlIcons.Size = New System.Drawing.Size(38, 38)
        Me.imlIcons.TabIndex = 4
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_0, CType(0, Short))
        Me._mnuFileMRU_0.Index = 10
        Me._mnuFileMRU_0.Text = ""
        Me._mnuFileMRU_0.Visible = False
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_1, CType(1, Short))
        Me._mnuFileMRU_1.Index = 11
        Me._mnuFileMRU_1.Text = ""
        Me._mnuFileMRU_1.Visible = False
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_2, CType(2, Short))
        Me._mnuFileMRU_2.Index = 12
        Me._mnuFileMRU_2.Text = ""
        Me._mnuFileMRU_2.Visible = False
        Me.mnuFileMRU.SetIndex(Me._mnuFileMRU_3, CType(3, Short))
        Me._mnuFileMRU_3.Index = 13
        Me._mnuFileMRU_3.Text = ""
        Me._mnuFileMRU_3.Visible = False
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuGroupData, Me.mnuMemoryAccess, Me.mnuPropertyAccess, Me.mnuNetworkManagement, Me.mnuHelp})
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileBar1, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileBar2, Me.mnuFileProperties, Me.mnuFileBar3, Me.mnuFilePrint, Me._mnuFileMRU_0, Me._mnuFileMRU_1, Me._mnuFileMRU_2, Me._mnuFileMRU_3, Me.mnuFileBar6, Me.mnuFileExit})
        Me.mnuFile.Text = "1000"
        Me.mnuFileNew.Enabled = False
        Me.mnuFileNew.Index = 0
        Me.mnuFileNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuFileNew.Text = "1001"
        Me.mnuFileOpen.Index = 1
        Me.mnuFileOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuFileOpen.Text = "1002"
        Me.mnuFileClose.Enabled = False
        Me.mnuFileClose.Index = 2
        Me.mnuFileClose.Text = "1003"
        Me.mnuFileBar1.Index = 3
        Me.mnuFileBar1.Text = "-"
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Index = 4
        Me.mnuFileSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFileSave.Text = "1004"
        Me.mnuFileSaveAs.Index = 5
        Me.mnuFileSaveAs.Text = "1005"
        Me.mnuFileBar2.Index = 6
        Me.mnuFileBar2.Text = "-"
        Me.mnuFileProperties.Enabled = False
        Me.mnuFileProperties.Index = 7
        Me.mnuFileProperties.Text = "1007"
        Me.mnuFileBar3.Index = 8
        Me.mnuFileBar3.Text = "-"
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Index = 9
        Me.mnuFilePrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuFilePrint.Text = "1010"
        Me.mnuFileBar6.Index = 14
        Me.mnuFileBar6.Text = "-"
        Me.mnuFileBar6.Visible = False
        Me.mnuFileExit.Index = 15
        Me.mnuFileExit.Text = "1012"
        Me.mnuEdit.Enabled = False
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditUndo, Me.mnuEditBar1, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste})
        Me.mnuEdit.Text = "1013"
        Me.mnuEditUndo.Index = 0
        Me.mnuEditUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuEditUndo.Text = "1014"
        Me.mnuEditBar1.Index = 1
        Me.mnuEditBar1.Text = "-"
        Me.mnuEditCut.Index = 2
        Me.mnuEditCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuEditCut.Text = "1015"
        Me.mnuEditCopy.Index = 3
        Me.mnuEditCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuEditCopy.Text = "1016"
        Me.mnuEditPaste.Index = 4
        Me.mnuEditPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuEditPaste.Text = "1017"
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewToolbar, Me.mnuViewStatusBar, Me.mnuViewBar2, Me.mnuViewRefresh, Me.mnuViewOptions})
        Me.mnuView.Text = "1019"
        Me.mnuViewToolbar.Checked = True
        Me.mnuViewToolbar.Index = 0
        Me.mnuViewToolbar.Text = "1020"
        Me.mnuViewStatusBar.Checked = True
        Me.mnuViewStatusBar.Index = 1
        Me.mnuViewStatusBar.Text = "1021"
        Me.mnuViewBar2.Index = 2
        Me.mnuViewBar2.Text = "-"
        Me.mnuViewRefresh.Enabled = False
        Me.mnuViewRefresh.Index = 3
        Me.mnuViewRefresh.Text = "1022"
        Me.mnuViewOptions.Enabled = False
        Me.mnuViewOptions.Index = 4
        Me.mnuViewOptions.Text = "1023"
        Me.mnuGroupData.Index = 3
        Me.mnuGroupData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGroupDataOpen, Me.mnuGroupDataClose, Me.mnuGroupDataBar1, Me.mnuGroupDataRead, Me.mnuGroupDataReadSynchron, Me.mnuGroupDataWrite})
        Me.mnuGroupData.Text = "1048"
        Me.mnuGroupDataOpen.Index = 0
        Me.mnuGroupDataOpen.Text = "1049"
        Me.mnuGroupDataClose.Index = 1
        Me.mnuGroupDataClose.Text = "1050"
        Me.mnuGroupDataBar1.Index = 2
        Me.mnuGroupDataBar1.Text = "-"
        Me.mnuGroupDataRead.Index = 3
        Me.mnuGroupDataRead.Text = "1051"
        Me.mnuGroupDataReadSynchron.Index = 4
        Me.mnuGroupDataReadSynchron.Text = "1052"
        Me.mnuGroupDataWrite.Index = 5
        Me.mnuGroupDataWrite.Text = "1053"
        Me.mnuMemoryAccess.Index = 4
        Me.mnuMemoryAccess.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMemoryAccessOpen, Me.mnuMemoryAccessClose, Me.mnuMemoryAccessBar1, Me.mnuMemoryAccessRead, Me.mnuMemoryAccessWrite})
        Me.mnuMemoryAccess.Text = "1054"
        Me.mnuMemoryAccessOpen.Index = 0
        Me.mnuMemoryAccessOpen.Text = "1055"
        Me.mnuMemoryAccessClose.Index = 1
        Me.mnuMemoryAccessClose.Text = "1056"
        Me.mnuMemoryAccessBar1.Index = 2
        Me.mnuMemoryAccessBar1.Text = "-"
        Me.mnuMemoryAccessRead.Index = 3
        Me.mnuMemoryAccessRead.Text = "1057"
        Me.mnuMemoryAccessWrite.Index = 4
        Me.mnuMemoryAccessWrite.Text = "1058"
        Me.mnuPropertyAccess.Index = 5
        Me.mnuPropertyAccess.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPropertyAccessOpen, Me.mnuPropertyAccessClose, Me.mnuPropertyAccessBar1, Me.mnuPropertyAccessRead, Me.mnuPropertyAccessWrite, Me.MenuItem1, Me.mnuPropertyAccessInvokeFunctionProp, Me.mnuPropertyAccessReadFunctionState})
        Me.mnuPropertyAccess.Text = "1059"
        Me.mnuPropertyAccessOpen.Index = 0
        Me.mnuPropertyAccessOpen.Text = "1060"
        Me.mnuPropertyAccessClose.Index = 1
        Me.mnuPropertyAccessClose.Text = "1061"
        Me.mnuPropertyAccessBar1.Index = 2
        Me.mnuPropertyAccessBar1.Text = "-"
        Me.mnuPropertyAccessRead.Index = 3
        Me.mnuPropertyAccessRead.Text = "1062"
        Me.mnuPropertyAccessWrite.Index = 4
        Me.mnuPropertyAccessWrite.Text = "1063"
        Me.mnuNetworkManagement.Index = 6
        Me.mnuNetworkManagement.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNetworkManagementScanBus, Me.mnuNetworkManagementIndividualAddressRead, Me.mnuNetworkManagementIndividualAddressWrite, Me.mnuNetworkManagementDomainAddressScan, Me.mnuNetworkManagementDomainAddressRead, Me.mnuNetworkManagementDomainAddressWrite})
        Me.mnuNetworkManagement.Text = "1064"
        Me.mnuNetworkManagementScanBus.Index = 0
        Me.mnuNetworkManagementScanBus.Text = "1065"
        Me.mnuNetworkManagementIndividualAddressRead.Index = 1
        Me.mnuNetworkManagementIndividualAddressRead.Text = "1066"
        Me.mnuNetworkManagementIndividualAddressWrite.Index = 2
        Me.mnuNetworkManagementIndividualAddressWrite.Text = "1067"
        Me.mnuNetworkManagementDomainAddressScan.Index = 3
        Me.mnuNetworkManagementDomainAddressScan.Text = "1068"
        Me.mnuNetworkManagementDomainAddressRead.Index = 4
        Me.mnuNetworkManagementDomainAddressRead.Text = "1069"
        Me.mnuNetworkManagementDomainAddressWrite.Index = 5
        Me.mnuNetworkManagementDomainAddressWrite.Text = "1070"
        Me.mnuHelp.Index = 7
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Text = "1024"
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "1027"
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        Me.mnuPropertyAccessInvokeFunctionProp.Index = 6
        Me.mnuPropertyAccessInvokeFunctionProp.Text = "1071"
        Me.mnuPropertyAccessReadFunctionState.Index = 7
        Me.mnuPropertyAccessReadFunctionState.Text = "1072"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(557, 485)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tbToolBar, Me.OutText, Me.sbStatusBar, Me.dlgCommonDialog, Me.imlIcons})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 49)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "FalconWpck3VBDemo"
        CType(Me.tbToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dlgCommonDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imlIcons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuFileMRU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
