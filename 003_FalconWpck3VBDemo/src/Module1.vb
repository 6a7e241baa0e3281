' Shared state for the demo lives here: the main form that Main runs, the selected port and PEI
' type, the IP access settings, text lookup tables and status strings read from the resource file.
' LoadResStrings replaces a form's captions, tooltips and font using numeric resource ids kept in
' Tag, Text or tooltip properties. ParseData splits typed byte lists and converts each token
' through GetVal, which signals a bad token with -1. VariantToString turns an array back into
' "0x.." text, and Add0 left-pads text with zeros.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports EIBA.Interop.Falcon

Module Module1

#Region "Globals"

    ''' <summary>
    ''' The form is created when the module's fields are initialized, and Main hands this same
    ''' instance to Application.Run, so the message loop lasts as long as this form.
    ''' </summary>
    Public fMainForm As New frmMain

    Public Port As PortNumber
    Public OpenPort As PortNumber

    ' IDS define button acc. to MS-Standards --------------------------------------------
    Public Const ID_OK As Short = 1
    Public Const ID_CANCEL As Short = 0
    Public Const IDS_OK As String = "Ok"
    Public Const IDS_CANCEL As String = "Cancel"

    ' IDS defines for error messages on opening default device -------------------------
    Public Const ID_GROUPDATA_ALREADY_OPEN As String = "Group data transfer is already open!"

    'IDS defines for changes of screens and windows -------------------------------------
    Public Const IDS_INFO_GROUPDATA_OPEN As String = "Group data successfully opened"
    Public Const IDS_INFO_GROUPDATA_CLOSE As String = "Group data successfully closed"
    Public Const IDS_INFO_MEMORYACCESS_OPEN As String = "Memory Access successfully opened"
    Public Const IDS_INFO_MEMORYACCESS_CLOSE As String = "Memory Access successfully closed"


    '    Text constants and enums for various configurable fields
    Public Const DeviceOpenErrorPrefix As String = "DeviceOpenError"
    Public Const DeviceWriteErrorPrefix As String = "DeviceWriteError"
    Public Const PortNumberPrefix As String = "PortNumber"
    Public Const PriorityPrefix As String = "Priority"

    Public Const FalconLicKey As String = "Demo"

    ''' <summary>
    ''' Held as Short rather than the enum type, so it starts at the numeric value of PeiTypeNone.
    ''' </summary>
    Public gPeiType As Short = PeiType.PeiTypeNone

    Public gPortNumber As PortNumber = PortNumber.Com1

    ' Configurable EIB access parameters for the Falcon IP access
    Public Const gsEibLibIpEdiGuid As String = "{EE530A02-D041-11d4-8B6E-0000E86A80B2}"
    ''' <summary>
    ''' Unlike the GUID above, these are fields rather than constants, so their defaults can be
    ''' replaced at run time; the ports are kept as text.
    ''' </summary>
    Public EibLibIpAddress As String = "192.168.200.1"
    Public EibLibIpProtocolType As Short = IpProtocolType.IpTunnel
    Public EibLibIpConfigPort As String = "50000"
    Public EibLibIpReadPort As String = "50001"
    Public EibLibIpWritePort As String = "50002"

    ''' <summary>
    ''' Declared as Object, so callers index these tables late-bound, which Option Strict Off
    ''' permits.
    ''' </summary>
    Public DeviceOpenErrorText As Object = New Object() {"NoError", _
                                                 "UnexpectedError", _
                                                 "AlreadyOpenWithDifferentMode", _
                                                 "InvalidMode", _
                                                 "DriverOpenError", _
                                                 "BcuInitializeError", _
                                                 "InvalidDevice", _
                                                 "CreateInstanceError", _
                                                 "UnableToChangeMode"}

    Public DeviceWriteErrorText As Object = New Object() {"NoError", _
                                                  "WriteError", _
                                                  "InvalidMessage", _
                                                  "DriverNotOpen", _
                                                  "QueueOverflow", _
                                                  "UnexpectedError"}

    Public PortNumberText As Object = New Object() {"NoComSelected", _
                                            "Com1", _
                                            "Com2", _
                                            "Com3", _
                                            "Com4", _
                                            "LoopBack"}

    Public PriorityText As Object = New Object() {"System", _
                                          "High", _
                                          "Alarm", _
                                          "Low"}

#End Region

#Region "Resources"
    Public IDS_NEW_LINE As String = vbCrLf

    ''' <summary>
    ''' Each string is read once, when the module's fields are initialized; the resource file is not
    ''' read again when these fields are used later.
    ''' </summary>
    Public IDS_READY As String = LoadResString(1300)
    Public IDS_SCANNING_BUS As String = LoadResString(1340)
    Public IDS_ERROR As String = LoadResString(1400)
    Public IDS_READING_INDIVIDUAL_ADDRESS As String = LoadResString(1341)
    Public IDS_SCANNING_DOMAIN_ADDRESS As String = LoadResString(1342)
    Public IDS_OPENING_PROPERTY_ACCESS As String = LoadResString(1502)
    Public IDS_READING_PROPERTY As String = LoadResString(1330)
    Public IDS_WRITING_PROPERTY As String = LoadResString(1331)
    Public IDS_OPENING_GROUP_DATA As String = LoadResString(1500)
    Public IDS_READING_GROUP_DATA_SYNCHRON As String = LoadResString(1310)
    Public IDS_WRITING_GROUP_DATA As String = LoadResString(1311)
    Public IDS_GROUP_DATA_INITIALIZED As String = LoadResString(1312)
    Public IDS_GROUP_DATA_CLOSED As String = LoadResString(1313)
    Public IDS_EXTENDED_ERROR_READING_GROUP_DATA As String = LoadResString(1314)
    Public IDS_EXTENDED_ERROR_WRITING_GROUP_DATA As String = LoadResString(1315)
    Public IDS_OPENING_MEMORY_ACCESS As String = LoadResString(1501)
    Public IDS_READING_FROM_MEMORY As String = LoadResString(1320)
    Public IDS_WRITING_TO_MEMORY As String = LoadResString(1321)
    Public IDS_READING_DOMAIN_ADDRESS As String = LoadResString(1316)
    Public IDS_WRITING_DOMAIN_ADDRESS As String = LoadResString(1317)
    Public IDS_WRITING_INDIVIDUAL_ADDRESS As String = LoadResString(1343)

    Public IDS_MEMORY_ACCESS_OPEN_FAILED As String = LoadResString(1420)
    Public IDS_GROUP_DATA_OPEN_FAILED As String = LoadResString(1421)
    Public IDS_PROPERTY_ACCESS_OPEN_FAILED As String = LoadResString(1422)
    Public IDS_PHYSICAL_ADDRESS_READ_FAILED As String = LoadResString(1410)
    Public IDS_PHYSICAL_ADDRESS_WRITE_FAILED As String = LoadResString(1411)
    Public IDS_DOMAIN_ADDRESS_READ_FAILED As String = LoadResString(1412)
    Public IDS_DOMAIN_ADDRESS_WRITE_FAILED As String = LoadResString(1413)
    Public IDS_DOMAIN_ADDRESS_SCAN_FAILED As String = LoadResString(1414)
    Public IDS_BUS_SCAN_FAILED As String = LoadResString(1415)

#End Region

    Public Sub Main()
        ' now show the form on the screen
        System.Windows.Forms.Application.Run(fMainForm)
    End Sub

    ''' <summary>
    ''' Under On Error Resume Next a failing statement is skipped, so a control whose Tag or text is
    ''' not a valid resource id keeps its design-time text, and the loop goes on to the next
    ''' control.
    ''' </summary>
    Public Sub LoadResStrings(ByRef frm As System.Windows.Forms.Form)
        On Error Resume Next
        Dim ctrl As System.Windows.Forms.Control
        Dim i As Short
        Dim objFont As Object
        Dim objTabStrip As Object ' AxComctlLib.TabStrip
        Dim objToolbar As Object  ' AxComctlLib.Toolbar
        Dim objListView As Object ' AxComctlLib.ListView
        Dim objItem As Object

        ' The form's caption id comes from its Tag.
        frm.Text = LoadResString(CShort(frm.Tag))

        '    load custom font: a Font is read-only, so one is made from the translated name and size
        objFont = New System.Drawing.Font(LoadResString(20), CShort(LoadResString(21)))

        '    load captions and tooltips
        For Each ctrl In frm.Controls
            ' The font built from resource 20 (name) and 21 (size) is applied to every control,
            ' including ones whose text is not translated.
            ctrl.Font = objFont
            ' TypeName gives the control's runtime class name, so dispatch depends on these exact
            ' name strings.
            Select Case TypeName(ctrl)
                Case "Label"
                    ctrl.Text = LoadResString(CShort(ctrl.Tag))
                Case "Menu"
                    ' Menus hold their resource id in their own Text rather than in Tag.
                    ctrl.Text = LoadResString(CShort(ctrl.Text))
                Case "AxTabStrip"
                    objTabStrip = ctrl
                    For Each objItem In objTabStrip.Tabs
                        objItem.Caption = LoadResString(CShort(objItem.Tag))
                        ' The tooltip text holds the id and is overwritten with the translated
                        ' text.
                        objItem.ToolTipText = LoadResString(CShort(objItem.ToolTipText))
                    Next

                Case "AxToolbar"
                    objToolbar = ctrl
                    For Each objItem In objToolbar.Buttons
                        objItem.ToolTipText = LoadResString(CShort(objItem.ToolTipText))
                    Next

                Case "AxListView"
                    objListView = ctrl
                    For Each objItem In objListView.ColumnHeaders
                        objItem.Text = LoadResString(CShort(objItem.Tag))
                    Next

                Case Else
                    ' Resetting i matters because if Val fails its assignment is skipped, and
                    ' without the reset the previous control's id would be applied to this
                    ' control.
                    i = 0
                    i = Val(ctrl.Tag)

                    ' Val returns 0 for text that does not start with a number, so such tags leave
                    ' the text unchanged.
                    If i > 0 Then
                        ctrl.Text = LoadResString(i)
                    End If
                    i = 0


                    ' ToolTip1 is looked up late-bound on the form; the tooltip text set at design
                    ' time is taken as a resource id, and a form without ToolTip1 just raises an
                    ' error that is skipped.
                    i = Val(CObj(frm).ToolTip1.GetToolTip(ctrl))

                    If i > 0 Then
                        CObj(frm).ToolTip1.SetToolTip(ctrl, LoadResString(i))
                    End If

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Element 0 of the result is the count and elements 1 to count are the values, with any unused
    ''' slots zero; "0x10, 5" gives 2, 16, 5. On a bad token element 0 is -1 and the values parsed
    ''' so far stay in place.
    ''' </summary>
    Public Function ParseData(ByRef sData As String) As Object
        Dim iDegree As Integer
        ' Indices 0 to 33 at first: element 0 for the count, and the array grows when more values
        ' come.
        Dim lbytes(33) As Integer
        Dim lCount As Integer
        Dim lLength As Integer
        Dim sChar As String
        Dim [sByte] As String
        Dim sValue As String
        Dim iValue As Integer

        sValue = sData
        lLength = Len(sValue)

        lCount = 1
        iDegree = 0
        While lCount <= lLength
            sChar = Mid(sValue, lCount, 1)
            ' Spaces and commas both separate tokens; a run of them is skipped one character at a
            ' time.
            If sChar = " " Or sChar = "," Then
                lCount = lCount + 1
            Else
                Dim lStartPos As Integer = lCount
                Dim lNumChars As Integer = 0
                ' lNumChars counts from the token's first character until a separator or the end
                ' of the text, so for "12 3" it stops at 2 and the token is "12".
                Do
                    lNumChars = lNumChars + 1
                    sChar = Mid(sValue, lStartPos + lNumChars, 1)
                Loop Until Not CBool((lStartPos + lNumChars) <= lLength) Or sChar = " " Or sChar = ","

                [sByte] = Mid(sValue, lStartPos, lNumChars)

                iValue = GetVal([sByte])
                ' GetVal returns -1 when conversion fails, so a negative result aborts the parse.
                If iValue < 0 Then
                    GoTo ErrHandler
                End If

                iDegree = iDegree + 1
                ' Once more than 33 values are read, the array grows by one slot per value.
                If iDegree > UBound(lbytes) Then ReDim Preserve lbytes(iDegree)
                lbytes(iDegree) = iValue

                lCount = lCount + lNumChars
            End If
        End While
        lbytes(0) = iDegree

        ParseData = CopyArray(lbytes)
        Exit Function

ErrHandler:
        MsgBox("Error parsing data string = " & sData, MsgBoxStyle.Exclamation)
        lbytes(0) = -1
        ParseData = CopyArray(lbytes)
    End Function

    ''' <summary>
    ''' Text shorter than lDigits gets zeros on the left, so ("A", 2) gives "0A"; longer text comes
    ''' back unchanged, and Data itself is not modified.
    ''' </summary>
    Public Function Add0(ByRef Data As String, ByRef lDigits As Integer) As String

        Dim lCount As Integer
        ' Adds 0 to beginning of string
        Dim lLength As Integer

        Dim sData As String
        sData = Data
        lLength = Len(Data)
        If lLength < lDigits Then
            For lCount = 1 To lDigits - lLength
                sData = "0" & sData
            Next lCount
        End If
        Add0 = sData
    End Function

    Public Function GetVal(ByRef sText As String) As Integer
        ' converts a "Decimal" or "0x20" string into decimal
        On Error GoTo ResetOnError
        Dim i As Integer
        ' The test finds "0x" anywhere in the text, but the first two characters are the ones
        ' removed before hex conversion.
        If InStr(1, sText, "0x", CompareMethod.Text) > 0 Then
            i = Val("&H" & Right(sText, Len(sText) - 2))
        Else
            i = Val(sText)
        End If
        ' Negative results are wrapped into the 16-bit unsigned range: "-1" gives 65535.
        If i < 0 Then
            i = 65536 + i
        End If
        ' Returning here keeps a successful call from falling through into the error label, which
        ' is reached only when a conversion raises an error.
        Return i
ResetOnError:
        Return -1
    End Function


    ''' <summary>
    ''' Turns a Boolean into 1 or 0 as a Short.
    ''' </summary>
    Public Function IsTrue(ByRef t As Boolean) As Short
        If t Then
            Return 1
        Else
            Return 0
        End If
    End Function


    Public Function VariantToString(ByVal Data) As String
        Dim sTemp As String = ""

        If IsArray(Data) Then
            Dim i As Integer

            ' Each element is converted to Integer; a failed conversion jumps to ResetError, so
            ' the whole result becomes the failure text instead of a partial string.
            For Each i In Data
                ' for efficiency, let string concatenation work with
                ' the built in string functions while possible and
                ' check only the last statement for error condition
                On Error GoTo ResetError
                sTemp = sTemp & "0x" & i.ToString("x2") & " "
            Next
        Else
            sTemp = "<none>"
        End If
        Return sTemp
ResetError:
        Return "<failed to convert data>"
    End Function


End Module
