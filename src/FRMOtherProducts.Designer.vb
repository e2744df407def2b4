Partial Class FrmOtherProducts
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
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtcategory As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtCommentOther As System.Windows.Forms.TextBox
    Friend WithEvents lbldisc As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblprice As System.Windows.Forms.Label
    Friend WithEvents txtDisc As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents txtprice As System.Windows.Forms.TextBox
    Friend WithEvents CombProductName As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblamnt As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPayment As System.Windows.Forms.Button
    Friend WithEvents btnRefreshgrid As System.Windows.Forms.Button
    Friend WithEvents lblcommentother As System.Windows.Forms.Label
    Friend WithEvents txtTaxPcnt As System.Windows.Forms.TextBox
    Friend WithEvents lbltaxamnt As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbltotalAmntOwed As System.Windows.Forms.Label
    Friend WithEvents txtTaxAmount As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOtherProducts))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.txtTaxPcnt = New System.Windows.Forms.TextBox
        Me.txtcategory = New System.Windows.Forms.TextBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtCommentOther = New System.Windows.Forms.TextBox
        Me.lbldisc = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblprice = New System.Windows.Forms.Label
        Me.txtDisc = New System.Windows.Forms.TextBox
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.txtprice = New System.Windows.Forms.TextBox
        Me.CombProductName = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblamnt = New System.Windows.Forms.Label
        Me.lblcommentother = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPayment = New System.Windows.Forms.Button
        Me.btnRefreshgrid = New System.Windows.Forms.Button
        Me.lbltaxamnt = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lbltotalAmntOwed = New System.Windows.Forms.Label
        Me.txtTaxAmount = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtCode)
        Me.GroupBox2.Controls.Add(Me.txtTaxPcnt)
        Me.GroupBox2.Controls.Add(Me.txtcategory)
        Me.GroupBox2.Controls.Add(Me.DataGrid1)
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.txtCommentOther)
        Me.GroupBox2.Controls.Add(Me.lbldisc)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblprice)
        Me.GroupBox2.Controls.Add(Me.txtDisc)
        Me.GroupBox2.Controls.Add(Me.txtQty)
        Me.GroupBox2.Controls.Add(Me.txtprice)
        Me.GroupBox2.Controls.Add(Me.CombProductName)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblamnt)
        Me.GroupBox2.Controls.Add(Me.lblcommentother)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(570, 248)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other products"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Code:"
        Me.Label1.Visible = False
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(8, 42)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(35, 21)
        Me.txtCode.TabIndex = 18
        Me.txtCode.Visible = False
        '
        'txtTaxPcnt
        '
        Me.txtTaxPcnt.Location = New System.Drawing.Point(504, 56)
        Me.txtTaxPcnt.Name = "txtTaxPcnt"
        Me.txtTaxPcnt.Size = New System.Drawing.Size(40, 20)
        Me.txtTaxPcnt.TabIndex = 17
        Me.txtTaxPcnt.Text = "Tax"
        Me.txtTaxPcnt.Visible = False
        '
        'txtcategory
        '
        Me.txtcategory.Location = New System.Drawing.Point(440, 56)
        Me.txtcategory.Name = "txtcategory"
        Me.txtcategory.Size = New System.Drawing.Size(56, 20)
        Me.txtcategory.TabIndex = 15
        Me.txtcategory.TabStop = False
        Me.txtcategory.Text = "category"
        Me.txtcategory.Visible = False
        '
        'DataGrid1
        '
        Me.DataGrid1.AccessibleRole = System.Windows.Forms.AccessibleRole.Row
        Me.DataGrid1.AllowDrop = True
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.ColumnHeadersVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DataGrid1.Location = New System.Drawing.Point(8, 112)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ParentRowsVisible = False
        Me.DataGrid1.PreferredColumnWidth = 100
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.Size = New System.Drawing.Size(546, 128)
        Me.DataGrid1.TabIndex = 14
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(125, 72)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(72, 32)
        Me.btnClear.TabIndex = 13
        Me.btnClear.Text = "&Clear"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(46, 72)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 32)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "&Save"
        '
        'txtCommentOther
        '
        Me.txtCommentOther.Location = New System.Drawing.Point(328, 80)
        Me.txtCommentOther.MaxLength = 50
        Me.txtCommentOther.Name = "txtCommentOther"
        Me.txtCommentOther.Size = New System.Drawing.Size(224, 20)
        Me.txtCommentOther.TabIndex = 9
        Me.txtCommentOther.TabStop = False
        Me.txtCommentOther.Visible = False
        '
        'lbldisc
        '
        Me.lbldisc.Location = New System.Drawing.Point(352, 24)
        Me.lbldisc.Name = "lbldisc"
        Me.lbldisc.Size = New System.Drawing.Size(80, 16)
        Me.lbldisc.TabIndex = 8
        Me.lbldisc.Text = "Disc (Rands):"
        Me.lbldisc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(312, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "QTY:"
        '
        'lblprice
        '
        Me.lblprice.Location = New System.Drawing.Point(185, 24)
        Me.lblprice.Name = "lblprice"
        Me.lblprice.Size = New System.Drawing.Size(112, 16)
        Me.lblprice.TabIndex = 6
        Me.lblprice.Text = "Price (Rands):"
        Me.lblprice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDisc
        '
        Me.txtDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisc.Location = New System.Drawing.Point(350, 42)
        Me.txtDisc.Name = "txtDisc"
        Me.txtDisc.Size = New System.Drawing.Size(80, 21)
        Me.txtDisc.TabIndex = 3
        Me.txtDisc.TabStop = False
        Me.txtDisc.Text = "0"
        Me.txtDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtQty.Location = New System.Drawing.Point(300, 42)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(48, 21)
        Me.txtQty.TabIndex = 2
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtprice
        '
        Me.txtprice.BackColor = System.Drawing.SystemColors.Window
        Me.txtprice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtprice.Location = New System.Drawing.Point(218, 42)
        Me.txtprice.Name = "txtprice"
        Me.txtprice.ReadOnly = True
        Me.txtprice.Size = New System.Drawing.Size(80, 21)
        Me.txtprice.TabIndex = 1
        Me.txtprice.TabStop = False
        Me.txtprice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CombProductName
        '
        Me.CombProductName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CombProductName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CombProductName.Location = New System.Drawing.Point(45, 42)
        Me.CombProductName.Name = "CombProductName"
        Me.CombProductName.Size = New System.Drawing.Size(171, 23)
        Me.CombProductName.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(45, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Product name:"
        '
        'lblamnt
        '
        Me.lblamnt.Location = New System.Drawing.Point(430, 24)
        Me.lblamnt.Name = "lblamnt"
        Me.lblamnt.Size = New System.Drawing.Size(90, 16)
        Me.lblamnt.TabIndex = 11
        Me.lblamnt.Text = "Amount (Rands):"
        Me.lblamnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcommentother
        '
        Me.lblcommentother.Location = New System.Drawing.Point(216, 88)
        Me.lblcommentother.Name = "lblcommentother"
        Me.lblcommentother.Size = New System.Drawing.Size(120, 16)
        Me.lblcommentother.TabIndex = 16
        Me.lblcommentother.Text = "Reason for discount:"
        Me.lblcommentother.Visible = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(152, 272)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 48)
        Me.btnExit.TabIndex = 19
        Me.btnExit.Text = "&Cancel"
        '
        'btnPayment
        '
        Me.btnPayment.Location = New System.Drawing.Point(16, 272)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(128, 48)
        Me.btnPayment.TabIndex = 18
        Me.btnPayment.Text = "&Process payment"
        '
        'btnRefreshgrid
        '
        Me.btnRefreshgrid.Location = New System.Drawing.Point(288, 272)
        Me.btnRefreshgrid.Name = "btnRefreshgrid"
        Me.btnRefreshgrid.Size = New System.Drawing.Size(56, 48)
        Me.btnRefreshgrid.TabIndex = 22
        Me.btnRefreshgrid.Text = "&Refresh "
        Me.btnRefreshgrid.Visible = False
        '
        'lbltaxamnt
        '
        Me.lbltaxamnt.Location = New System.Drawing.Point(368, 280)
        Me.lbltaxamnt.Name = "lbltaxamnt"
        Me.lbltaxamnt.Size = New System.Drawing.Size(112, 16)
        Me.lbltaxamnt.TabIndex = 25
        Me.lbltaxamnt.Text = "Tax amount (Rands):"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lbltotalAmntOwed)
        Me.GroupBox3.Location = New System.Drawing.Point(352, 304)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Total amount owed  by customer(Rands)"
        '
        'lbltotalAmntOwed
        '
        Me.lbltotalAmntOwed.BackColor = System.Drawing.SystemColors.Info
        Me.lbltotalAmntOwed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbltotalAmntOwed.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalAmntOwed.ForeColor = System.Drawing.Color.IndianRed
        Me.lbltotalAmntOwed.Location = New System.Drawing.Point(16, 16)
        Me.lbltotalAmntOwed.Name = "lbltotalAmntOwed"
        Me.lbltotalAmntOwed.Size = New System.Drawing.Size(200, 24)
        Me.lbltotalAmntOwed.TabIndex = 0
        Me.lbltotalAmntOwed.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtTaxAmount
        '
        Me.txtTaxAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaxAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxAmount.Location = New System.Drawing.Point(480, 272)
        Me.txtTaxAmount.Name = "txtTaxAmount"
        Me.txtTaxAmount.ReadOnly = True
        Me.txtTaxAmount.Size = New System.Drawing.Size(104, 20)
        Me.txtTaxAmount.TabIndex = 26
        '
        'FrmOtherProducts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(592, 364)
        Me.Controls.Add(Me.txtTaxAmount)
        Me.Controls.Add(Me.lbltaxamnt)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnRefreshgrid)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPayment)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(608, 400)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(608, 400)
        Me.Name = "FrmOtherProducts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sell other products"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
