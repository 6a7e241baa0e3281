Option Strict Off
Option Explicit On
Partial Friend Class frmMemoryRead

	''' <summary>
	''' A modal dialog closed keeps the form and its text boxes readable after return; the caller
	''' tells the outcome from Tag.
	''' </summary>
	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		Me.Tag = "Cancel"
		Me.Close()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
        ' Any runtime error jumps to L0, which shows the error number in hex and leaves the dialog
        ' open.
        On Error GoTo L0
        Dim address As Integer
        Dim dummyStr As String 'Local variable used to pass a string

        dummyStr = Me.MemoryAddress.Text

        address = GetVal(dummyStr)
        If address < 0 Or address > 65535 Then
            'UPGRADE_WARNING: MsgBox has a new behavior.
            MsgBox("Please enter an address between 0..65535")
            Exit Sub
        End If

        'UPGRADE_WARNING: Couldn't resolve default property of object MACount.Text.
        Me.MACount.Text = CStr(Val(Me.MACount.Text))
        'UPGRADE_WARNING: Couldn't resolve default property of object MACount.Text.
        If CDbl(Me.MACount.Text) <= 0 Or CDbl(Me.MACount.Text) > 2000 Then
            'UPGRADE_WARNING: MsgBox has a new behavior.
            MsgBox("Please enter a count between 1..2000")
            Exit Sub
        End If

        ' Reached only with an address in 0..65535 and a count in 1..2000; the count box was
        ' rewritten through Val, so "12abc" now reads 12.
        Me.Tag = "Ok"
        Me.Close()
        Exit Sub
L0:
        'UPGRADE_WARNING: MsgBox has a new behavior.
        MsgBox(Err.Description & " (returned 0x" & Hex(Err.Number) & ")!")

    End Sub
End Class
