Option Strict Off
Option Explicit On
Partial Friend Class frmMemoryRead
	Inherits System.Windows.Forms.Form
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
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents MemoryAddress As System.Windows.Forms.TextBox
	Public WithEvents MACount As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BtOK = New System.Windows.Forms.Button
		Me.BtCancel = New System.Windows.Forms.Button
		Me.MemoryAddress = New System.Windows.Forms.TextBox
		Me.MACount = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.BtOK.BackColor = System.Drawing.SystemColors.Control
		Me.BtOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtOK.Location = New System.Drawing.Point(232, 16)
		Me.BtOK.Name = "BtOK"
		Me.BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtOK.Size = New System.Drawing.Size(81, 25)
		Me.BtOK.TabIndex = 4
		Me.BtOK.Text = "&OK"
		Me.BtCancel.BackColor = System.Drawing.SystemColors.Control
		Me.BtCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtCancel.Location = New System.Drawing.Point(232, 56)
		Me.BtCancel.Name = "BtCancel"
		Me.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtCancel.Size = New System.Drawing.Size(81, 25)
		Me.BtCancel.TabIndex = 5
		Me.BtCancel.Text = "&Cancel"
		Me.MemoryAddress.AcceptsReturn = True
		Me.MemoryAddress.AutoSize = False
		Me.MemoryAddress.BackColor = System.Drawing.SystemColors.Window
		Me.MemoryAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.MemoryAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.MemoryAddress.Location = New System.Drawing.Point(120, 16)
		Me.MemoryAddress.MaxLength = 0
		Me.MemoryAddress.Name = "MemoryAddress"
		Me.MemoryAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MemoryAddress.Size = New System.Drawing.Size(81, 25)
		Me.MemoryAddress.TabIndex = 1
		Me.MemoryAddress.Text = "0"
		Me.MACount.AcceptsReturn = True
		Me.MACount.AutoSize = False
		Me.MACount.BackColor = System.Drawing.SystemColors.Window
		Me.MACount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.MACount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.MACount.Location = New System.Drawing.Point(120, 56)
		Me.MACount.MaxLength = 0
		Me.MACount.Name = "MACount"
		Me.MACount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MACount.Size = New System.Drawing.Size(81, 25)
		Me.MACount.TabIndex = 3
		Me.MACount.Text = "0"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(96, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "&Memory address:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 60)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(81, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "&Count:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AcceptButton = Me.BtOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.BtCancel
		Me.ClientSize = New System.Drawing.Size(328, 100)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BtOK, Me.BtCancel, Me.MemoryAddress, Me.MACount, Me.Label1, Me.Label2})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(2, 18)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMemoryRead"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Memory read"
		Me.ResumeLayout(False)
	End Sub
#End Region 
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmMemoryRead
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmMemoryRead
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMemoryRead()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMemoryRead)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
End Class
