''' <summary>
''' A dialog that asks for a routing count and a priority, checks both when OK is pressed, and
''' leaves the outcome in Tag ("Ok" or "Cancel") and nPrio for the caller to read. A shared default
''' instance is created lazily by DefInstance and reused until it is disposed.
''' </summary>
Friend Class frmGroupdataRead
	Inherits System.Windows.Forms.Form
	Public nPrio As Integer

	Public Sub New()
		MyBase.New()
		' Only the first instance can become the default: one built inside the DefInstance getter,
		' or the start-up form's first instance.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

	Private Shared m_vb6FormDefInstance As frmGroupdataRead
	Private Shared m_InitializingDefInstance As Boolean

	Public Shared Property DefInstance() As frmGroupdataRead
		Get
			' A disposed form cannot be shown again, so a fresh instance replaces it.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmGroupdataRead()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmGroupdataRead)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		Me.Tag = "Cancel"
		' A modal dialog closed stays alive, so the caller can still read Tag and nPrio.
		Me.Close()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
		On Error GoTo ErrorHandler
		Dim nPriorityIndex As Integer
		Dim bFound As Boolean
		Dim nRoutingCount As Integer

		bFound = False
		' Tag is set before the checks, so a rejected entry leaves Tag as "Ok" while the form
		' stays open.
		Me.Tag = "Ok"
		' Only a whole number passes: empty, non-numeric or fractional text is rejected.
		If Not Integer.TryParse(RoutingCount.Text, nRoutingCount) OrElse nRoutingCount > 7 Or nRoutingCount < 0 Then
			MsgBox("Please enter an integer number for" & vbCrLf & "Routing count between 0 and 7!")
			Exit Sub
		Else
			' The loop has no early exit, so if two entries match the text, the later index wins.
			For nPriorityIndex = 0 To 3
				If PriorityText(nPriorityIndex) = cboPriority.Text Then
					' Str puts a leading space before non-negative numbers, so index 2 is stored
					' as " 2".
					cboPriority.Tag = Str(nPriorityIndex)
					nPrio = nPriorityIndex
					bFound = True
				End If
			Next nPriorityIndex
			If Not bFound Then
				MsgBox("Please enter 'Low', 'High', 'Alarm' or 'System' as priority.")
			Else
				Me.Close()
			End If
		End If
		Exit Sub

ErrorHandler: 
		MsgBox(Err.Description & " (returned 0x" & Hex(Err.Number) & ")!", MsgBoxStyle.Exclamation)
		Exit Sub
	End Sub

	Private Sub frmGroupdataRead_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Selecting the first entry gives cboPriority a starting value when the form opens.
		cboPriority.SelectedIndex = 0
	End Sub
End Class
