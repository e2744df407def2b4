Partial Class frmSellDebtor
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblaccntcreatedon As System.Windows.Forms.Label
    Friend WithEvents lbltimeused As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CombProductName As System.Windows.Forms.ComboBox
    Friend WithEvents txtCommentPC As System.Windows.Forms.TextBox
    Friend WithEvents txtCharge As System.Windows.Forms.TextBox
    Friend WithEvents txtCommentOther As System.Windows.Forms.TextBox
    Friend WithEvents txtDisc As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents txtprice As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents lbltotalAmntOwed As System.Windows.Forms.Label
    Friend WithEvents btnPayment As System.Windows.Forms.Button
    Friend WithEvents txtcategory As System.Windows.Forms.TextBox
    Friend WithEvents lblPCWasnotused As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSellDebtor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbltimeused = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblaccntcreatedon = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCommentPC = New System.Windows.Forms.TextBox
        Me.txtCharge = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtcategory = New System.Windows.Forms.TextBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtCommentOther = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDisc = New System.Windows.Forms.TextBox
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.txtprice = New System.Windows.Forms.TextBox
        Me.CombProductName = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPayment = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lbltotalAmntOwed = New System.Windows.Forms.Label
        Me.lblPCWasnotused = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbltimeused)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblaccntcreatedon)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCommentPC)
        Me.GroupBox1.Controls.Add(Me.txtCharge)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PC Use"
        '
        'lbltimeused
        '
        Me.lbltimeused.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltimeused.Location = New System.Drawing.Point(128, 52)
        Me.lbltimeused.Name = "lbltimeused"
        Me.lbltimeused.Size = New System.Drawing.Size(64, 20)
        Me.lbltimeused.TabIndex = 5
        Me.lbltimeused.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Time used (hh:mm ss):"
        '
        'lblaccntcreatedon
        '
        Me.lblaccntcreatedon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblaccntcreatedon.Location = New System.Drawing.Point(128, 20)
        Me.lblaccntcreatedon.Name = "lblaccntcreatedon"
        Me.lblaccntcreatedon.Size = New System.Drawing.Size(152, 20)
        Me.lblaccntcreatedon.TabIndex = 3
        Me.lblaccntcreatedon.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Account created on:"
        '
        'txtCommentPC
        '
        Me.txtCommentPC.Location = New System.Drawing.Point(376, 52)
        Me.txtCommentPC.Name = "txtCommentPC"
        Me.txtCommentPC.Size = New System.Drawing.Size(176, 20)
        Me.txtCommentPC.TabIndex = 1
        Me.txtCommentPC.TabStop = False
        '
        'txtCharge
        '
        Me.txtCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCharge.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtCharge.Location = New System.Drawing.Point(376, 17)
        Me.txtCharge.Name = "txtCharge"
        Me.txtCharge.Size = New System.Drawing.Size(104, 22)
        Me.txtCharge.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(290, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Charge (Rands):"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(320, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Comment:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtcategory)
        Me.GroupBox2.Controls.Add(Me.DataGrid1)
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.txtCommentOther)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtDisc)
        Me.GroupBox2.Controls.Add(Me.txtQty)
        Me.GroupBox2.Controls.Add(Me.txtprice)
        Me.GroupBox2.Controls.Add(Me.CombProductName)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(570, 248)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other products"
        '
        'txtcategory
        '
        Me.txtcategory.Location = New System.Drawing.Point(480, 56)
        Me.txtcategory.Name = "txtcategory"
        Me.txtcategory.Size = New System.Drawing.Size(56, 20)
        Me.txtcategory.TabIndex = 15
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
        Me.DataGrid1.Location = New System.Drawing.Point(10, 112)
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
        Me.txtCommentOther.Location = New System.Drawing.Point(280, 82)
        Me.txtCommentOther.MaxLength = 50
        Me.txtCommentOther.Name = "txtCommentOther"
        Me.txtCommentOther.Size = New System.Drawing.Size(150, 20)
        Me.txtCommentOther.TabIndex = 9
        Me.txtCommentOther.TabStop = False
        Me.txtCommentOther.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(224, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Comment:"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(352, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Disc (Rands):"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(312, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "QTY:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Price (Rands):"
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
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(435, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Amount (Rands):"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(88, 360)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 48)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "&Exit"
        '
        'btnPayment
        '
        Me.btnPayment.Location = New System.Drawing.Point(8, 360)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(72, 48)
        Me.btnPayment.TabIndex = 14
        Me.btnPayment.Text = "&Paid"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(168, 360)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(72, 48)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lbltotalAmntOwed)
        Me.GroupBox3.Location = New System.Drawing.Point(344, 360)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Total amount owed  by customer(Rands)"
        '
        'lbltotalAmntOwed
        '
        Me.lbltotalAmntOwed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbltotalAmntOwed.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalAmntOwed.ForeColor = System.Drawing.Color.IndianRed
        Me.lbltotalAmntOwed.Location = New System.Drawing.Point(16, 16)
        Me.lbltotalAmntOwed.Name = "lbltotalAmntOwed"
        Me.lbltotalAmntOwed.Size = New System.Drawing.Size(200, 24)
        Me.lbltotalAmntOwed.TabIndex = 0
        Me.lbltotalAmntOwed.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblPCWasnotused
        '
        Me.lblPCWasnotused.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCWasnotused.ForeColor = System.Drawing.Color.LightCoral
        Me.lblPCWasnotused.Location = New System.Drawing.Point(144, 8)
        Me.lblPCWasnotused.Name = "lblPCWasnotused"
        Me.lblPCWasnotused.Size = New System.Drawing.Size(320, 32)
        Me.lblPCWasnotused.TabIndex = 19
        Me.lblPCWasnotused.Text = "PC WAS NOT USED!"
        Me.lblPCWasnotused.Visible = False
        '
        'frmSellDebtor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(592, 413)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPayment)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPCWasnotused)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSellDebtor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Post payment: Process payment"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
