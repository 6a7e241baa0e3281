<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmFunctionProperty
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelObjectId = New System.Windows.Forms.Label
        Me.LabelData = New System.Windows.Forms.Label
        Me.LabelPropertyId = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TextBoxObjectId = New System.Windows.Forms.TextBox
        Me.TextBoxPropertyId = New System.Windows.Forms.TextBox
        Me.TextBoxData = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'LabelObjectId
        '
        Me.LabelObjectId.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelObjectId.Location = New System.Drawing.Point(8, 16)
        Me.LabelObjectId.Name = "LabelObjectId"
        Me.LabelObjectId.Size = New System.Drawing.Size(64, 23)
        Me.LabelObjectId.TabIndex = 0
        Me.LabelObjectId.Text = "&Object ID:"
        Me.LabelObjectId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelData
        '
        Me.LabelData.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelData.Location = New System.Drawing.Point(8, 80)
        Me.LabelData.Name = "LabelData"
        Me.LabelData.Size = New System.Drawing.Size(64, 23)
        Me.LabelData.TabIndex = 1
        Me.LabelData.Text = "&Data:"
        Me.LabelData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPropertyId
        '
        Me.LabelPropertyId.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelPropertyId.Location = New System.Drawing.Point(8, 48)
        Me.LabelPropertyId.Name = "LabelPropertyId"
        Me.LabelPropertyId.Size = New System.Drawing.Size(64, 23)
        Me.LabelPropertyId.TabIndex = 2
        Me.LabelPropertyId.Text = "&Property ID:"
        Me.LabelPropertyId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(296, 8)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(296, 40)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        '
        'TextBoxObjectId
        '
        Me.TextBoxObjectId.Location = New System.Drawing.Point(80, 16)
        Me.TextBoxObjectId.Name = "TextBoxObjectId"
        Me.TextBoxObjectId.TabIndex = 5
        Me.TextBoxObjectId.Text = ""
        '
        'TextBoxPropertyId
        '
        Me.TextBoxPropertyId.Location = New System.Drawing.Point(80, 48)
        Me.TextBoxPropertyId.Name = "TextBoxPropertyId"
        Me.TextBoxPropertyId.TabIndex = 6
        Me.TextBoxPropertyId.Text = ""
        '
        'TextBoxData
        '
        Me.TextBoxData.Location = New System.Drawing.Point(80, 80)
        Me.TextBoxData.Name = "TextBoxData"
        Me.TextBoxData.Size = New System.Drawing.Size(296, 20)
        Me.TextBoxData.TabIndex = 7
        Me.TextBoxData.Text = ""
        '
        'frmFunctionProperty
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(384, 109)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxData, Me.TextBoxPropertyId, Me.TextBoxObjectId, Me.ButtonCancel, Me.ButtonOK, Me.LabelPropertyId, Me.LabelData, Me.LabelObjectId})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFunctionProperty"
        Me.ShowInTaskbar = False
        Me.Text = "frmFunctionProperty"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelObjectId As System.Windows.Forms.Label
    Friend WithEvents LabelData As System.Windows.Forms.Label
    Friend WithEvents LabelPropertyId As System.Windows.Forms.Label
    Private WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TextBoxObjectId As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPropertyId As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxData As System.Windows.Forms.TextBox
End Class
