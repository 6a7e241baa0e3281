Option Strict Off
Option Explicit On

Partial Friend Class frmPropertyWrite
	Inherits System.Windows.Forms.Form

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
	Public WithEvents Data As System.Windows.Forms.TextBox
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents BtOK As System.Windows.Forms.Button
	Public WithEvents ObjectId As System.Windows.Forms.TextBox
	Public WithEvents PropertyId As System.Windows.Forms.TextBox
	Public WithEvents Index As System.Windows.Forms.TextBox
	Public WithEvents Elements As System.Windows.Forms.TextBox
	Public WithEvents cboDatatype As System.Windows.Forms.ComboBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPropertyWrite))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ToolTip1.Active = True
		Me.Data = New System.Windows.Forms.TextBox()
		Me.BtCancel = New System.Windows.Forms.Button()
		Me.BtOK = New System.Windows.Forms.Button()
		Me.ObjectId = New System.Windows.Forms.TextBox()
		Me.PropertyId = New System.Windows.Forms.TextBox()
		Me.Index = New System.Windows.Forms.TextBox()
		Me.Elements = New System.Windows.Forms.TextBox()
		Me.cboDatatype = New System.Windows.Forms.ComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Text = "Property write"
		Me.ClientSize = New System.Drawing.Size(312, 227)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmPropertyWrite"
		Me.Data.AutoSize = False
		Me.Data.Size = New System.Drawing.Size(81, 25)
		Me.Data.Location = New System.Drawing.Point(103, 184)
		Me.Data.TabIndex = 5
		Me.Data.AcceptsReturn = True
		Me.Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.Data.BackColor = System.Drawing.SystemColors.Window
		Me.Data.CausesValidation = True
		Me.Data.Enabled = True
		Me.Data.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Data.HideSelection = True
		Me.Data.ReadOnly = False
		Me.Data.MaxLength = 0
		Me.Data.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Data.MultiLine = False
		Me.Data.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Data.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.Data.TabStop = True
		Me.Data.Visible = True
		Me.Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Data.Name = "Data"
		Me.BtCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.BtCancel
		Me.BtCancel.Text = "&Cancel"
		Me.BtCancel.Size = New System.Drawing.Size(81, 25)
		Me.BtCancel.Location = New System.Drawing.Point(222, 48)
		Me.BtCancel.TabIndex = 7
		Me.BtCancel.BackColor = System.Drawing.SystemColors.Control
		Me.BtCancel.CausesValidation = True
		Me.BtCancel.Enabled = True
		Me.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtCancel.TabStop = True
		Me.BtCancel.Name = "BtCancel"
		Me.BtOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.BtOK.Text = "&OK"
		Me.AcceptButton = Me.BtOK
		Me.BtOK.Size = New System.Drawing.Size(81, 25)
		Me.BtOK.Location = New System.Drawing.Point(222, 16)
		Me.BtOK.TabIndex = 6
		Me.BtOK.BackColor = System.Drawing.SystemColors.Control
		Me.BtOK.CausesValidation = True
		Me.BtOK.Enabled = True
		Me.BtOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtOK.TabStop = True
		Me.BtOK.Name = "BtOK"
		Me.ObjectId.AutoSize = False
		Me.ObjectId.Size = New System.Drawing.Size(81, 25)
		Me.ObjectId.Location = New System.Drawing.Point(103, 16)
		Me.ObjectId.TabIndex = 0
		Me.ObjectId.Text = "1"
		Me.ObjectId.AcceptsReturn = True
		Me.ObjectId.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ObjectId.BackColor = System.Drawing.SystemColors.Window
		Me.ObjectId.CausesValidation = True
		Me.ObjectId.Enabled = True
		Me.ObjectId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ObjectId.HideSelection = True
		Me.ObjectId.ReadOnly = False
		Me.ObjectId.MaxLength = 0
		Me.ObjectId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ObjectId.MultiLine = False
		Me.ObjectId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ObjectId.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.ObjectId.TabStop = True
		Me.ObjectId.Visible = True
		Me.ObjectId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ObjectId.Name = "ObjectId"
		Me.PropertyId.AutoSize = False
		Me.PropertyId.Size = New System.Drawing.Size(81, 25)
		Me.PropertyId.Location = New System.Drawing.Point(103, 48)
		Me.PropertyId.TabIndex = 1
		Me.PropertyId.Text = "1"
		Me.PropertyId.AcceptsReturn = True
		Me.PropertyId.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.PropertyId.BackColor = System.Drawing.SystemColors.Window
		Me.PropertyId.CausesValidation = True
		Me.PropertyId.Enabled = True
		Me.PropertyId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PropertyId.HideSelection = True
		Me.PropertyId.ReadOnly = False
		Me.PropertyId.MaxLength = 0
		Me.PropertyId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PropertyId.MultiLine = False
		Me.PropertyId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PropertyId.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.PropertyId.TabStop = True
		Me.PropertyId.Visible = True
		Me.PropertyId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PropertyId.Name = "PropertyId"
		Me.Index.AutoSize = False
		Me.Index.Size = New System.Drawing.Size(81, 25)
		Me.Index.Location = New System.Drawing.Point(103, 120)
		Me.Index.TabIndex = 3
		Me.Index.Text = "0"
		Me.Index.AcceptsReturn = True
		Me.Index.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.Index.BackColor = System.Drawing.SystemColors.Window
		Me.Index.CausesValidation = True
		Me.Index.Enabled = True
		Me.Index.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Index.HideSelection = True
		Me.Index.ReadOnly = False
		Me.Index.MaxLength = 0
		Me.Index.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Index.MultiLine = False
		Me.Index.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Index.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.Index.TabStop = True
		Me.Index.Visible = True
		Me.Index.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Index.Name = "Index"
		Me.Elements.AutoSize = False
		Me.Elements.Size = New System.Drawing.Size(81, 25)
		Me.Elements.Location = New System.Drawing.Point(103, 152)
		Me.Elements.TabIndex = 4
		Me.Elements.Text = "1"
		Me.Elements.AcceptsReturn = True
		Me.Elements.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.Elements.BackColor = System.Drawing.SystemColors.Window
		Me.Elements.CausesValidation = True
		Me.Elements.Enabled = True
		Me.Elements.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Elements.HideSelection = True
		Me.Elements.ReadOnly = False
		Me.Elements.MaxLength = 0
		Me.Elements.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Elements.MultiLine = False
		Me.Elements.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Elements.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.Elements.TabStop = True
		Me.Elements.Visible = True
		Me.Elements.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Elements.Name = "Elements"
		Me.cboDatatype.Size = New System.Drawing.Size(160, 21)
		Me.cboDatatype.Location = New System.Drawing.Point(103, 86)
		Me.cboDatatype.Items.AddRange(New Object(){"PT_CONTROL", "PT_CHAR", "PT_UNSIGNED_CHAR", "PT_INT", "PT_UNSIGNED_INT", "PT_EIB_FLOAT", "PT_DATE", "PT_TIME", "PT_LONG", "PT_UNSIGNED_LONG", "PT_FLOAT", "PT_DOUBLE", "PT_CHAR_BLOCK", "PT_POLL_GROUP_SETTINGS", "PT_SHORT_CHAR_BLOCK", "PT_GENERIC_01", "PT_GENERIC_02", "PT_GENERIC_03", "PT_GENERIC_04", "PT_GENERIC_05", "PT_GENERIC_06", "PT_GENERIC_07", "PT_GENERIC_08"})
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 0, 0)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 1, 1)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 2, 2)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 3, 3)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 4, 4)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 5, 5)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 6, 6)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 7, 7)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 8, 8)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 9, 9)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 10, 10)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 11, 11)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 12, 12)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 13, 13)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 14, 14)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 15, 15)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 16, 16)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 17, 17)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 18, 18)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 19, 19)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 20, 20)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 21, 21)
		Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(Me.cboDatatype, 22, 22)
		Me.cboDatatype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDatatype.TabIndex = 2
		Me.cboDatatype.BackColor = System.Drawing.SystemColors.Window
		Me.cboDatatype.CausesValidation = True
		Me.cboDatatype.Enabled = True
		Me.cboDatatype.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDatatype.IntegralHeight = True
		Me.cboDatatype.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDatatype.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDatatype.Sorted = False
		Me.cboDatatype.TabStop = True
		Me.cboDatatype.Visible = True
		Me.cboDatatype.Name = "cboDatatype"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label6.Text = "D&ata:"
		Me.Label6.Size = New System.Drawing.Size(81, 17)
		Me.Label6.Location = New System.Drawing.Point(15, 188)
		Me.Label6.TabIndex = 13
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Enabled = True
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.UseMnemonic = True
		Me.Label6.Visible = True
		Me.Label6.AutoSize = False
		Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label6.Name = "Label6"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.Text = "&Object id:"
		Me.Label1.Size = New System.Drawing.Size(81, 17)
		Me.Label1.Location = New System.Drawing.Point(15, 20)
		Me.Label1.TabIndex = 12
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.Text = "&Property id:"
		Me.Label2.Size = New System.Drawing.Size(81, 17)
		Me.Label2.Location = New System.Drawing.Point(15, 52)
		Me.Label2.TabIndex = 11
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Enabled = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label4.Text = "&Index:"
		Me.Label4.Size = New System.Drawing.Size(81, 17)
		Me.Label4.Location = New System.Drawing.Point(15, 124)
		Me.Label4.TabIndex = 10
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Enabled = True
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.UseMnemonic = True
		Me.Label4.Visible = True
		Me.Label4.AutoSize = False
		Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label4.Name = "Label4"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label5.Text = "&Elements:"
		Me.Label5.Size = New System.Drawing.Size(81, 17)
		Me.Label5.Location = New System.Drawing.Point(15, 156)
		Me.Label5.TabIndex = 9
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Enabled = True
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.UseMnemonic = True
		Me.Label5.Visible = True
		Me.Label5.AutoSize = False
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label5.Name = "Label5"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.Text = "&Datatype:"
		Me.Label3.Size = New System.Drawing.Size(81, 17)
		Me.Label3.Location = New System.Drawing.Point(15, 88)
		Me.Label3.TabIndex = 8
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Enabled = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.UseMnemonic = True
		Me.Label3.Visible = True
		Me.Label3.AutoSize = False
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label3.Name = "Label3"
		Me.Controls.Add(Data)
		Me.Controls.Add(BtCancel)
		Me.Controls.Add(BtOK)
		Me.Controls.Add(ObjectId)
		Me.Controls.Add(PropertyId)
		Me.Controls.Add(Index)
		Me.Controls.Add(Elements)
		Me.Controls.Add(cboDatatype)
		Me.Controls.Add(Label6)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label4)
		Me.Controls.Add(Label5)
		Me.Controls.Add(Label3)
	End Sub
End Class
