Partial Class frmDomainAddress
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.DomainAddress = New System.Windows.Forms.TextBox
		Me.BtCancel = New System.Windows.Forms.Button
		Me.BtOK = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		DomainAddress.AcceptsReturn = True
		DomainAddress.AutoSize = False
		DomainAddress.BackColor = System.Drawing.SystemColors.Window
		DomainAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		DomainAddress.ForeColor = System.Drawing.SystemColors.WindowText
		DomainAddress.Location = New System.Drawing.Point(120, 16)
		DomainAddress.MaxLength = 0
		DomainAddress.Name = "DomainAddress"
		DomainAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		DomainAddress.Size = New System.Drawing.Size(81, 25)
		DomainAddress.TabIndex = 0
		DomainAddress.Text = ""
		BtCancel.BackColor = System.Drawing.SystemColors.Control
		BtCancel.Cursor = System.Windows.Forms.Cursors.Default
		BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
		BtCancel.Location = New System.Drawing.Point(232, 56)
		BtCancel.Name = "BtCancel"
		BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		BtCancel.Size = New System.Drawing.Size(81, 25)
		BtCancel.TabIndex = 2
		BtCancel.Text = "&Cancel"
		BtOK.BackColor = System.Drawing.SystemColors.Control
		BtOK.Cursor = System.Windows.Forms.Cursors.Default
		BtOK.ForeColor = System.Drawing.SystemColors.ControlText
		BtOK.Location = New System.Drawing.Point(232, 16)
		BtOK.Name = "BtOK"
		BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		BtOK.Size = New System.Drawing.Size(81, 25)
		BtOK.TabIndex = 1
		BtOK.Text = "&OK"
		Label1.BackColor = System.Drawing.SystemColors.Control
		Label1.Cursor = System.Windows.Forms.Cursors.Default
		Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Label1.Location = New System.Drawing.Point(16, 20)
		Label1.Name = "Label1"
		Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label1.Size = New System.Drawing.Size(96, 17)
		Label1.TabIndex = 3
		Label1.Text = "&Domain address:"
		Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AcceptButton = BtOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = BtCancel
		Me.ClientSize = New System.Drawing.Size(327, 97)
		Me.Controls.AddRange(New System.Windows.Forms.Control(){DomainAddress, BtCancel, BtOK, Label1})
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmDomainAddress"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Domain address"
		Me.ResumeLayout(False)
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents DomainAddress As System.Windows.Forms.TextBox
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
