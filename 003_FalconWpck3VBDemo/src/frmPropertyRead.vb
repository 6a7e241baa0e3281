Option Strict Off
Option Explicit On
Friend Class frmPropertyRead
	Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmPropertyRead
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmPropertyRead
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmPropertyRead()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			' DefInstance sets this flag, so the instance it creates claims the default slot
			' itself.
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
#End Region
	
	Private Sub BtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtCancel.Click
        ' The caller reads Tag to tell cancel from confirm; a modal dialog closed keeps the
        ' fields readable afterwards.
        Me.Tag = "Cancel"
        Me.Close()
	End Sub
	
	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
        Me.Tag = "Ok"
        Me.Close()
	End Sub
	
	Private Sub frmPropertyRead_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Preselect the first data type so the list never reads as unselected.
        Me.cboDatatype.SelectedIndex = 0
	End Sub
End Class
