<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAmountOwing2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkPrintinvoice As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaid As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAmountOwing2))
        Me.btnPaid = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkPrintinvoice = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtAmountTendered = New System.Windows.Forms.TextBox
        Me.lblamountowing = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPaid
        '
        Me.btnPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaid.Location = New System.Drawing.Point(376, 8)
        Me.btnPaid.Name = "btnPaid"
        Me.btnPaid.Size = New System.Drawing.Size(136, 40)
        Me.btnPaid.TabIndex = 2
        Me.btnPaid.TabStop = False
        Me.btnPaid.Text = "&Paid"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(376, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(136, 40)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "&Cancel"
        '
        'chkPrintinvoice
        '
        Me.chkPrintinvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintinvoice.Location = New System.Drawing.Point(400, 112)
        Me.chkPrintinvoice.Name = "chkPrintinvoice"
        Me.chkPrintinvoice.Size = New System.Drawing.Size(112, 24)
        Me.chkPrintinvoice.TabIndex = 2
        Me.chkPrintinvoice.TabStop = False
        Me.chkPrintinvoice.Text = "Print i&nvoice"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAmountTendered})
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 112)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Amount tendered (Rands)"
        '
        'txtAmountTendered
        '
        Me.txtAmountTendered.BackColor = System.Drawing.Color.LightCyan
        Me.txtAmountTendered.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountTendered.ForeColor = System.Drawing.Color.DarkRed
        Me.txtAmountTendered.Location = New System.Drawing.Point(16, 32)
        Me.txtAmountTendered.Name = "txtAmountTendered"
        Me.txtAmountTendered.Size = New System.Drawing.Size(248, 62)
        Me.txtAmountTendered.TabIndex = 0
        Me.txtAmountTendered.Text = ""
        Me.txtAmountTendered.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblamountowing
        '
        Me.lblamountowing.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblamountowing.Location = New System.Drawing.Point(8, 8)
        Me.lblamountowing.Name = "lblamountowing"
        Me.lblamountowing.Size = New System.Drawing.Size(288, 24)
        Me.lblamountowing.TabIndex = 4
        Me.lblamountowing.Text = "Label1"
        '
        'frmAmountOwing
        '
        Me.AcceptButton = Me.btnPaid
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblamountowing, Me.GroupBox1, Me.btnCancel, Me.btnPaid, Me.chkPrintinvoice})
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAmountOwing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAmountTendered As System.Windows.Forms.TextBox
    Friend WithEvents lblamountowing As System.Windows.Forms.Label
End Class
