<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmContractTimeandCost
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblcost As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMinutes As System.Windows.Forms.TextBox
    Friend WithEvents txtMB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txthhmmss As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContractTimeandCost))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblcost = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMinutes = New System.Windows.Forms.TextBox
        Me.txtCost = New System.Windows.Forms.TextBox
        Me.txtProductName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txthhmmss = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMB = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(85, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Minutes:"
        '
        'lblcost
        '
        Me.lblcost.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblcost.Location = New System.Drawing.Point(54, 158)
        Me.lblcost.Name = "lblcost"
        Me.lblcost.Size = New System.Drawing.Size(78, 16)
        Me.lblcost.TabIndex = 1
        Me.lblcost.Text = "Cost (Rands):"
        Me.lblcost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Product name:"
        '
        'txtMinutes
        '
        Me.txtMinutes.Location = New System.Drawing.Point(136, 16)
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.Size = New System.Drawing.Size(160, 20)
        Me.txtMinutes.TabIndex = 0
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(136, 150)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(158, 20)
        Me.txtCost.TabIndex = 2
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(136, 182)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(158, 20)
        Me.txtProductName.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(10, 225)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(98, 225)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'txthhmmss
        '
        Me.txthhmmss.BackColor = System.Drawing.SystemColors.Menu
        Me.txthhmmss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txthhmmss.Enabled = False
        Me.txthhmmss.Location = New System.Drawing.Point(136, 48)
        Me.txthhmmss.Name = "txthhmmss"
        Me.txthhmmss.Size = New System.Drawing.Size(160, 20)
        Me.txthhmmss.TabIndex = 10
        Me.txthhmmss.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(62, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Time (H:M:S):"
        '
        'txtMB
        '
        Me.txtMB.Location = New System.Drawing.Point(136, 84)
        Me.txtMB.Name = "txtMB"
        Me.txtMB.Size = New System.Drawing.Size(160, 20)
        Me.txtMB.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(49, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Bandwidth (MB):"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(316, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = """If you don't limit bandwidth in your internet cafe just put 0 above"""
        '
        'frmContractTimeandCost
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(336, 284)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtMB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txthhmmss)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtProductName)
        Me.Controls.Add(Me.txtCost)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblcost)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(352, 320)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(352, 320)
        Me.Name = "frmContractTimeandCost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add new contract time, bandwidth and cost"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
