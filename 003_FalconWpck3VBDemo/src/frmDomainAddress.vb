Partial Friend Class frmDomainAddress
    Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmDomainAddress
	Private Shared m_InitializingDefInstance As Boolean
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' An assembly without an entry point throws here; the error is ignored.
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
	''' Rebuilds the shared instance if it is missing or disposed; the flag set around New lets the
	''' constructor claim it.
	''' </summary>
	Public Shared Property DefInstance() As frmDomainAddress
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmDomainAddress
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmDomainAddress)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
		' Tag tells the caller which button closed the dialog; a modal dialog closed is not
		' disposed, so the typed address stays available.
		Me.Tag = "Cancel"
		Me.Close()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
		Me.Tag = "Ok"
		Me.Close()
	End Sub
End Class
