' Main window of a demo that drives the Falcon interop objects: it opens group data, memory access
' and property access sessions, runs network management requests, and logs results as lines in
' OutText. Each open handler first calls OpenFalconConnectionManager to fill m_sGuid and
' m_sConnectionParameter, then creates a ConnectionObject through ClassCreator and opens it with
' Open2 using those two fields, so that call must come first. GroupDataObj, MemoryAccessObj and
' PropertyAccessObj are form fields shared between each open handler and the read, write and close
' handlers, and SetGrp, SetMem and SetProp keep menus and toolbar buttons in step with whether
' each session is open. Errors are routed by On Error labels to ShowError, which reports through
' the status bar, the log and a message box. Window bounds persist across runs in twips through
' GetSetting and SaveSetting.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmMain
    ''' <summary>
    ''' Clears the remembered function property dialog inputs to empty data and zero IDs.
    ''' frmMain_Load calls it, so the first Invoke or Read function property dialog opens with these
    ''' values.
    ''' </summary>
    Private Sub InitOldDialogValues()
        _propertyAccessInvokeFunctionData = ""
        _propertyAccessInvokeFunctionObjectID = 0
        _propertyAccessInvokeFunctionPropertyID = 0
        _propertyAccessReadFunctionData = ""
        _propertyAccessReadFunctionObjectID = 0
        _propertyAccessReadFunctionPropertyID = 0
    End Sub
    ''' <summary>
    ''' Registers this form as the shared default instance in two cases: when DefInstance itself is
    ''' constructing it, or when this form's type declares the assembly's entry point. Any other
    ''' construction leaves the shared instance as it was.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' An existing default instance is never replaced here. Only the DefInstance setter, or a
        ' disposed instance that DefInstance recreates, lets a new one in.
        If m_vb6FormDefInstance Is Nothing Then
            ' DefInstance raises this flag around its own New call, so the form stores itself
            ' without needing the entry point check below.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If the reflection lookup throws, for example when EntryPoint is Nothing and
                ' DeclaringType is read from it, the empty Catch swallows it and the default
                ' instance stays unset.
                Try
                    ' Compare to the class type rather than to 'Me'
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then

                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Backing field for DefInstance. It is shared by all instances, so one frmMain at a time is
    ''' the default.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMain
    ''' <summary>
    ''' True only while DefInstance runs New, which tells the constructor to store itself.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Creates the default instance on first use, and creates it again once the previous one is
    ''' disposed, for example after the form has been closed. A form that is closed and then read
    ''' through DefInstance is therefore a fresh form with fresh fields.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is set before New and cleared after, so the constructor sees it for
                ' exactly this construction.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' WithEvents, so GroupDataObj_Status receives this object's Status events. Assigning a new
    ''' object moves the handler to it, and assigning Nothing detaches it.
    ''' </summary>
    Public WithEvents GroupDataObj As EIBA.Interop.Falcon.GroupData
    ''' <summary>
    ''' Set by mnuMemoryAccessOpen_Click after a successful Open2 and cleared by close or by the L1
    ''' path. The read and write handlers use it without a Nothing check, so they depend on SetMem
    ''' having disabled those menus while no session is open.
    ''' </summary>
    Public MemoryAccessObj As EIBA.Interop.Falcon.MemoryAccess
    ''' <summary>
    ''' Set by mnuPropertyAccessOpen_Click only after Open2 succeeds, then used by the read, write
    ''' and function property handlers until close sets it to Nothing.
    ''' </summary>
    Public PropertyAccessObj As EIBA.Interop.Falcon.PropertyAccess
    ''' <summary>
    ''' Every network management handler builds a fresh NetworkManagement object around its own new
    ''' connection; none of them reuses the object left by an earlier request.
    ''' </summary>
    Public NetworkManagementObj As EIBA.Interop.Falcon.NetworkManagement
    Dim m_guidEdi As System.Guid
    ''' <summary>
    ''' Filled by OpenFalconConnectionManager just before each open, and passed as the second
    ''' argument to every Open2 call.
    ''' </summary>
    Dim m_sConnectionParameter As String
    ''' <summary>
    ''' Holds the GUID as Guid.ToString gives it, in hyphenated form without braces. Each Open2 call
    ''' adds the braces, so a GUID string g is passed as "{g}".
    ''' </summary>
    Dim m_sGuid As String
    Public _ptrGroupDataTransfer As EIBA.Interop.Falcon.IGroupDataTransfer

    ''' <summary>
    ''' The order matters: SetGrp, SetMem and SetProp(False) disable every session item before any
    ''' session exists, so read, write and close items can only be reached after an open handler
    ''' enables them.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Main dialog load handler

        LoadResStrings(Me)
        InitOldDialogValues()

        ' Positions are stored in twips and converted to pixels. The default of 1000 twips is
        ' about 67 pixels at 96 DPI, where 1440 twips make one inch. The settings key is the
        ' assembly name, so renaming the assembly starts from the defaults again.
        Left = VB6.TwipsToPixelsX(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainLeft", CStr(1000))))
        Top = VB6.TwipsToPixelsY(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainTop", CStr(1000))))
        ' The default size is 6500 twips each way, about 433 pixels at 96 DPI. CSng converts the
        ' stored text that frmMain_Closed wrote.
        Width = VB6.TwipsToPixelsX(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainWidth", CStr(6500))))
        Height = VB6.TwipsToPixelsY(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainHeight", CStr(6500))))

        Me.Text = "FalconDemoVB.NET"
        SetGrp(False)
        SetMem(False)
        SetProp(False)

        ' The status bar starts at IDS_READY. Every handler returns it to this value on its normal
        ' exit.
        SetsbStatus(IDS_READY)

        ' Menu captions are loaded from the resource string table by numeric ID, so changing a
        ' caption means changing the resource entry rather than this code.
        Me.mnuFile.Text = VB6.LoadResString(1000)
        Me.mnuFileNew.Text = VB6.LoadResString(1001)
        Me.mnuFileOpen.Text = VB6.LoadResString(1002)
        Me.mnuFileClose.Text = VB6.LoadResString(1003)
        Me.mnuFileSave.Text = VB6.LoadResString(1004)
        Me.mnuFileSaveAs.Text = VB6.LoadResString(1005)
        Me.mnuFileProperties.Text = VB6.LoadResString(1007)
        Me.mnuFilePrint.Text = VB6.LoadResString(1010)
        Me.mnuFileExit.Text = VB6.LoadResString(1012)
        Me.mnuEdit.Text = VB6.LoadResString(1013)
        Me.mnuEditUndo.Text = VB6.LoadResString(1014)
        Me.mnuEditCut.Text = VB6.LoadResString(1015)
        Me.mnuEditCopy.Text = VB6.LoadResString(1016)
        Me.mnuEditPaste.Text = VB6.LoadResString(1017)
        Me.mnuView.Text = VB6.LoadResString(1019)
        Me.mnuViewToolbar.Text = VB6.LoadResString(1020)
        Me.mnuViewStatusBar.Text = VB6.LoadResString(1021)
        Me.mnuViewRefresh.Text = VB6.LoadResString(1022)
        Me.mnuViewOptions.Text = VB6.LoadResString(1023)

        ' IDs 1048 to 1070 give the captions for the four Falcon menus. The function property
        ' items use 1071 and 1072, outside that run.
        Me.mnuGroupData.Text = VB6.LoadResString(1048)
        Me.mnuGroupDataOpen.Text = VB6.LoadResString(1049)
        Me.mnuGroupDataClose.Text = VB6.LoadResString(1050)
        Me.mnuGroupDataRead.Text = VB6.LoadResString(1051)
        Me.mnuGroupDataReadSynchron.Text = VB6.LoadResString(1052)
        Me.mnuGroupDataWrite.Text = VB6.LoadResString(1053)

        Me.mnuMemoryAccess.Text = VB6.LoadResString(1054)
        Me.mnuMemoryAccessOpen.Text = VB6.LoadResString(1055)
        Me.mnuMemoryAccessClose.Text = VB6.LoadResString(1056)
        Me.mnuMemoryAccessRead.Text = VB6.LoadResString(1057)
        Me.mnuMemoryAccessWrite.Text = VB6.LoadResString(1058)

        Me.mnuPropertyAccess.Text = VB6.LoadResString(1059)
        Me.mnuPropertyAccessOpen.Text = VB6.LoadResString(1060)
        Me.mnuPropertyAccessClose.Text = VB6.LoadResString(1061)
        Me.mnuPropertyAccessRead.Text = VB6.LoadResString(1062)
        Me.mnuPropertyAccessWrite.Text = VB6.LoadResString(1063)
        Me.mnuPropertyAccessInvokeFunctionProp.Text = VB6.LoadResString(1071)
        Me.mnuPropertyAccessReadFunctionState.Text = VB6.LoadResString(1072)


        Me.mnuNetworkManagement.Text = VB6.LoadResString(1064)
        Me.mnuNetworkManagementScanBus.Text = VB6.LoadResString(1065)
        Me.mnuNetworkManagementIndividualAddressRead.Text = VB6.LoadResString(1066)
        Me.mnuNetworkManagementIndividualAddressWrite.Text = VB6.LoadResString(1067)
        Me.mnuNetworkManagementDomainAddressScan.Text = VB6.LoadResString(1068)
        Me.mnuNetworkManagementDomainAddressRead.Text = VB6.LoadResString(1069)
        Me.mnuNetworkManagementDomainAddressWrite.Text = VB6.LoadResString(1070)

        Me.mnuHelp.Text = VB6.LoadResString(1024)
        Me.mnuHelpAbout.Text = VB6.LoadResString(1130)

    End Sub

    ''' <summary>
    ''' Bounds are saved only when the window is not minimized, because a minimized form reports an
    ''' off-screen position and tiny size that would restore it out of sight on the next run. A
    ''' maximized window saves its maximized bounds.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Main dialog unload handler
        If WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            ' Each value is written as the string form of a Single in twips, which is the form
            ' frmMain_Load reads back with CSng.
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainLeft", CStr(VB6.PixelsToTwipsX(Me.Left)))
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainTop", CStr(VB6.PixelsToTwipsY(Me.Top)))
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainWidth", CStr(VB6.PixelsToTwipsX(Me.Width)))
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainHeight", CStr(VB6.PixelsToTwipsY(Me.Height)))
        End If
    End Sub

    ''' <summary>
    ''' OutText fills the full client width, and the client height minus 700 twips. For example, a
    ''' 500-pixel client height at 96 DPI is 7500 twips, and minus 700 leaves 6800 twips, about 453
    ''' pixels.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Main dialog resize handler

        Dim nHeight As Single

        OutText.Width = Me.ClientRectangle.Width
        nHeight = VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - 700
        ' A client area shorter than 700 twips, about 47 pixels at 96 DPI, would give a negative
        ' height, so the height is clamped to zero.
        If nHeight < 0.0# Then nHeight = 0.0#
        OutText.Height = VB6.TwipsToPixelsY(nHeight)
    End Sub

    ''' <summary>
    ''' Like every _Popup handler below, this one forwards to the matching _Click handler, so the
    ''' item's action also runs when the item raises Popup.
    ''' </summary>
    Public Sub mnuHelpAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Popup
        mnuHelpAbout_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' VB6.ShowForm with mode 1 shows the about form modally with this form as owner, so the
    ''' handler returns only after the about form is closed.
    ''' </summary>
    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        ' Help.About handler

        VB6.ShowForm(frmAbout.DefInstance, 1, Me)

    End Sub

    Public Sub mnuViewOptions_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOptions.Popup
        mnuViewOptions_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuViewOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOptions.Click
        ' View.Options handler
    End Sub

    Public Sub mnuViewStatusBar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Popup
        mnuViewStatusBar_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The Checked flag and the bar's visibility are always changed together, and the check mark
    ''' decides which way the next click goes.
    ''' </summary>
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        ' View.Status bar menu item handler

        If mnuViewStatusBar.Checked = True Then
            sbStatusBar.Visible = False
            mnuViewStatusBar.Checked = False
        Else
            sbStatusBar.Visible = True
            mnuViewStatusBar.Checked = True
        End If

    End Sub

    Public Sub mnuViewToolbar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Popup
        mnuViewToolbar_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Follows the same toggle rule as the status bar item, using mnuViewToolbar.Checked as the
    ''' state.
    ''' </summary>
    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click

        ' View.Toolbar menu item handler

        If mnuViewToolbar.Checked = True Then
            tbToolBar.Visible = False
            mnuViewToolbar.Checked = False
        Else
            tbToolBar.Visible = True
            mnuViewToolbar.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the button's Key string to the same Click handlers the menus use, passing the
    ''' menu item as sender. A key not listed does nothing. The Go and Stop keys must match the
    ''' button keys that SetGrp, SetMem and SetProp enable and disable.
    ''' </summary>
    Private Sub tbToolBar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.IToolbarEvents_ButtonClickEvent) Handles tbToolBar.ButtonClick
        ' Toolbar button click handler

        Select Case eventArgs.button.Key
            Case "New"
                mnuFileNew_Click(mnuFileNew, New System.EventArgs())
            Case "Open"
                mnuFileOpen_Click(mnuFileOpen, New System.EventArgs())
            Case "Save"
                mnuFileSave_Click(mnuFileSave, New System.EventArgs())
            Case "Print"
                mnuFilePrint_Click(mnuFilePrint, New System.EventArgs())
            Case "Cut"
                mnuEditCut_Click(mnuEditCut, New System.EventArgs())
            Case "Copy"
                mnuEditCopy_Click(mnuEditCopy, New System.EventArgs())
            Case "Paste"
                mnuEditPaste_Click(mnuEditPaste, New System.EventArgs())
            Case "About"
                mnuHelpAbout_Click(mnuHelpAbout, New System.EventArgs())
            Case "GrpGo"
                mnuGroupDataOpen_Click(mnuGroupDataOpen, New System.EventArgs())
            Case "GrpStop"
                mnuGroupDataClose_Click(mnuGroupDataClose, New System.EventArgs())
            Case "MemGo"
                mnuMemoryAccessOpen_Click(mnuMemoryAccessOpen, New System.EventArgs())
            Case "MemStop"
                mnuMemoryAccessClose_Click(mnuMemoryAccessClose, New System.EventArgs())
            Case "PropGo"
                mnuPropertyAccessOpen_Click(mnuPropertyAccessOpen, New System.EventArgs())
            Case "PropStop"
                mnuPropertyAccessClose_Click(mnuPropertyAccessClose, New System.EventArgs())
        End Select
    End Sub

    Public Sub mnuViewRefresh_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewRefresh.Popup
        mnuViewRefresh_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuViewRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewRefresh.Click
        ' Refresh items handler
    End Sub

    Public Sub mnuEditCopy_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Popup
        mnuEditCopy_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click

        ' Edit.Copy item handler

    End Sub

    Public Sub mnuEditCut_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Popup
        mnuEditCut_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click


    End Sub

    Public Sub mnuEditPaste_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Popup
        mnuEditPaste_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click


    End Sub

    Private Sub mnuEditPasteSpecial_Click()
        ' Edit.Paste special handler
    End Sub

    Public Sub mnuEditUndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Popup
        mnuEditUndo_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click

        ' Edit.Undo handler
    End Sub

    Public Sub mnuFileOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Popup
        mnuFileOpen_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Shows the common open dialog with an all-files filter. An empty FileName is taken as Cancel
    ''' and ends the handler.
    ''' </summary>
    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click

        ' File.Open handler
        Dim sFilename As String

        With dlgCommonDialog
            .Filter = "All Files (*.*)|*.*"
            .ShowOpen()
            If Len(.FileName) = 0 Then
                ' User hit cancel
                Exit Sub
            End If
            sFilename = .FileName
        End With
    End Sub

    Public Sub mnuFileClose_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Popup
        mnuFileClose_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click

        ' File.Close handler
    End Sub

    Public Sub mnuFileSave_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Popup
        mnuFileSave_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click

        ' File.Save handler
    End Sub

    Public Sub mnuFileSaveAs_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Popup
        mnuFileSaveAs_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
        ' File.Save as handler

        dlgCommonDialog.ShowSave()

    End Sub

    Private Sub mnuFileSaveAll_Click()
        ' File.Save all handler
    End Sub

    Public Sub mnuFileProperties_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileProperties.Popup
        mnuFileProperties_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileProperties.Click


        ' File.Properties handler
    End Sub

    Private Sub mnuFilePageSetup_Click()
        ' File.Page setup handler
        dlgCommonDialog.ShowPrinter()
    End Sub

    Private Sub mnuFilePrintPreview_Click()
        ' File.Print preview handler
    End Sub

    Public Sub mnuFilePrint_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Popup
        mnuFilePrint_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click

        ' File.Print handler
    End Sub

    Private Sub mnuFileSend_Click()
        ' File.Send handler
    End Sub

    Public Sub mnuFileMRU_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMRU.Popup
        mnuFileMRU_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' GetIndex maps the sender to its index in the mnuFileMRU control array, so one handler serves
    ''' every MRU item.
    ''' </summary>
    Public Sub mnuFileMRU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMRU.Click
        Dim nIndex As Short = mnuFileMRU.GetIndex(eventSender)
    End Sub

    Public Sub mnuFileExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Popup
        mnuFileExit_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Close raises the Closed event, so exiting through this item also saves the window bounds.
    ''' </summary>
    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        ' File.Exit handler
        Me.Close()
    End Sub

    Public Sub mnuFileNew_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Popup
        mnuFileNew_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        ' File.New handler
    End Sub

    ''' <summary>
    ''' Appends the text and vbNewLine to the whole log, then puts the caret after the final newline
    ''' so the newest line is where the caret sits. Each call reassigns the complete Text, so the
    ''' cost grows with the length of the log.
    ''' </summary>
    Public Sub AddText(ByRef strText As String)

        OutText.Text = OutText.Text & strText & vbNewLine
        OutText.SelectionStart = Len(OutText.Text)
    End Sub

    ''' <summary>
    ''' Shows the text in the status bar's first panel.
    ''' </summary>
    Private Sub SetsbStatus(ByRef strText As String)
        sbStatusBar.Panels(1).Text = strText
    End Sub

    ''' <summary>
    ''' True enables the group data items that need an open connection, and GrpStop, and disables
    ''' Open and GrpGo; False the reverse.
    ''' </summary>
    Private Sub SetGrp(ByVal bOpen As Boolean)
        mnuGroupDataOpen.Enabled = Not bOpen
        mnuGroupDataClose.Enabled = bOpen
        mnuGroupDataRead.Enabled = bOpen
        mnuGroupDataReadSynchron.Enabled = bOpen
        mnuGroupDataWrite.Enabled = bOpen
        tbToolBar.Buttons("GrpGo").Enabled = Not bOpen
        tbToolBar.Buttons("GrpStop").Enabled = bOpen
    End Sub

    ''' <summary>
    ''' As SetGrp, for memory access and its MemGo and MemStop buttons.
    ''' </summary>
    Private Sub SetMem(ByVal bOpen As Boolean)
        mnuMemoryAccessOpen.Enabled = Not bOpen
        mnuMemoryAccessClose.Enabled = bOpen
        mnuMemoryAccessRead.Enabled = bOpen
        mnuMemoryAccessWrite.Enabled = bOpen
        tbToolBar.Buttons("MemGo").Enabled = Not bOpen
        tbToolBar.Buttons("MemStop").Enabled = bOpen
    End Sub

    ''' <summary>
    ''' As SetGrp, for property access, its function property items and its PropGo and PropStop
    ''' buttons.
    ''' </summary>
    Private Sub SetProp(ByVal bOpen As Boolean)
        mnuPropertyAccessOpen.Enabled = Not bOpen
        mnuPropertyAccessClose.Enabled = bOpen
        mnuPropertyAccessRead.Enabled = bOpen
        mnuPropertyAccessWrite.Enabled = bOpen
        mnuPropertyAccessInvokeFunctionProp.Enabled = bOpen
        mnuPropertyAccessReadFunctionState.Enabled = bOpen
        tbToolBar.Buttons("PropGo").Enabled = Not bOpen
        tbToolBar.Buttons("PropStop").Enabled = bOpen
    End Sub

    ''' <summary>
    ''' Shows IDS_ERROR in the status bar while the modal message box is up, and returns to
    ''' IDS_READY only after the user dismisses it. The message is also logged, so it stays in
    ''' OutText.
    ''' </summary>
    Private Sub ShowError(ByRef ErrString As String)

        SetsbStatus(IDS_ERROR)

        AddText(ErrString)
        MsgBox(ErrString, MsgBoxStyle.Exclamation)
        SetsbStatus(IDS_READY)
    End Sub

    ''' <summary>
    ''' Turns the message type into a name and logs it with the data value. A type not listed keeps
    ''' "TypeUnknown", and BcuReset is logged as "ReinitializeBcu" rather than under its own enum
    ''' name.
    ''' </summary>
    Private Sub GroupDataObj_Status(ByVal MsgType As EIBA.Interop.Falcon.InternalMessageType, ByVal Data As Integer) Handles GroupDataObj.Status

        Dim strMsgtype As String = "TypeUnknown"

        Select Case MsgType
            Case EIBA.Interop.Falcon.InternalMessageType.Undefined
                strMsgtype = "TypeUndefined"
            Case EIBA.Interop.Falcon.InternalMessageType.DummyMessage
                strMsgtype = "DummyMessage"
            Case EIBA.Interop.Falcon.InternalMessageType.BcuResetReceived
                strMsgtype = "BcuResetReceived"
            Case EIBA.Interop.Falcon.InternalMessageType.BcuReset
                strMsgtype = "ReinitializeBcu"
            Case EIBA.Interop.Falcon.InternalMessageType.LifeTimeInfo
                strMsgtype = "LifeTimeInfo"
            Case EIBA.Interop.Falcon.InternalMessageType.QueueOverflow
                strMsgtype = "QueueOverflow"
        End Select

        strMsgtype = "Status: " & strMsgtype
        ' Str puts a leading space before a non-negative number. For example, LifeTimeInfo with
        ' Data 5 logs "Status: LifeTimeInfo, Data =  5" with two spaces, while Data -5 gives "Data
        ' = -5".
        strMsgtype = strMsgtype & ", Data = " & Str(Data)

        ' Save status message
        AddText(strMsgtype)
    End Sub

    Public Sub mnuGroupDataOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataOpen.Popup
        mnuGroupDataOpen_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The steps run in this order: fill the connection fields through OpenFalconConnectionManager,
    ''' create the connection as a local server, choose confirmed or plain group data with a Yes/No
    ''' prompt, set Active mode, and then Open2. GroupDataObj is assigned before Open2, so after a
    ''' failed open the new, unconnected object is left in the field while the group data menus stay
    ''' disabled.
    ''' </summary>
    Public Sub mnuGroupDataOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataOpen.Click


        ' Group Data Open handler

        Dim myConn As EIBA.Interop.Falcon.ConnectionObject

        On Error GoTo failed
        ' OpenFalconConnectionManager returns True on every path it completes. An error raised
        ' inside it comes back here to the failed label.
        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        Dim myConnMgr As New EIBA.Interop.Falcon.ClassCreator
        ' The connection is created by its ProgID "Falcon.ConnectionObject.1" as a local server,
        ' with an empty string and "Demo" as the last two arguments. Every handler in this form
        ' that opens a connection makes the same call.
        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        If MsgBox("Confirmed group data?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' ConfirmedGroupData is stored in the same GroupData-typed WithEvents field, so the
            ' Status events and the read and write handlers work with either kind.
            GroupDataObj = New EIBA.Interop.Falcon.ConfirmedGroupData
        Else
            GroupDataObj = New EIBA.Interop.Falcon.GroupData
        End If
        ' Group data always uses Active mode, whereas memory access and property access start in
        ' Passive mode.
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active

        SetsbStatus(IDS_OPENING_GROUP_DATA)
        ' Errors raised by Open2 go to openFailed, and errors from the rest of the handler go to
        ' failed, which is restored right after. A DeviceOpenError other than ERR_NONE is
        ' reported and ends the handler before the menus are enabled.
        On Error GoTo openFailed
        Dim OpenErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        OpenErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If OpenErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            ' The message puts "DeviceOpenError" straight before the text from
            ' DeviceOpenErrorText, with no separator, and closes with ")!".
            ShowError("Extended error opening GroupData connection (" & "DeviceOpenError" + DeviceOpenErrorText(OpenErrorCode) + ")!")
            Exit Sub
        End If

        On Error GoTo failed
        ' SetGrp(True) runs before Connection is set, so an error in that assignment reaches
        ' failed with the group data items already enabled.
        SetGrp(True)

        ' Set connection to the BCU
        GroupDataObj.Connection = myConn

        ' Save status message
        AddText(IDS_GROUP_DATA_INITIALIZED)

        ' Activate brings the main window back to the front after the Yes/No prompt.
        Me.Activate()
        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ' Hex shows Err.Number in hexadecimal. For example, error 5 logs "(returned 0x5)!", and a
        ' negative number such as -1 logs "0xFFFFFFFF".
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub

openFailed:
        ShowError(IDS_GROUP_DATA_OPEN_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuGroupDataClose_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataClose.Popup
        mnuGroupDataClose_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuGroupDataClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataClose.Click

        ' Group Data Close handler

        On Error GoTo failed
        ' Dropping the field is the whole close. Because the field is WithEvents, it also detaches
        ' GroupDataObj_Status. When the COM object is actually released depends on garbage
        ' collection of its interop wrapper.
        GroupDataObj = Nothing

        AddText(IDS_GROUP_DATA_CLOSED)

        ' SetGrp(False) comes after the log line, so an error while closing leaves the items
        ' enabled and lets the user try closing again.
        SetGrp(False)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuGroupDataRead_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataRead.Popup
        mnuGroupDataRead_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuGroupDataRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataRead.Click

        ' Group Data Read handler
        Dim ReadError As EIBA.Interop.Falcon.DeviceWriteError

        On Error GoTo failed
        ' The dialog is shown modally. Only a Tag of "Ok" afterwards counts as confirmation, and
        ' any other Tag is treated as Cancel.
        Dim readFormObj As New frmGroupdataRead 'Loads read dialog
        readFormObj.ShowDialog()
        ' User presses OK in the dialog box - attempt to
        ' retrieve the data, else the user pressed Cancel and
        ' we do nothing 
        If readFormObj.Tag = "Ok" Then
            ' Read gets the address text as typed, the dialog's nPrio, and the routing count
            ' parsed by GetVal. It returns only an error code, so this handler logs no data.
            ReadError = GroupDataObj.Read(readFormObj.GroupAddress.Text, readFormObj.nPrio, GetVal(readFormObj.RoutingCount.Text))
        End If

        ' A non-zero-success code is shown with its text from DeviceWriteErrorText. The dialog is
        ' closed afterwards in either case.
        If ReadError <> EIBA.Interop.Falcon.DeviceWriteError.ERR_NONE Then
            ShowError(IDS_EXTENDED_ERROR_READING_GROUP_DATA & " (" _
                + DeviceWriteErrorText(ReadError) + ")!")
        End If

        ' Unload the dialog
        readFormObj.Close()
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuGroupDataReadSynchron_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataReadSynchron.Popup
        mnuGroupDataReadSynchron_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Unlike Read, ReadSync returns the data directly and the handler logs it. The priority here
    ''' is the ItemData of the selected combo entry rather than nPrio.
    ''' </summary>
    Public Sub mnuGroupDataReadSynchron_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataReadSynchron.Click

        ' Group Data synchronized read handler
        Dim ReadError As EIBA.Interop.Falcon.DeviceWriteError

        On Error GoTo failed
        Dim DataArray As Object = Nothing
        Dim readFormObj As New frmGroupdataRead 'Loads read dialog
        readFormObj.ShowDialog()
        Dim ctr As Integer
        Dim text As String
        Dim readAddress As Object
        Dim Priority As Integer
        Dim RoutingCnt As Integer
        ' User presses OK in the dialog box - attempt to
        ' retrieve the data, else the user pressed Cancel and
        ' we do nothing 
        If readFormObj.Tag = "Ok" Then
            ' The address is kept as the typed text in an Object variable and passed to ReadSync
            ' unchanged.
            readAddress = readFormObj.GroupAddress.Text
            RoutingCnt = GetVal(readFormObj.RoutingCount.Text)
            Priority = VB6.GetItemData(readFormObj.cboPriority, readFormObj.cboPriority.SelectedIndex)
            SetsbStatus(IDS_READING_GROUP_DATA_SYNCHRON)
            ' Read the data
            DataArray = GroupDataObj.ReadSync(readAddress, Priority, RoutingCnt)

            If ReadError <> EIBA.Interop.Falcon.DeviceWriteError.ERR_NONE Then
                ShowError(IDS_EXTENDED_ERROR_READING_GROUP_DATA & " (" _
                    + DeviceWriteErrorText(ReadError) + ")!")
            End If

            ' Format the returned data
            ' Variant holding 2-element array of integers
            ' containing the control byte followed by the APCI
            ' byte.
            text = "ReadSync: "
            ' The address is logged as the text typed in the dialog, not reformatted. A non-array
            ' result is appended in Hex, as the array elements are.
            text = text & "GroupAddress = " & CStr(readAddress)
            ' The & operator turns the Integer into text with no leading space, unlike the Str
            ' call used in GroupDataObj_Status.
            text = text & ", RoutingCnt = " & RoutingCnt
            text = text & ", Priority = " + PriorityText(CShort(Priority))

            text = text & ", Data ="
            If IsArray(DataArray) Then
                ' The loop takes its bounds from the array itself, so a result with a non-zero
                ' lower bound is printed whole. Each element is given as its Hex text through Add0
                ' with width 2, after " 0x".
                For ctr = LBound(DataArray) To UBound(DataArray)
                    text = text & " 0x" & Add0(Hex(DataArray(ctr)), 2)
                Next ctr
            Else
                text = text & " 0x" & Hex(DataArray)
            End If

            ' Save status message
            AddText(text)
        End If

        ' Unload the dialog
        readFormObj.Close()
        ' The status bar returns to IDS_READY on both the OK and the Cancel path.
        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuGroupDataWrite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataWrite.Popup
        mnuGroupDataWrite_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Sends one group write built from the dialog fields. Unlike ReadSync, it takes the priority
    ''' from cboPriority.Tag through Val rather than from the selected entry.
    ''' </summary>
    Public Sub mnuGroupDataWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGroupDataWrite.Click
        ' Group Data Write handler

        On Error GoTo failed

        Dim writeFormObj As New frmGroupdataWrite
        Dim groupAddress As Object, RoutingCnt As Short, pPrio As EIBA.Interop.Falcon.Priority, WriteError As EIBA.Interop.Falcon.DeviceWriteError
        Dim lessThan7Bits As Boolean

        writeFormObj.ShowDialog()
        If writeFormObj.Tag = "Ok" Then
            ' User presses OK in the dialog box - attempt to
            ' write the data, else the user pressed Cancel and
            ' we do nothing 
            groupAddress = writeFormObj.GroupAddress.Text
            ' Val reads a leading number and assigning it to a Short rounds it. For example,
            ' "12abc" gives 12 and "3.6" gives 4, while a value outside the Short range raises an
            ' overflow that goes to failed.
            RoutingCnt = Val(writeFormObj.RoutingCount.Text)
            ' Only Unchecked gives False, so an Indeterminate check box counts as True.
            If writeFormObj.LessThan7Bits.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                lessThan7Bits = False
            Else
                lessThan7Bits = True
            End If
            pPrio = Val(writeFormObj.cboPriority.Tag)
            SetsbStatus(IDS_WRITING_GROUP_DATA)
            ' The data text is passed as typed, and Write parses it. The return value is the only
            ' success signal, because no data comes back.
            WriteError = GroupDataObj.Write(groupAddress, pPrio, RoutingCnt, lessThan7Bits, writeFormObj.Data.Text)
            If WriteError <> EIBA.Interop.Falcon.DeviceWriteError.ERR_NONE Then
                ' The resource string and the error text are joined with no separator between
                ' them.
                ShowError(IDS_EXTENDED_ERROR_WRITING_GROUP_DATA + DeviceWriteErrorText(WriteError))
            End If
        End If

        writeFormObj.Close()
        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuMemoryAccessOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessOpen.Popup
        mnuMemoryAccessOpen_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Opens a Passive connection aimed at the device address typed in frmDeviceAddress. Unlike
    ''' group data, the MemoryAccess object is created only after Open2 succeeds. Cancelling the
    ''' dialog skips straight to IDS_READY without creating any connection.
    ''' </summary>
    Public Sub mnuMemoryAccessOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessOpen.Click


        'Memory access open handler

        Dim myConnMgr As EIBA.Interop.Falcon.ClassCreator
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject
        Dim myAddress As Object
        Dim OpenErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim ediMgr As New EIBA.Interop.Falcon.EdiManager
        Dim newDevAddress As New frmDeviceAddress

        On Error GoTo L0
        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        newDevAddress.ShowDialog()
        If newDevAddress.Tag = "Ok" Then
            myAddress = newDevAddress.DeviceAddress.Text

            myConnMgr = New EIBA.Interop.Falcon.ClassCreator
            myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
            myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Passive
            ' TargetAddress is given the typed text as it stands, through an Object variable.
            myConn.TargetAddress = myAddress

            SetsbStatus(IDS_OPENING_MEMORY_ACCESS)
            ' From here on, errors go to L1. L1 drops both the connection and MemoryAccessObj, so
            ' a failed open leaves MemoryAccessObj as Nothing; an open error code ends the handler
            ' before the menus are enabled.
            On Error GoTo L1
            OpenErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
            If OpenErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
                ShowError("Extended error opening memory access (" _
                    & "DeviceOpenError" + DeviceOpenErrorText(OpenErrorCode) + ")!")
                Exit Sub
            End If

            ' SetMem(True) runs before MemoryAccessObj exists. An error in creating or connecting
            ' it goes to L1, which clears the object but leaves the memory items enabled.
            SetMem(True)
            MemoryAccessObj = New EIBA.Interop.Falcon.MemoryAccess
            MemoryAccessObj.Connection = myConn
            AddText("Memory access successfully opened")
        End If

        SetsbStatus(IDS_READY)
        Me.Activate()
        Exit Sub
