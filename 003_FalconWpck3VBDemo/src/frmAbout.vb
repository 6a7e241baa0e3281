' Shows an About window filled with the application's title and version, and keeps one shared
' default instance that DefInstance creates on demand or recreates after disposal.
Option Strict Off
Option Explicit On
Partial Friend Class frmAbout
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmAbout
	Private Shared m_InitializingDefInstance As Boolean
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			' DefInstance sets this flag while it constructs, so the new form registers itself as
			' the default instead of depending on the start-up form check.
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

	Public Shared Property DefInstance() As frmAbout
		Get
			' A disposed default is replaced by a fresh form, so the getter does not hand back a
			' closed, disposed window.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmAbout
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmAbout)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = "About " & My.Application.Info.Title
		lblTitle.Text = My.Application.Info.Title
		lblVersion.Text = "Version " & My.Application.Info.Version.ToString()
	End Sub

	Private Sub BtOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtOK.Click
		Me.Close()
	End Sub
End Class
