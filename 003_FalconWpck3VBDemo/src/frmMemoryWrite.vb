Option Strict Off
Option Explicit On
Partial Friend Class frmMemoryWrite

	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		Me.Tag = "Cancel"
		Me.Close()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
        ' Any runtime error jumps to L0, which shows the error number in hex, leaving the dialog
        ' shown and Tag as last set.
        On Error GoTo L0

        Dim address As Integer
        Dim Values As Object
        Dim dummyStr As String 'Local variable used to pass a string

        dummyStr = Me.MemoryAddress.Text

        address = GetVal(dummyStr)
        ' An out-of-range or unreadable address is reported and the dialog stays open.
        If address > 65535 Or address < 0 Then
            MsgBox("Please enter an address between 0..65535")
            Exit Sub
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object Str().
            Me.Tag = Str(address)
        End If

        'UPGRADE_WARNING: Couldn't resolve default property of object ParseData().
        dummyStr = Me.Data.Text
        Values = ParseData(dummyStr)

        ' Element 0 of the ParseData result is read as a status: negative for a parse error, zero
        ' for no values, otherwise the value count, capped at 2000.
        If IsArray(Values) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object Values(0).
            If Values(0) < 0 Then
                'UPGRADE_WARNING: MsgBox has a new behavior.
                MsgBox("Error in data elements." & Chr(13) & Chr(10) & "Data elements must be seperated by a space or a comma.")
                Exit Sub
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object Values(0).
            If Values(0) = 0 Then
                'UPGRADE_WARNING: MsgBox has a new behavior.
                MsgBox("No data elements found!" & Chr(13) & Chr(10) & "Please enter at least one value.")
                Exit Sub
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object Values(0).
            If Values(0) > 2000 Then
                'UPGRADE_WARNING: MsgBox has a new behavior.
                MsgBox("Only 2000 values can be written at one time.")
                Exit Sub
            End If

        End If


        ' Replaces the address string stored in Tag above, so the caller sees only "Ok".
        Me.Tag = "Ok"
        Me.Close()
        Exit Sub
L0:
        MsgBox(Err.Description & " (returned 0x" & Hex(Err.Number) & ")!")
	End Sub
End Class
