Option Strict Off
Option Explicit On
Partial Friend Class frmPropertyWrite

#Region "Windows Form Designer generated code "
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

	Private Shared m_vb6FormDefInstance As frmPropertyWrite
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmPropertyWrite
		Get
			' A disposed instance is replaced, so closing the dialog never hands callers a dead
			' form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' Tells the constructor to register this new form as the default instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmPropertyWrite()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click

		' A modal dialog closed keeps the fields readable; callers compare Tag to exactly "Cancel"
		' or "Ok".
		Me.Tag = "Cancel"
		Me.Close()

	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click

		Me.Tag = "Ok"
		Me.Close()

	End Sub

	Private Sub frmPropertyWrite_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Load fires only on first show, so a reused dialog keeps the previous datatype.
		cboDatatype.SelectedIndex = 0
	End Sub
End Class
