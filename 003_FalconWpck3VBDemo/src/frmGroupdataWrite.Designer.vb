Option Strict Off
Option Explicit On
Partial Friend Class frmGroupdataWrite
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
        If (m_vb6FormDefInstance Is Nothing) Then
            If (m_InitializingDefInstance) Then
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
    Public WithEvents cboPriority As System.Windows.Forms.ComboBox
	Public WithEvents Data As System.Windows.Forms.TextBox
	Public WithEvents LessThan7Bits As System.Windows.Forms.CheckBox
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents GroupAddress As System.Windows.Forms.TextBox
	Public WithEvents RoutingCount As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cboPriority = New System.Windows.Forms.ComboBox
        Me.Data = New System.Windows.Forms.TextBox
        Me.LessThan7Bits = New System.Windows.Forms.CheckBox
        Me.BtOK = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.GroupAddress = New System.Windows.Forms.TextBox
        Me.RoutingCount = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboPriority
        '
        Me.cboPriority.BackColor = System.Drawing.SystemColors.Window
        Me.cboPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriority.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPriority.Items.AddRange(New Object() {"Low", "High", "Alarm", "System"})
        Me.cboPriority.Location = New System.Drawing.Point(120, 96)
        Me.cboPriority.Name = "cboPriority"
        Me.cboPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPriority.Size = New System.Drawing.Size(81, 21)
        Me.cboPriority.TabIndex = 2
        '
        'Data
        '
        Me.Data.AcceptsReturn = True
        Me.Data.AutoSize = False
        Me.Data.BackColor = System.Drawing.SystemColors.Window
        Me.Data.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Data.Location = New System.Drawing.Point(120, 160)
        Me.Data.MaxLength = 0
        Me.Data.Name = "Data"
        Me.Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Data.Size = New System.Drawing.Size(193, 25)
        Me.Data.TabIndex = 4
        Me.Data.Text = "0x00"
        '
        'LessThan7Bits
        '
        Me.LessThan7Bits.BackColor = System.Drawing.SystemColors.Control
        Me.LessThan7Bits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LessThan7Bits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LessThan7Bits.Location = New System.Drawing.Point(120, 128)
        Me.LessThan7Bits.Name = "LessThan7Bits"
        Me.LessThan7Bits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LessThan7Bits.Size = New System.Drawing.Size(17, 17)
        Me.LessThan7Bits.TabIndex = 3
        '
        'BtOK
        '
        Me.BtOK.BackColor = System.Drawing.SystemColors.Control
        Me.BtOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtOK.Location = New System.Drawing.Point(232, 16)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtOK.Size = New System.Drawing.Size(81, 25)
        Me.BtOK.TabIndex = 5
        Me.BtOK.Text = "&OK"
        '
        'BtCancel
        '
        Me.BtCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtCancel.Location = New System.Drawing.Point(232, 56)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtCancel.Size = New System.Drawing.Size(81, 25)
        Me.BtCancel.TabIndex = 6
        Me.BtCancel.Text = "&Cancel"
        '
        'GroupAddress
        '
        Me.GroupAddress.AcceptsReturn = True
        Me.GroupAddress.AutoSize = False
        Me.GroupAddress.BackColor = System.Drawing.SystemColors.Window
        Me.GroupAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GroupAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupAddress.Location = New System.Drawing.Point(120, 16)
        Me.GroupAddress.MaxLength = 0
        Me.GroupAddress.Name = "GroupAddress"
        Me.GroupAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupAddress.Size = New System.Drawing.Size(81, 25)
        Me.GroupAddress.TabIndex = 0
        Me.GroupAddress.Text = ""
        '
        'RoutingCount
        '
        Me.RoutingCount.AcceptsReturn = True
        Me.RoutingCount.AutoSize = False
        Me.RoutingCount.BackColor = System.Drawing.SystemColors.Window
        Me.RoutingCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RoutingCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RoutingCount.Location = New System.Drawing.Point(120, 56)
        Me.RoutingCount.MaxLength = 0
        Me.RoutingCount.Name = "RoutingCount"
        Me.RoutingCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RoutingCount.Size = New System.Drawing.Size(81, 25)
        Me.RoutingCount.TabIndex = 1
        Me.RoutingCount.Text = "6"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "&Data:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "&Less than 7 bits"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(88, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "&Group address:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(24, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "&Routing Count:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(24, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "&Priority:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmGroupdataWrite
        '
        Me.AcceptButton = Me.BtOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(328, 204)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboPriority, Me.Data, Me.LessThan7Bits, Me.BtOK, Me.BtCancel, Me.GroupAddress, Me.RoutingCount, Me.Label5, Me.Label4, Me.Label1, Me.Label2, Me.Label3})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(2, 18)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGroupdataWrite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Groupdata write"
        Me.ResumeLayout(False)

    End Sub
    Private Shared m_vb6FormDefInstance As frmGroupdataWrite
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmGroupdataWrite
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmGroupdataWrite()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmGroupdataWrite)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region 
End Class
