Partial Class frmAbout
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
		Me.BtOK = New System.Windows.Forms.Button
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.SuspendLayout()
		lblTitle.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
		lblTitle.Location = New System.Drawing.Point(16, 16)
		lblTitle.Name = "lblTitle"
		lblTitle.Size = New System.Drawing.Size(297, 25)
		lblTitle.TabIndex = 1
		lblVersion.Location = New System.Drawing.Point(16, 48)
		lblVersion.Name = "lblVersion"
		lblVersion.Size = New System.Drawing.Size(297, 17)
		lblVersion.TabIndex = 2
		BtOK.Location = New System.Drawing.Point(232, 80)
		BtOK.Name = "BtOK"
		BtOK.Size = New System.Drawing.Size(81, 25)
		BtOK.TabIndex = 0
		BtOK.Text = "&OK"
		Me.AcceptButton = BtOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = BtOK
		Me.ClientSize = New System.Drawing.Size(327, 117)
		Me.Controls.AddRange(New System.Windows.Forms.Control(){BtOK, lblTitle, lblVersion})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)
	End Sub
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
#End Region 
End Class
