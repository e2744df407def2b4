<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrepaidContractTimeEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txthhmmss As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents txtMinutes As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chklimitMB As System.Windows.Forms.CheckBox
    Friend WithEvents txtMB As System.Windows.Forms.TextBox
    Friend WithEvents lbllimitMB As System.Windows.Forms.Label

    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrepaidContractTimeEdit))
        Me.txthhmmss = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtProductName = New System.Windows.Forms.TextBox
        Me.txtCost = New System.Windows.Forms.TextBox
        Me.txtMinutes = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chklimitMB = New System.Windows.Forms.CheckBox
        Me.txtMB = New System.Windows.Forms.TextBox
        Me.lbllimitMB = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txthhmmss
        '
        Me.txthhmmss.BackColor = System.Drawing.SystemColors.Menu
        Me.txthhmmss.Enabled = False
        Me.txthhmmss.Location = New System.Drawing.Point(160, 62)
        Me.txthhmmss.Name = "txthhmmss"
        Me.txthhmmss.Size = New System.Drawing.Size(160, 20)
        Me.txthhmmss.TabIndex = 30
        Me.txthhmmss.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(117, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(29, 232)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 28
        Me.btnOK.Text = "&Save"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(160, 186)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(160, 20)
        Me.txtProductName.TabIndex = 27
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(160, 154)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(160, 20)
        Me.txtCost.TabIndex = 26
        '
        'txtMinutes
        '
        Me.txtMinutes.Location = New System.Drawing.Point(160, 30)
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.Size = New System.Drawing.Size(160, 20)
        Me.txtMinutes.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 194)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Product name:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(88, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Cost (Rands):"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(109, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Minutes:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(86, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Time (H:M:S):"
        '
        'chklimitMB
        '
        Me.chklimitMB.AutoSize = True
        Me.chklimitMB.Location = New System.Drawing.Point(74, 89)
        Me.chklimitMB.Name = "chklimitMB"
        Me.chklimitMB.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chklimitMB.Size = New System.Drawing.Size(100, 17)
        Me.chklimitMB.TabIndex = 34
        Me.chklimitMB.Text = "&Limit Bandwidth"
        Me.chklimitMB.UseVisualStyleBackColor = True
        '
        'txtMB
        '
        Me.txtMB.Location = New System.Drawing.Point(160, 117)
        Me.txtMB.Name = "txtMB"
        Me.txtMB.Size = New System.Drawing.Size(160, 20)
        Me.txtMB.TabIndex = 32
        '
        'lbllimitMB
        '
        Me.lbllimitMB.Location = New System.Drawing.Point(50, 125)
        Me.lbllimitMB.Name = "lbllimitMB"
        Me.lbllimitMB.Size = New System.Drawing.Size(114, 16)
        Me.lbllimitMB.TabIndex = 33
        Me.lbllimitMB.Text = "Bandwidth limit (MB):"
        '
        'frmPrepaidContractTimeEdit
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(354, 284)
        Me.Controls.Add(Me.chklimitMB)
        Me.Controls.Add(Me.txtMB)
        Me.Controls.Add(Me.lbllimitMB)
        Me.Controls.Add(Me.txthhmmss)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtProductName)
        Me.Controls.Add(Me.txtCost)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(370, 320)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(370, 320)
        Me.Name = "frmPrepaidContractTimeEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Edit prepaid time, bandwidth and cost"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
