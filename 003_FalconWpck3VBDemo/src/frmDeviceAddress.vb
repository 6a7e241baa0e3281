Partial Friend Class frmDeviceAddress
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Swallows the failure when there is no entry point to inspect.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmDeviceAddress
	Private Shared m_InitializingDefInstance As Boolean
	Public Sub New()
		MyBase.New()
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
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Creates a fresh instance when none exists or the previous one was disposed; the flag makes
	''' the constructor register it.
	''' </summary>
	Public Shared Property DefInstance() As frmDeviceAddress
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmDeviceAddress
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmDeviceAddress)
			m_vb6FormDefInstance = Value
		End Set
	End Property

    Private Sub vbKeyD_Click()
		DeviceAddress.Focus()
	End Sub


	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		' Closing a dialog shown modally keeps this instance, its entered text and Tag readable by
		' the caller; hiding it would leave the caller's window disabled under Mono.
		Me.Tag = "Cancel"
		Me.Close()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
		Me.Tag = "Ok"
		Me.Close()
	End Sub
End Class
