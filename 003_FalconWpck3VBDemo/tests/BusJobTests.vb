''' <summary>
''' The menus that reach the bus, used as a person would: each dialog filled in and its log line
''' read. They share the program's one main form and the simulated bus, so each leaves what it
''' opened closed and what it changed on the bus as it found it.
''' </summary>
Public Class BusJobTests

    ''' <summary>
    ''' Runs one menu click under the given script, or under an empty one, and returns only the log
    ''' text that click added. An empty script has no steps, so any message box that appears is read
    ''' into Boxes and closed. Call is needed because a VB statement cannot start with an If(...)
    ''' expression.
    ''' </summary>
    Private Shared Function Use(ByVal item As MenuItem, Optional ByVal script As UiScript = Nothing) As String
        Return UiScript.LogOf(Sub() Call If(script, New UiScript()).Run(Sub() item.PerformClick()))
    End Function

    ''' <summary>
    ''' Builds a script with one step, which fills the device-address dialog and presses OK. It
    ''' returns the script so callers can chain more steps, such as the Answer used when opening
    ''' property access.
    ''' </summary>
    Private Shared Function DeviceAddress(ByVal address As String) As UiScript
        Return New UiScript().On(Of frmDeviceAddress)(Sub(f)
                                                          f.DeviceAddress.Text = address
                                                          f.BtOK.PerformClick()
                                                      End Sub)
    End Function

    ''' <summary>
    ''' Passing an existing script appends the domain step after that script's steps, and steps play
    ''' in the order they were added. This lets the device-address dialog and then the
    ''' domain-address dialog be filled within a single menu click.
    ''' </summary>
    Private Shared Function DomainAddress(ByVal address As String, Optional ByVal script As UiScript = Nothing) As UiScript
        Return If(script, New UiScript()).On(Of frmDomainAddress)(Sub(f)
                                                                      f.DomainAddress.Text = address
                                                                      f.BtOK.PerformClick()
                                                                  End Sub)
    End Function

    ''' <summary>
    ''' The checkbox is set before the address and data are typed. The priority is picked by its
    ''' display text, so the string must match an item in cboPriority.
    ''' </summary>
    Private Shared Function WriteGroupData(ByVal address As String, ByVal priority As String, ByVal data As String, Optional ByVal lessThan7Bits As Boolean = False) As UiScript
        Return New UiScript().On(Of frmGroupdataWrite)(Sub(f)
                                                           f.LessThan7Bits.Checked = lessThan7Bits
                                                           f.GroupAddress.Text = address
                                                           f.cboPriority.SelectedItem = priority
                                                           f.Data.Text = data
                                                           f.BtOK.PerformClick()
                                                       End Sub)
    End Function

    ''' <summary>
    ''' Same pattern as the write helper, without the data field, for both the synchronous and the
    ''' asynchronous read menus.
    ''' </summary>
    Private Shared Function ReadGroupData(ByVal address As String, ByVal priority As String) As UiScript
        Return New UiScript().On(Of frmGroupdataRead)(Sub(f)
                                                          f.GroupAddress.Text = address
                                                          f.cboPriority.SelectedItem = priority
                                                          f.BtOK.PerformClick()
                                                      End Sub)
    End Function

    <Fact>
    Public Sub GroupDataOpensConfirmedOrPlainWritesReadsAndCloses()
        ' Answering Yes to the box that the open shows selects the confirmed variant. The open
        ' logs a status line before "Group data initialized".
        Dim log As String = Use(fMainForm.mnuGroupDataOpen, New UiScript().Answer(DialogResult.Yes))
        Assert.Equal("Status: ReinitializeBcu, Data =  0" & vbCrLf & "Group data initialized" & vbCrLf, log)
        Assert.IsType(Of EIBA.Interop.Falcon.ConfirmedGroupData)(fMainForm.GroupDataObj)
        ' Group data is closed before the reopen, and the reopen answers No, so the plain
        ' GroupData type gets created.
        Use(fMainForm.mnuGroupDataClose)
        log = Use(fMainForm.mnuGroupDataOpen, New UiScript().Answer(DialogResult.No))
        Assert.Contains("Group data initialized", log)
        Assert.IsType(Of EIBA.Interop.Falcon.GroupData)(fMainForm.GroupDataObj)

        ' The data mixes hex and decimal and uses a comma separator: 0x12 and 52 become the bytes
        ' 0x12 and 0x34. The synchronous read below reads back exactly these bytes.
        Dim script As UiScript = WriteGroupData("1/2/3", "High", "0x12, 52")
        ' A successful write adds nothing to the log and raises no message box.
        Assert.Equal("", Use(fMainForm.mnuGroupDataWrite, script))
        Assert.Empty(script.Boxes)
        script = WriteGroupData("1/2/3", "High", "0x40", lessThan7Bits:=True)
        ' With the checkbox set, the write of 0x40 reports InvalidMessage as an extended error in
        ' the log.
        Assert.Equal("Extended error writing group data: InvalidMessage" & vbCrLf, Use(fMainForm.mnuGroupDataWrite, script))
        ' This reads the value written above. The priority logged is the one picked in the read
        ' dialog, not the write's High.
        log = Use(fMainForm.mnuGroupDataReadSynchron, ReadGroupData("1/2/3", "Alarm"))
        Assert.Equal("ReadSync: GroupAddress = 1/2/3, RoutingCnt = 6, Priority = Alarm, Data = 0x12 0x34" & vbCrLf, log)
        script = ReadGroupData("1/2/3", "Low")
        ' An asynchronous read logs nothing during the click and shows no box, so its reply is not
        ' part of the returned text.
        Assert.Equal("", Use(fMainForm.mnuGroupDataRead, script))
        Assert.Empty(script.Boxes)
        ' Closing here puts the menus back as the other tests expect, with Open enabled again.
        Assert.Equal("Group data closed" & vbCrLf, Use(fMainForm.mnuGroupDataClose))
        Assert.True(fMainForm.mnuGroupDataOpen.Enabled)
    End Sub

    <Fact>
    Public Sub GroupDataReadSynchronOfAnAddressNeverWrittenShowsTheError()
        Use(fMainForm.mnuGroupDataOpen, New UiScript().Answer(DialogResult.No))
        Dim script As UiScript = ReadGroupData("1/7/200", "System")
        ' No write to this address happened earlier, so the synchronous read fails with a message
        ' box.
        Dim log As String = Use(fMainForm.mnuGroupDataReadSynchron, script)
        ' Group data is closed before any assertion, so a failing assert cannot leave it open on
        ' the shared main form.
        Use(fMainForm.mnuGroupDataClose)
        ' Only the prefix is checked, because the returned code after "0x" is not pinned by this
        ' test.
        Assert.StartsWith("No device answered the read of group address 1/7/200 (returned 0x", log)
        ' The box text equals the log line without its trailing CRLF, and exactly one box was
        ' shown.
        Assert.Equal({log.TrimEnd()}, script.Boxes)
    End Sub

    <Fact>
    Public Sub MemoryAccessOpensWritesReadsAndCloses()
        Assert.Equal("Memory access successfully opened" & vbCrLf, Use(fMainForm.mnuMemoryAccessOpen, DeviceAddress("1.1.1")))
        ' "1 2,0x03" writes the three bytes 1, 2 and 3 at 0x100, 0x101 and 0x102.
        Dim log As String = Use(fMainForm.mnuMemoryAccessWrite, New UiScript().On(Of frmMemoryWrite)(Sub(f)
                                                                                                           f.MemoryAddress.Text = "0x100"
                                                                                                           f.Data.Text = "1 2,0x03"
                                                                                                           f.BtOK.PerformClick()
                                                                                                       End Sub))
        Assert.Equal("Memory Write successful" & vbCrLf, log)
        log = Use(fMainForm.mnuMemoryAccessWrite, New UiScript().On(Of frmMemoryWrite)(Sub(f)
                                                                                       f.MemoryAddress.Text = "0x200"
                                                                                       ' Forty values, 1 through 40, written at 0x200 still
                                                                                       ' give a single success line.
                                                                                       f.Data.Text = String.Join(" ", Enumerable.Range(1, 40))
                                                                                       f.BtOK.PerformClick()
                                                                                   End Sub))
        Assert.Equal("Memory Write successful" & vbCrLf, log)
        ' Decimal 255 is 0x00FF. Reading 5 bytes covers 0xFF through 0x103: 0xFF and 0x103 hold 0,
        ' and 0x100..0x102 hold the 1, 2, 3 written above.
        log = Use(fMainForm.mnuMemoryAccessRead, New UiScript().On(Of frmMemoryRead)(Sub(f)
                                                                                         f.MemoryAddress.Text = "255"
                                                                                         f.MACount.Text = "5"
                                                                                         f.BtOK.PerformClick()
                                                                                     End Sub))
        Assert.Equal("Memory Read: Address = 0x00FF, Data = 0x00 0x01 0x02 0x03 0x00" & vbCrLf, log)
        Assert.Equal("Memory access successfully closed" & vbCrLf, Use(fMainForm.mnuMemoryAccessClose))
    End Sub

    <Fact>
    Public Sub MemoryAccessOpenToAnAddressWithoutDeviceReportsTheOpenError()
        Dim script As UiScript = DeviceAddress("1.1.99")
        Dim log As String = Use(fMainForm.mnuMemoryAccessOpen, script)
        ' The close comes before the assertions so the shared state is restored even if they fail.
        Use(fMainForm.mnuMemoryAccessClose)
        ' Exactly one message box was shown, and the same text also starts the log.
        Assert.Equal({"Extended error opening memory access (DeviceOpenErrorInvalidDevice)!"}, script.Boxes)
        Assert.StartsWith("Extended error opening memory access (DeviceOpenErrorInvalidDevice)!", log)
    End Sub

    <Fact>
    Public Sub PropertyAccessWritesReadsInvokesReadsStateAndCloses()
        ' Answering No to the open's question gives a Passive connection, while the connectionless
        ' test answers Yes and gets Active.
        Dim log As String = Use(fMainForm.mnuPropertyAccessOpen, DeviceAddress("1.1.2").Answer(DialogResult.No))
        Assert.Equal("Property access successfully opened" & vbCrLf, log)
        Assert.Equal(EIBA.Interop.Falcon.ConnectionMode.Passive, fMainForm.PropertyAccessObj.Connection.Mode)
        ' Four bytes for two PT_INT elements means two bytes per element: index 1 gets 0x01 0x02
        ' and index 2 gets 0x03 0x04.
        log = Use(fMainForm.mnuPropertyAccessWrite, New UiScript().On(Of frmPropertyWrite)(Sub(f)
                                                                                               f.ObjectId.Text = "1"
                                                                                               f.PropertyId.Text = "11"
                                                                                               f.cboDatatype.SelectedItem = "PT_INT"
                                                                                               f.Index.Text = "1"
                                                                                               f.Elements.Text = "2"
                                                                                               f.Data.Text = "0x01 0x02 0x03 0x04"
                                                                                               f.BtOK.PerformClick()
                                                                                           End Sub))
        ' Decimal entries appear in hex in the log: PropertyId 11 becomes 0xB, and PT_INT is
        ' logged as datatype 0x3.
        Assert.Equal("Property write: ObjId = 0x1 PropId = 0xB Datatype = 0x3 Index = 0x1 Elements = 0x2" & vbCrLf, log)
        ' Reading two elements from index 2 returns 0x03 0x04, written above, followed by 0x00
        ' 0x00 for index 3, which was never written.
        log = Use(fMainForm.mnuPropertyAccessRead, New UiScript().On(Of frmPropertyRead)(Sub(f)
                                                                                             f.ObjectId.Text = "1"
                                                                                             f.PropertyId.Text = "11"
                                                                                             f.cboDatatype.SelectedItem = "PT_INT"
                                                                                             f.Index.Text = "2"
                                                                                             f.Elements.Text = "2"
                                                                                             f.BtOK.PerformClick()
                                                                                         End Sub))
        Assert.Equal("Property Read: ObjId = 0x1 PropId = 0xB Datatype = 0x3 Index = 0x2 Elements = 0x2, Data = 0x03 0x04 0x00 0x00" & vbCrLf, log)
        ' This dialog is filled through its ObjectID, PropertyID and Data properties and confirmed
        ' with its AcceptButton. The log echoes the data in lowercase hex with a trailing space.
        log = Use(fMainForm.mnuPropertyAccessInvokeFunctionProp, New UiScript().On(Of frmFunctionProperty)(Sub(f)
                                                                                                               f.ObjectID = 2
                                                                                                               f.PropertyID = 3
                                                                                                               f.Data = "0x01 0xA0"
                                                                                                               f.AcceptButton.PerformClick()
                                                                                                           End Sub))
        Assert.Equal("InvokeFunctionProperty succeeded. ReturnCode=0x00 Data=0x01 0xa0 " & vbCrLf, log)
        ' With Data left empty, the state read answers with the same two bytes the invoke above
        ' sent.
        log = Use(fMainForm.mnuPropertyAccessReadFunctionState, New UiScript().On(Of frmFunctionProperty)(Sub(f)
                                                                                                              f.Data = ""
                                                                                                              f.AcceptButton.PerformClick()
                                                                                                          End Sub))
        Assert.Equal("ReadFunctionPropertyState succeeded. ReturnCode=0x00 Data=0x01 0xa0 " & vbCrLf, log)
        Assert.Equal("Property access successfully closed" & vbCrLf, Use(fMainForm.mnuPropertyAccessClose))
    End Sub

    <Fact>
    Public Sub PropertyAccessOpensConnectionless()
        Dim log As String = Use(fMainForm.mnuPropertyAccessOpen, DeviceAddress("1.1.2").Answer(DialogResult.Yes))
        Assert.Equal(EIBA.Interop.Falcon.ConnectionMode.Active, fMainForm.PropertyAccessObj.Connection.Mode)
        ' Property access is closed before the log is checked, for the same reason as in the
        ' failing-open tests.
        Use(fMainForm.mnuPropertyAccessClose)
        Assert.Equal("Property access successfully opened" & vbCrLf, log)
    End Sub

    <Fact>
    Public Sub NetworkManagementScansTheBusWithAFilter()
        Dim script As UiScript = DeviceAddress("1.1")
        ' The dot in "0x11.." matches any character, so the third device's low digits are left
        ' open while the first, second and last are fixed.
        Assert.Matches("^Network scan with filter '1.1' found device\(s\): 0x1101 0x1102 0x11.. 0x110A" & vbCrLf & "$", Use(fMainForm.mnuNetworkManagementScanBus, script))
        ' A filter that matches no device still logs a line, ending in "none".
        Assert.Equal("Network scan with filter '2' found device(s): none" & vbCrLf, Use(fMainForm.mnuNetworkManagementScanBus, DeviceAddress("2")))
    End Sub

    <Fact>
    Public Sub NetworkManagementReadsAndWritesTheIndividualAddress()
        Assert.Equal("Individual address read" & vbCrLf & " 0x1105" & vbCrLf, Use(fMainForm.mnuNetworkManagementIndividualAddressRead))
        Assert.Equal("Individual address write 1.1.7 done" & vbCrLf, Use(fMainForm.mnuNetworkManagementIndividualAddressWrite, DeviceAddress("1.1.7")))
        ' The read is taken while the address is 1.1.7, so it reports 0x1107.
        Dim log As String = Use(fMainForm.mnuNetworkManagementIndividualAddressRead)
        ' The write of 1.1.5 comes before the assertion, putting the bus back as it was found even
        ' if the check fails.
        Use(fMainForm.mnuNetworkManagementIndividualAddressWrite, DeviceAddress("1.1.5"))
        Assert.Equal("Individual address read" & vbCrLf & " 0x1107" & vbCrLf, log)
    End Sub

    <Fact>
    Public Sub NetworkManagementScansReadsAndWritesDomainAddresses()
        ' The decimal "2" is logged as 0x0002, and "0x99" below as 0x0099, so both forms of entry
        ' are accepted.
        Assert.Equal("Domain address '0x0002' is used" & vbCrLf, Use(fMainForm.mnuNetworkManagementDomainAddressScan, DomainAddress("2")))
        Assert.Equal("Domain address '0x0099' is not used" & vbCrLf, Use(fMainForm.mnuNetworkManagementDomainAddressScan, DomainAddress("0x99")))
        Assert.Equal("DomainAddressRead" & vbCrLf & "Individual address = 0x1105, Domain address = 0x0002" & vbCrLf, Use(fMainForm.mnuNetworkManagementDomainAddressRead))
        ' The device-address dialog comes first and the domain dialog second. Decimal 4357 is
        ' 0x1105, the individual address the domain read reports.
        Assert.Equal("DomainAddressWrite with physical address 4357 and domain address 0x07 done." & vbCrLf, Use(fMainForm.mnuNetworkManagementDomainAddressWrite, DomainAddress("7", DeviceAddress("4357"))))
        Dim log As String = Use(fMainForm.mnuNetworkManagementDomainAddressRead)
        ' The domain address is restored to 2 before asserting on the read taken while it was 7.
        Use(fMainForm.mnuNetworkManagementDomainAddressWrite, DomainAddress("2", DeviceAddress("4357")))
        Assert.Equal("DomainAddressRead" & vbCrLf & "Individual address = 0x1105, Domain address = 0x0007" & vbCrLf, log)
    End Sub
End Class
