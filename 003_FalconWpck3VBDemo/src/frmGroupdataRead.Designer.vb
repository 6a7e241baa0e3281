Partial Class frmGroupdataRead
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents RoutingCount As System.Windows.Forms.TextBox
	Public WithEvents cboPriority As System.Windows.Forms.ComboBox
	Public WithEvents GroupAddress As System.Windows.Forms.TextBox
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.RoutingCount = New System.Windows.Forms.TextBox
		Me.cboPriority = New System.Windows.Forms.ComboBox
		Me.GroupAddress = New System.Windows.Forms.TextBox
		Me.BtCancel = New System.Windows.Forms.Button
		Me.BtOK = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.RoutingCount.AcceptsReturn = True
		Me.RoutingCount.AutoSize = False
		Me.RoutingCount.BackColor = System.Drawing.SystemColors.Window
		Me.RoutingCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RoutingCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RoutingCount.Location = New System.Drawing.Point(96, 48)
		Me.RoutingCount.MaxLength = 0
		Me.RoutingCount.Name = "RoutingCount"
		Me.RoutingCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RoutingCount.Size = New System.Drawing.Size(81, 25)
		Me.RoutingCount.TabIndex = 1
		Me.RoutingCount.Text = "6"
		Me.cboPriority.BackColor = System.Drawing.SystemColors.Window
		Me.cboPriority.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPriority.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPriority.Items.AddRange(New Object(){"Low", "High", "Alarm", "System"})
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboPriority, 0, 3)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboPriority, 1, 1)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboPriority, 2, 2)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboPriority, 3, 0)
		Me.cboPriority.Location = New System.Drawing.Point(96, 80)
		Me.cboPriority.Name = "cboPriority"
		Me.cboPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPriority.Size = New System.Drawing.Size(81, 21)
		Me.cboPriority.TabIndex = 2
		Me.GroupAddress.AcceptsReturn = True
		Me.GroupAddress.AutoSize = False
		Me.GroupAddress.BackColor = System.Drawing.SystemColors.Window
		Me.GroupAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.GroupAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GroupAddress.Location = New System.Drawing.Point(96, 16)
		Me.GroupAddress.MaxLength = 0
		Me.GroupAddress.Name = "GroupAddress"
		Me.GroupAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupAddress.Size = New System.Drawing.Size(81, 25)
		Me.GroupAddress.TabIndex = 0
		Me.GroupAddress.Text = ""
		Me.BtCancel.BackColor = System.Drawing.SystemColors.Control
		Me.BtCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtCancel.Location = New System.Drawing.Point(192, 48)
		Me.BtCancel.Name = "BtCancel"
		Me.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtCancel.Size = New System.Drawing.Size(81, 25)
		Me.BtCancel.TabIndex = 4
		Me.BtCancel.Text = "&Cancel"
		Me.BtOK.BackColor = System.Drawing.SystemColors.Control
		Me.BtOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtOK.Location = New System.Drawing.Point(192, 16)
		Me.BtOK.Name = "BtOK"
		Me.BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtOK.Size = New System.Drawing.Size(81, 25)
		Me.BtOK.TabIndex = 3
		Me.BtOK.Text = "&OK"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(9, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(81, 17)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "&Routing Count:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 80)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(81, 17)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "&Priority:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(88, 17)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "&Group address:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AcceptButton = Me.BtOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.BtCancel
		Me.ClientSize = New System.Drawing.Size(283, 131)
		Me.Controls.AddRange(New System.Windows.Forms.Control(){Me.RoutingCount, Me.cboPriority, Me.GroupAddress, Me.BtCancel, Me.BtOK, Me.Label2, Me.Label3, Me.Label1})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(2, 18)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmGroupdataRead"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Groupdata read"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
