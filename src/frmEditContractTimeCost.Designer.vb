<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditContractTimeCost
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
    Friend WithEvents lblcost As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditContractTimeCost))
        Me.txthhmmss = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtProductName = New System.Windows.Forms.TextBox
        Me.txtCost = New System.Windows.Forms.TextBox
        Me.txtMinutes = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblcost = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMB = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txthhmmss
        '
        Me.txthhmmss.BackColor = System.Drawing.SystemColors.Menu
        Me.txthhmmss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txthhmmss.Enabled = False
        Me.txthhmmss.Location = New System.Drawing.Point(160, 53)
        Me.txthhmmss.Name = "txthhmmss"
        Me.txthhmmss.Size = New System.Drawing.Size(160, 20)
        Me.txthhmmss.TabIndex = 20
        Me.txthhmmss.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(124, 194)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(36, 194)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&Save"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(160, 154)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(160, 20)
        Me.txtProductName.TabIndex = 3
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(160, 122)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(160, 20)
        Me.txtCost.TabIndex = 2
        '
        'txtMinutes
        '
        Me.txtMinutes.Location = New System.Drawing.Point(160, 21)
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.Size = New System.Drawing.Size(160, 20)
        Me.txtMinutes.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Product name:"
        '
        'lblcost
        '
        Me.lblcost.Location = New System.Drawing.Point(76, 130)
        Me.lblcost.Name = "lblcost"
        Me.lblcost.Size = New System.Drawing.Size(80, 16)
        Me.lblcost.TabIndex = 13
        Me.lblcost.Text = "Cost (Rands):"
        Me.lblcost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(109, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Minutes:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(86, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Time (H:M:S):"
        '
        'txtMB
        '
        Me.txtMB.Location = New System.Drawing.Point(160, 86)
        Me.txtMB.Name = "txtMB"
        Me.txtMB.Size = New System.Drawing.Size(160, 20)
        Me.txtMB.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(73, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Bandwidth (MB):"
        '
        'frmEditContractTimeCost
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(352, 254)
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
        Me.MaximumSize = New System.Drawing.Size(368, 290)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(368, 290)
        Me.Name = "frmEditContractTimeCost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit contract time, bandwidth and cost"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
