Option Strict Off
Option Explicit On
Partial Friend Class frmGroupdataWrite

	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		Me.Tag = "Cancel"
		' Closing a dialog shown modally leaves the form undisposed, so DefInstance keeps
		' returning this instance with its entries.
		Me.Close()
	End Sub
	
	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
		On Error GoTo ErrorHandler
		
		Dim bFound As Boolean
		Dim i As Short
		Dim res As Object
		Dim nRoutingCount As Integer
		
		bFound = False
		
		' Tag is set before validation, so a rejected entry still leaves "Ok" while the dialog
		' stays visible.
		Me.Tag = "Ok"
		
		' Parse the data sting
		res = ParseData(Data.Text)
		If IsArray(res) Then
			' res(0) is read as the element count: negative means a format error, zero an empty
			' entry.
			If res(0) < 0 Then
				MsgBox("Error in data elements." & vbCrLf & "Data elements must be seperated by a space or a comma.")
				Exit Sub
			End If
			If res(0) = 0 Then
				MsgBox("No data elements found!" & vbCrLf & "Please enter at least one value.")
				Exit Sub
			End If
		End If
		
		' Check if valid values were entered in the text box.
		If Integer.TryParse(RoutingCount.Text, nRoutingCount) AndAlso nRoutingCount <= 7 And nRoutingCount >= 1 Then
			
			' Valid Routing Count.
			' Find the corresponding enumarator from the keyboard text.
			For i = 0 To 3
				If PriorityText(i) = cboPriority.Text Then
					' Str adds a leading space, so index 2 is stored as " 2".
					cboPriority.Tag = Str(i)
					bFound = True
				End If
			Next 
			
			' Check if we found a valid enumarator.
			If bFound Then
				Me.Close()
			Else
				MsgBox("Please enter 'Low', 'High', 'Alarm' or 'System' as priority.")
			End If
		Else
			MsgBox("Please enter an integer number for" & vbCrLf & "Routing count between 0 and 7!")
		End If
		
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description & " (returned 0x" & Hex(Val(Str(Err.Number))) & ")!", MsgBoxStyle.Exclamation)
		Exit Sub
		
	End Sub
	
	Private Sub frmGroupdataWrite_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Set the default value to LOW .
		cboPriority.SelectedIndex = 0
	End Sub
End Class