' L0 covers errors raised before the address dialog closes and before Open2: the connection
' manager, the dialog and CreateInstanceLic.
L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_MEMORY_ACCESS_OPEN_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
        myConn = Nothing
        MemoryAccessObj = Nothing
    End Sub

    Public Sub mnuMemoryAccessClose_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessClose.Popup
        mnuMemoryAccessClose_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuMemoryAccessClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessClose.Click


        ' Memory access close handler

        On Error GoTo L0
        ' The close only drops the field and updates the menus. When the connection held through
        ' MemoryAccessObj is released depends on garbage collection.
        MemoryAccessObj = Nothing
        SetMem(False)
        AddText("Memory access successfully closed")
        Exit Sub
L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuMemoryAccessRead_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessRead.Popup
        mnuMemoryAccessRead_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' MemoryAccessObj.Read takes the byte count first and the address second, whereas Write takes
    ''' the address first. The result is logged as the address and each returned element in hex.
    ''' </summary>
    Public Sub mnuMemoryAccessRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessRead.Click

        ' Memory Read handler
        On Error GoTo failed
        Dim DataArray As Object
        Dim readFormObj As New frmMemoryRead()
        Dim address As Integer
        Dim Text As String
        Dim ctr As Short

        readFormObj.ShowDialog()
        ' User presses OK in the dialog box - attempt to
        ' retrieve the data, else the user pressed Cancel and
        ' we do nothing 
        If readFormObj.Tag = "Ok" Then
            ' The address is parsed once and used for both the call and the log. For example, 4096
            ' is logged as Hex "1000" through Add0 with width 4.
            address = GetVal(readFormObj.MemoryAddress.Text)

            SetsbStatus(IDS_READING_FROM_MEMORY)
            ' Read the data
            DataArray = MemoryAccessObj.Read(GetVal(readFormObj.MACount.Text), address)

            ' Format the returned data
            Text = "Memory Read: " _
                + "Address = 0x" + Add0(Hex(address), 4)

            Text = Text + ", Data ="
            ' There is no IsArray check here, so a non-array result makes LBound raise an error,
            ' which goes to failed.
            For ctr = LBound(DataArray) To UBound(DataArray)
                Text = Text + " 0x" + Add0(Hex(DataArray(ctr)), 2)
            Next

            ' Save status message
            AddText(Text)
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuMemoryAccessWrite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessWrite.Popup
        mnuMemoryAccessWrite_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Writes the typed data text at the parsed address, with False as the third argument. Success
    ''' is logged whenever Write returns without raising, since nothing checks its result.
    ''' </summary>
    Public Sub mnuMemoryAccessWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMemoryAccessWrite.Click


        ' Memory write handler
        On Error GoTo failed
        Dim writeFormObj As New frmMemoryWrite
        Dim address As Integer

        writeFormObj.ShowDialog()
        ' User presses OK in the dialog box - attempt to
        ' write the data, else the user pressed Cancel and
        ' we do nothing 
        If writeFormObj.Tag = "Ok" Then
            address = GetVal(writeFormObj.MemoryAddress.Text)

            SetsbStatus(IDS_WRITING_TO_MEMORY)
            ' Write the data
            MemoryAccessObj.Write(address, writeFormObj.Data.Text, False)
            ' Save status message
            AddText("Memory Write successful")
        End If

        ' The dialog is closed on both OK and Cancel before the status returns to ready.
        writeFormObj.Close()
        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuPropertyAccessOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessOpen.Popup
        mnuPropertyAccessOpen_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Starts in Passive mode with the typed device address, then switches to Active if the user
    ''' answers Yes to connectionless access. PropertyAccessObj is created and SetProp(True) runs
    ''' only after Open2 succeeds, so the property items are enabled only when the whole open has
    ''' worked.
    ''' </summary>
    Public Sub mnuPropertyAccessOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessOpen.Click

        ' Property access open handler
        On Error GoTo L0
        Dim myConnMgr As EIBA.Interop.Falcon.ClassCreator
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject
        Dim OpenErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim newDevAddress As New frmDeviceAddress
        Dim EdiManager As New EIBA.Interop.Falcon.EdiManager

        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        newDevAddress.ShowDialog()
        If newDevAddress.Tag = "Ok" Then
            myConnMgr = New EIBA.Interop.Falcon.ClassCreator
            myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
            myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Passive
            myConn.TargetAddress = newDevAddress.DeviceAddress.Text
            If MsgBox("Connectionless property access?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active
            End If


            SetsbStatus(IDS_OPENING_PROPERTY_ACCESS)
            On Error GoTo L1
            OpenErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
            If OpenErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
                ' An open error code here is only logged, without ShowError, and the property
                ' items stay disabled.
                AddText(CStr(DeviceOpenErrorText(OpenErrorCode)))
                SetsbStatus(IDS_READY)
                Exit Sub
            End If


            PropertyAccessObj = New EIBA.Interop.Falcon.PropertyAccess
            PropertyAccessObj.Connection = myConn
            AddText("Property access successfully opened")
            SetProp(True)
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

' L0 handles errors raised before Open2, such as those from the connection manager, the dialog or
' CreateInstanceLic. L1 handles errors raised from Open2 on.
L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        myConn = Nothing
        Exit Sub
L1:
        ShowError(IDS_PROPERTY_ACCESS_OPEN_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuPropertyAccessClose_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessClose.Popup
        mnuPropertyAccessClose_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuPropertyAccessClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessClose.Click
        ' Property access close handler

        On Error GoTo L0
        ' The log line comes before SetProp(False), so an error raised by AddText leaves the items
        ' enabled.
        PropertyAccessObj = Nothing
        AddText("Property access successfully closed")
        SetProp(False)
        Exit Sub
L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuPropertyAccessRead_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessRead.Popup
        mnuPropertyAccessRead_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Reads one property with the object ID, property ID, data type, start index and element count
    ''' taken from the dialog, in that order. The four numbers are parsed by GetVal again for the
    ''' log line, which gives the same values because the dialog has already closed.
    ''' </summary>
    Public Sub mnuPropertyAccessRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessRead.Click

        ' Property Read handler
        Dim ctr As Object

        On Error GoTo failed
        Dim DataArray As Object
        Dim DataType As EIBA.Interop.Falcon.EibPropertyDataType
        Dim readFormObj As New frmPropertyRead 'Loads read dialog
        Dim text As String

        readFormObj.ShowDialog()
        ' User presses OK in the dialog box - attempt to
        ' retrieve the data, else the user pressed Cancel and
        ' we do nothing 
        If readFormObj.Tag = "Ok" Then
            ' The data type is the ItemData of the selected combo entry.
            DataType = VB6.GetItemData(readFormObj.cboDatatype, readFormObj.cboDatatype.SelectedIndex)

            SetsbStatus(IDS_READING_PROPERTY)
            ' Read the data
            DataArray = PropertyAccessObj.Read(GetVal(readFormObj.ObjectId.Text), GetVal(readFormObj.PropertyId.Text), DataType, GetVal(readFormObj.Index.Text), GetVal(readFormObj.Elements.Text))

            ' Format the returned data
            text = "Property Read: " _
                + "ObjId = 0x" + Hex(GetVal(readFormObj.ObjectId.Text))
            text = text + " PropId = 0x" + Hex(GetVal(readFormObj.PropertyId.Text))
            ' The numbers are logged in hex without width padding. For example, object ID 11 is
            ' logged as "ObjId = 0xB" and data type 1 as "Datatype = 0x1".
            text = text + " Datatype = 0x" + Hex(DataType)
            text = text + " Index = 0x" + Hex(GetVal(readFormObj.Index.Text))
            text = text + " Elements = 0x" + Hex(GetVal(readFormObj.Elements.Text))

            text = text + ", Data ="
            ' An array result is printed element by element as in ReadSync, while any other result
            ' is printed as a single Hex value.
            If IsArray(DataArray) Then
                For ctr = LBound(DataArray) To UBound(DataArray)
                    text = text & " 0x" & Add0(Hex(DataArray(ctr)), 2)
                Next ctr
            Else
                text = text & " 0x" & Hex(DataArray)
            End If

            ' Save status message
            AddText(text)
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

failed:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuPropertyAccessWrite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessWrite.Popup
        mnuPropertyAccessWrite_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Sends the same five numbers as the property read, followed by the typed data text and False.
    ''' The log line echoes the parameters rather than any returned value, since the call's result
    ''' is not read.
    ''' </summary>
    Public Sub mnuPropertyAccessWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropertyAccessWrite.Click

        ' Property Write handler

        On Error GoTo L0

        Dim DataType As EIBA.Interop.Falcon.EibPropertyDataType
        Dim Elements As Integer
        Dim writeFormObj As New frmPropertyWrite
        Dim Index As Integer
        Dim objectId As Integer
        Dim text As String
        Dim propId As Integer

        writeFormObj.ShowDialog()
        If writeFormObj.Tag = "Ok" Then
            ' If no combo entry is selected, SelectedIndex is -1, and GetItemData raises an error
            ' that goes to L0.
            DataType = VB6.GetItemData(writeFormObj.cboDatatype, writeFormObj.cboDatatype.SelectedIndex)
            objectId = GetVal(writeFormObj.ObjectId.Text)
            propId = GetVal(writeFormObj.PropertyId.Text)
            Index = GetVal(writeFormObj.Index.Text)
            Elements = GetVal(writeFormObj.Elements.Text)

            SetsbStatus(IDS_WRITING_PROPERTY)
            ' Write the data
            PropertyAccessObj.Write(objectId, propId, DataType, Index, Elements, writeFormObj.Data.Text, False)

            ' Format the written data
            text = "Property write: " _
                + "ObjId = 0x" + Hex(objectId)
            text = text + " PropId = 0x" + Hex(propId)
            text = text + " Datatype = 0x" + Hex(DataType)
            text = text + " Index = 0x" + Hex(Index)
            text = text + " Elements = 0x" + Hex(Elements)

            ' Save status message
            AddText(text)
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementScanBus_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementScanBus.Popup
        mnuNetworkManagementScanBus_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Scans the bus for devices matching the filter typed in frmDeviceAddress. The connection is
    ''' created before OpenFalconConnectionManager runs, and an open error code is only logged, so
    ''' the dialog and the scan still go ahead after it.
    ''' </summary>
    Public Sub mnuNetworkManagementScanBus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementScanBus.Click

        On Error GoTo L0

        Dim myConnMgr As EIBA.Interop.Falcon.ClassCreator
        Dim AddressArray As Object
        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim devAddr As New frmDeviceAddress
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject
        Dim ctr As Short

        ' Create a new connection
        myConnMgr = New EIBA.Interop.Falcon.ClassCreator

        ' The connection is created and opened before the filter dialog is shown. A Cancel drops
        ' it at the Else below.
        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active

        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        'Open the connection

        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If

        ' User presses OK in the dialog box - attempt to
        ' retrieve the data, else the user pressed Cancel and
        ' we do nothing 
        devAddr.ShowDialog()
        If devAddr.Tag = "Ok" Then
            NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
            NetworkManagementObj.Connection = myConn
            SetsbStatus(IDS_SCANNING_BUS)
            ' From here on errors go to L1 and report IDS_BUS_SCAN_FAILED. Errors raised earlier
            ' in the handler report through L0.
            On Error GoTo L1
            AddressArray = NetworkManagementObj.IndividualAddressScan(devAddr.DeviceAddress.Text)
            ' Format the returned data
            Dim strMsg As String = "Network scan with filter '" + devAddr.DeviceAddress.Text + "' found device(s):"
            ' Or evaluates both sides, which is harmless here because IsArray(Nothing) is False,
            ' so a Nothing result and a non-array result both log " none".
            If IsNothing(AddressArray) Or Not IsArray(AddressArray) Then
                strMsg = strMsg + " none"
            Else
                For ctr = LBound(AddressArray) To UBound(AddressArray)
                    ' Each address is converted to Int32 before Hex. For example, 4353 gives
                    ' "1101", padded through Add0 with width 4 after " 0x".
                    strMsg = strMsg + " 0x" + _
                        Add0(Hex(Convert.ToInt32(AddressArray(ctr))), 4)
                Next
            End If

            ' Save status message
            AddText(strMsg)
        Else
            myConn = Nothing
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_BUS_SCAN_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementIndividualAddressRead_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementIndividualAddressRead.Popup
        mnuNetworkManagementIndividualAddressRead_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Reads the individual address with no dialog, straight after opening an Active connection. As
    ''' in the bus scan, an open error code is only logged and the read is still attempted.
    ''' </summary>
    Public Sub mnuNetworkManagementIndividualAddressRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementIndividualAddressRead.Click

        ' Individual address read handler
        Dim ctr As Object

        On Error GoTo L0

        ' Create a new connection
        Dim myConnMgr As New EIBA.Interop.Falcon.ClassCreator
        Dim AddressArray As Object
        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject

        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        Dim EdiManager As New EIBA.Interop.Falcon.EdiManager
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active
        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If
        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If

        NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
        NetworkManagementObj.Connection = myConn
        SetsbStatus(IDS_READING_INDIVIDUAL_ADDRESS)
        On Error GoTo L1
        AddressArray = NetworkManagementObj.IndividualAddressRead()
        ' Format the returned data
        Dim strMsg As String
        ' vbCrLf starts the results on a new line. Each address is then added with a leading
        ' space, while the empty case appends "none" with no space.
        strMsg = "Individual address read" & vbCrLf
        If IsNothing(AddressArray) Or Not IsArray(AddressArray) Then
            strMsg = strMsg + "none"
        Else
            For ctr = LBound(AddressArray) To UBound(AddressArray)
                strMsg = strMsg + " 0x" + _
                    Add0(Hex(Convert.ToInt32(AddressArray(ctr))), 4)
            Next
        End If
        ' Save status message
        AddText(strMsg)
        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_PHYSICAL_ADDRESS_READ_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementIndividualAddressWrite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementIndividualAddressWrite.Popup
        mnuNetworkManagementIndividualAddressWrite_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Writes the typed individual address over a fresh Active connection. On both OK and Cancel
    ''' the handler drops the connection and NetworkManagementObj before returning to ready.
    ''' </summary>
    Public Sub mnuNetworkManagementIndividualAddressWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementIndividualAddressWrite.Click

        ' Individual address write handler
        On Error GoTo L0

        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim EdiManager As New EIBA.Interop.Falcon.EdiManager
        Dim myConnMgr As New EIBA.Interop.Falcon.ClassCreator
        Dim newDevAddress As frmDeviceAddress
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject

        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active

        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If
        newDevAddress = New frmDeviceAddress
        newDevAddress.ShowDialog()
        If newDevAddress.Tag = "Ok" Then
            NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
            NetworkManagementObj.Connection = myConn
            SetsbStatus(IDS_WRITING_INDIVIDUAL_ADDRESS)
            On Error GoTo L1

            ' The address is passed as the typed text, and the log echoes the same text.
            NetworkManagementObj.IndividualAddressWrite(newDevAddress.DeviceAddress.Text)
            AddText("Individual address write " + newDevAddress.DeviceAddress.Text + " done")
        End If

        myConn = Nothing
        NetworkManagementObj = Nothing
        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_PHYSICAL_ADDRESS_WRITE_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementDomainAddressScan_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressScan.Popup
        mnuNetworkManagementDomainAddressScan_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Checks whether the typed domain address is in use over a fresh Active connection.
    ''' DomainAddressScan returning True is logged as "not used" and False as "used".
    ''' </summary>
    Public Sub mnuNetworkManagementDomainAddressScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressScan.Click

        ' Domain address scan handler

        ' Create a new connection
        Dim myConnMgr As EIBA.Interop.Falcon.ClassCreator
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject
        Dim AddressCheck As Boolean
        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim newDomainScan As frmDomainAddress

        On Error GoTo L0

        myConnMgr = New EIBA.Interop.Falcon.ClassCreator

        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active
        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If

        newDomainScan = New frmDomainAddress
        newDomainScan.ShowDialog()
        If newDomainScan.Tag = "Ok" Then
            NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
            NetworkManagementObj.Connection = myConn
            SetsbStatus(IDS_SCANNING_DOMAIN_ADDRESS)
            On Error GoTo L1
            AddressCheck = NetworkManagementObj.DomainAddressScan(newDomainScan.DomainAddress.Text)

            Dim strMsg As String
            ' The log shows the address as GetVal parsed it, in hex through Add0 with width 4,
            ' while the call itself receives the raw text. For example, 513 is logged from Hex
            ' "201".
            strMsg = "Domain address '0x" + Add0(Hex(GetVal(newDomainScan.DomainAddress.Text)), 4) _
                + "' is "
            If AddressCheck = True Then
                strMsg = strMsg + "not used"
            Else
                strMsg = strMsg + "used"
            End If
            ' Save status message
            AddText(strMsg)
        Else
            myConn = Nothing
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_DOMAIN_ADDRESS_SCAN_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementDomainAddressRead_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressRead.Popup
        mnuNetworkManagementDomainAddressRead_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Reads back individual and domain address pairs over a fresh Active connection. Each element
    ''' of the result is expected to be a two-element Short array, and any other element logs "none"
    ''' in its place.
    ''' </summary>
    Public Sub mnuNetworkManagementDomainAddressRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressRead.Click

        ' Domain read handler

        On Error GoTo L0

        ' Create a new connection
        Dim complVal As Object
        Dim myConnMgr As New EIBA.Interop.Falcon.ClassCreator
        Dim DataArray As Object
        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim domainAddr As Short
        Dim ctr As Short
        Dim indiAddr As Short
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject

        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active
        If OpenFalconConnectionManager() = False Then
            Exit Sub
        End If

        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If

        NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
        NetworkManagementObj.Connection = myConn
        SetsbStatus(IDS_READING_DOMAIN_ADDRESS)
        On Error GoTo L1
        DataArray = NetworkManagementObj.DomainAddressRead()

        Dim strMsg As String = "DomainAddressRead" + IDS_NEW_LINE
        ' Format the returned data
        If IsNothing(DataArray) Or Not IsArray(DataArray) Then
            strMsg = strMsg + "none"
        Else
            ' The loop starts at 0 rather than LBound. Entries are appended with no separator, so
            ' several pairs run on in one log line.
            For ctr = 0 To UBound(DataArray)
                complVal = DataArray(ctr)

                ' Only a Short array (VarType Array + Short) of two elements is a pair. OrElse
                ' skips UBound for anything else.
                If VarType(complVal) <> (VariantType.Array Or VariantType.Short) OrElse UBound(complVal) <> 1 Then
                    strMsg = strMsg + "none"
                Else
                    ' Both values are preset to -1 and then overwritten from the pair, so the
                    ' preset never reaches the log.
                    indiAddr = -1
                    domainAddr = -1
                    ' The pair is a Short array, so an address above 0x7FFF arrives negative, fits
                    ' indiAddr and domainAddr, and Hex prints its four digits, e.g. 0x8105.
                    indiAddr = Convert.ToInt32(complVal(0))
                    domainAddr = Convert.ToInt32(complVal(1))

                    strMsg = strMsg + "Individual address = 0x" + Add0(Hex(indiAddr), 4) _
                        + ", Domain address = 0x" + Add0(Hex(domainAddr), 4)
                End If
            Next
        End If

        ' Save status message
        AddText(strMsg)

        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_DOMAIN_ADDRESS_READ_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    Public Sub mnuNetworkManagementDomainAddressWrite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressWrite.Popup
        mnuNetworkManagementDomainAddressWrite_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Sets the domain address of the device typed in the first dialog to the value from the second
    ''' dialog. Cancelling the first dialog drops the connection, while cancelling the second leaves
    ''' it held in the local variable until the handler returns.
    ''' </summary>
    Public Sub mnuNetworkManagementDomainAddressWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNetworkManagementDomainAddressWrite.Click

        ' Domain address write handler

        On Error GoTo L0
        Dim myConnMgr As New EIBA.Interop.Falcon.ClassCreator
        Dim openErrorCode As EIBA.Interop.Falcon.DeviceOpenError
        Dim newDevAddress As frmDeviceAddress
        Dim newDomainAddress As frmDomainAddress
        Dim myConn As EIBA.Interop.Falcon.ConnectionObject

        myConn = myConnMgr.CreateInstanceLic("Falcon.ConnectionObject.1", EIBA.Interop.Falcon.tagCLSCTX.CLSCTX_LOCAL_SERVER, "", "Demo")
        myConn.Mode = EIBA.Interop.Falcon.ConnectionMode.Active
        If OpenFalconConnectionManager() = False Then
            ' Here the new connection is released when the connection manager step fails, before
            ' the handler returns.
            myConn = Nothing
            Exit Sub
        End If

        openErrorCode = myConn.Open2("{" & m_sGuid & "}", m_sConnectionParameter)
        If openErrorCode <> EIBA.Interop.Falcon.DeviceOpenError.ERR_NONE Then
            AddText(CStr(DeviceOpenErrorText(openErrorCode)))
        End If
        newDevAddress = New frmDeviceAddress
        newDevAddress.ShowDialog()
        If newDevAddress.Tag = "Ok" Then
            newDomainAddress = New frmDomainAddress
            newDomainAddress.ShowDialog()
            If newDomainAddress.Tag = "Ok" Then
                NetworkManagementObj = New EIBA.Interop.Falcon.NetworkManagement
                NetworkManagementObj.Connection = myConn
                SetsbStatus(IDS_WRITING_DOMAIN_ADDRESS)
                On Error GoTo L1

                ' CShort parses each typed text, so "16" and "&H10" give the same value, and text
                ' that is not numeric or is outside the Short range raises an error that goes to
                ' L1.
                NetworkManagementObj.DomainAddressWrite(CShort(newDevAddress.DeviceAddress.Text), CShort(newDomainAddress.DomainAddress.Text))
                Dim strMsg As String
                ' The physical address is logged as typed. The domain address is logged as GetVal
                ' parsed it, in hex through Add0 with width 2.
                strMsg = "DomainAddressWrite with physical address " + newDevAddress.DeviceAddress.Text + _
                    " and domain address 0x" + Add0(Hex(GetVal(newDomainAddress.DomainAddress.Text)), 2) + " done."
                AddText(strMsg)
            End If
        Else
            myConn = Nothing
        End If

        SetsbStatus(IDS_READY)
        Exit Sub

L0:
        ShowError(Err.Description + " (returned 0x" + Hex(Err.Number) + ")!")
        Exit Sub
L1:
        ShowError(IDS_DOMAIN_ADDRESS_WRITE_FAILED + " (returned 0x" + Hex(Err.Number) + ")!")
    End Sub

    ''' <summary>
    ''' Asks a new ConnectionManager for a connection, passing an empty string and -1, and copies
    ''' its guidEdi and Parameters into m_sGuid and m_sConnectionParameter for the caller's Open2.
    ''' There is no path that returns False: the result is True once the copy completes, and an
    ''' error raised inside goes to the caller's On Error handler.
    ''' </summary>
    Public Function OpenFalconConnectionManager() As Boolean


        Dim connectionEstablished As Boolean
        Dim newFalconConnection As EIBA.Interop.Falcon.FalconConnection
        Dim myConnMgr As EIBA.Interop.Falcon.IConnectionManager = New EIBA.Interop.Falcon.ConnectionManager

        connectionEstablished = False

        newFalconConnection = myConnMgr.GetConnection("", -1)

        ' Guid.ToString gives the hyphenated form without braces, which the Open2 callers then
        ' wrap in braces.
        m_sGuid = newFalconConnection.guidEdi.ToString()

        'connection parameter string will be empty, if system registered EDI does not need this information
        If newFalconConnection.Parameters <> "" Then
            m_sConnectionParameter = newFalconConnection.Parameters
        Else
            m_sConnectionParameter = ""
        End If

        connectionEstablished = True
        OpenFalconConnectionManager = connectionEstablished
    End Function

    ''' <summary>
    ''' The last inputs of the function property dialog. Both the invoke handler and the read state
    ''' handler prefill the dialog from this set and store the confirmed values back into it.
    ''' </summary>
    Private _propertyAccessInvokeFunctionData As String

    Private _propertyAccessInvokeFunctionObjectID As Integer
    Private _propertyAccessInvokeFunctionPropertyID As Integer

    Private _propertyAccessReadFunctionData As String

    Private _propertyAccessReadFunctionObjectID As Integer
    Private _propertyAccessReadFunctionPropertyID As Integer
    ''' <summary>
    ''' Prefills the dialog with the remembered inputs and, on OK, stores the new inputs before the
    ''' call, so they carry over to the next dialog even when the call fails. Cancel changes nothing
    ''' and calls nothing.
    ''' </summary>
    Private Sub mnuPropertyAccessInvokeFunctionProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPropertyAccessInvokeFunctionProp.Click

        Dim frm As frmFunctionProperty = New frmFunctionProperty
        frm.ObjectID = _propertyAccessInvokeFunctionObjectID
        frm.PropertyID = _propertyAccessInvokeFunctionPropertyID
        frm.Data = _propertyAccessInvokeFunctionData
        frm.Text = "Invoke function property"
        Dim data As Object ' is not used by this method... only provided for data types like strings with the same param passing behaviour
        If (frm.ShowDialog() = DialogResult.OK) Then
            _propertyAccessInvokeFunctionObjectID = frm.ObjectID
            _propertyAccessInvokeFunctionPropertyID = frm.PropertyID
            _propertyAccessInvokeFunctionData = frm.Data
            Dim sText As String = "InvokeFunctionProperty "
            Dim returnCode As Long
            ' Resume Next lets a failing call continue with Err set, and it stays in effect to the
            ' end of the handler, so an error in AddText is skipped as well.
            On Error Resume Next
            returnCode = PropertyAccessObj.InvokeFunctionProperty( _
                _propertyAccessInvokeFunctionObjectID, _
                _propertyAccessInvokeFunctionPropertyID, _
                _propertyAccessInvokeFunctionData, _
                data)
            ' An Err.Number of 0 after the call is taken as success.
            If Err.Number() = 0 Then
                ' ToString("x2") gives lowercase hex with at least two digits. For example, 5
                ' gives "05", 255 gives "ff" and 4096 gives "1000".
                sText = sText + "succeeded. ReturnCode=0x" + returnCode.ToString("x2")
                sText = sText + " Data=" + VariantToString(data)
            Else
                ' The error number is shown in the same format, and a negative Integer prints as
                ' its two's complement; for example, -1 gives "ffffffff".
                sText = sText + "failed Errorcode=0x" + Err.Number.ToString("x2") _
                    + " Description=" + Err.Description
            End If
            AddText(sText)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same dialog and the same remembered inputs as the invoke handler, but calls
    ''' ReadFunctionProperty. Its success and failure are logged the same way, under the
    ''' "ReadFunctionPropertyState" prefix.
    ''' </summary>
    Private Sub mnuPropertyAccessReadFunctionState_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPropertyAccessReadFunctionState.Click
        Dim frm As frmFunctionProperty = New frmFunctionProperty
        frm.ObjectID = _propertyAccessInvokeFunctionObjectID
        frm.PropertyID = _propertyAccessInvokeFunctionPropertyID
        frm.Data = _propertyAccessInvokeFunctionData
        frm.Text = "Read function property"
        Dim data As Object ' is not used by this method... only provided for data types like strings with the same param passing behaviour
        If (frm.ShowDialog() = DialogResult.OK) Then
            _propertyAccessInvokeFunctionObjectID = frm.ObjectID
            _propertyAccessInvokeFunctionPropertyID = frm.PropertyID
            _propertyAccessInvokeFunctionData = frm.Data
            Dim sText As String = "ReadFunctionPropertyState "
            Dim returnCode As Long
            ' As in the invoke handler, Resume Next lets the handler check Err after the call
            ' instead of jumping to a label, and it stays active for the logging that follows.
            On Error Resume Next
            returnCode = PropertyAccessObj.ReadFunctionProperty( _
                _propertyAccessInvokeFunctionObjectID, _
                _propertyAccessInvokeFunctionPropertyID, _
                _propertyAccessInvokeFunctionData, _
                data)
            ' An Err.Number of 0 after the call is taken as success, and the return code and data
            ' are then logged.
            If Err.Number() = 0 Then
                sText = sText + "succeeded. ReturnCode=0x" + returnCode.ToString("x2")
                sText = sText + " Data=" + VariantToString(data)
            Else
                sText = sText + "failed Errorcode=0x" + Err.Number.ToString("x2") _
                    + " Description=" + Err.Description
            End If
            AddText(sText)
        End If
    End Sub

End Class
