<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractsNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContractsNew))
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCustomerCount = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnRemoveMB = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnResetAllD = New System.Windows.Forms.Button
        Me.btnResetOneD = New System.Windows.Forms.Button
        Me.btnResetAllC = New System.Windows.Forms.Button
        Me.btnResetOneC = New System.Windows.Forms.Button
        Me.btnResetAllB = New System.Windows.Forms.Button
        Me.btnResetOneB = New System.Windows.Forms.Button
        Me.btnResetAll = New System.Windows.Forms.Button
        Me.BtnPCUseHist = New System.Windows.Forms.Button
        Me.btnPurchHstry = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSell = New System.Windows.Forms.Button
        Me.BtnEdit = New System.Windows.Forms.Button
        Me.btnAddnew = New System.Windows.Forms.Button
        Me.btnResetOne = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(126, 30)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtUserName.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Search username:"
        '
        'lblCustomerCount
        '
        Me.lblCustomerCount.AutoSize = True
        Me.lblCustomerCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerCount.Location = New System.Drawing.Point(805, 35)
        Me.lblCustomerCount.Name = "lblCustomerCount"
        Me.lblCustomerCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCustomerCount.TabIndex = 44
        Me.lblCustomerCount.Text = "0"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(28, 56)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(936, 311)
        Me.DataGridView1.StandardTab = True
        Me.DataGridView1.TabIndex = 43
        '
        'btnRemoveMB
        '
        Me.btnRemoveMB.Location = New System.Drawing.Point(466, 389)
        Me.btnRemoveMB.Name = "btnRemoveMB"
        Me.btnRemoveMB.Size = New System.Drawing.Size(64, 40)
        Me.btnRemoveMB.TabIndex = 42
        Me.btnRemoveMB.Text = "&Remove MB"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(651, 402)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox1.TabIndex = 41
        Me.CheckBox1.Text = "Show &reset buttons"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnResetAllD
        '
        Me.btnResetAllD.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllD.Location = New System.Drawing.Point(316, 579)
        Me.btnResetAllD.Name = "btnResetAllD"
        Me.btnResetAllD.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllD.TabIndex = 40
        Me.btnResetAllD.TabStop = False
        Me.btnResetAllD.Text = "Reset bandwidth for all customers"
        Me.btnResetAllD.UseVisualStyleBackColor = False
        '
        'btnResetOneD
        '
        Me.btnResetOneD.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneD.Location = New System.Drawing.Point(28, 579)
        Me.btnResetOneD.Name = "btnResetOneD"
        Me.btnResetOneD.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneD.TabIndex = 39
        Me.btnResetOneD.TabStop = False
        Me.btnResetOneD.Text = "Reset bandwidth for selected customer only"
        Me.btnResetOneD.UseVisualStyleBackColor = False
        '
        'btnResetAllC
        '
        Me.btnResetAllC.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllC.Location = New System.Drawing.Point(316, 533)
        Me.btnResetAllC.Name = "btnResetAllC"
        Me.btnResetAllC.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllC.TabIndex = 38
        Me.btnResetAllC.TabStop = False
        Me.btnResetAllC.Text = "Reset time for all customers"
        Me.btnResetAllC.UseVisualStyleBackColor = False
        '
        'btnResetOneC
        '
        Me.btnResetOneC.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneC.Location = New System.Drawing.Point(28, 533)
        Me.btnResetOneC.Name = "btnResetOneC"
        Me.btnResetOneC.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneC.TabIndex = 37
        Me.btnResetOneC.TabStop = False
        Me.btnResetOneC.Text = "Reset time for selected customer only"
        Me.btnResetOneC.UseVisualStyleBackColor = False
        '
        'btnResetAllB
        '
        Me.btnResetAllB.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllB.Location = New System.Drawing.Point(316, 487)
        Me.btnResetAllB.Name = "btnResetAllB"
        Me.btnResetAllB.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllB.TabIndex = 36
        Me.btnResetAllB.TabStop = False
        Me.btnResetAllB.Text = "Reset time and bandwidth for all customers"
        Me.btnResetAllB.UseVisualStyleBackColor = False
        '
        'btnResetOneB
        '
        Me.btnResetOneB.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneB.Location = New System.Drawing.Point(28, 487)
        Me.btnResetOneB.Name = "btnResetOneB"
        Me.btnResetOneB.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneB.TabIndex = 35
        Me.btnResetOneB.TabStop = False
        Me.btnResetOneB.Text = "Reset time and bandwidth for selected customer only"
        Me.btnResetOneB.UseVisualStyleBackColor = False
        '
        'btnResetAll
        '
        Me.btnResetAll.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAll.Location = New System.Drawing.Point(316, 441)
        Me.btnResetAll.Name = "btnResetAll"
        Me.btnResetAll.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAll.TabIndex = 34
        Me.btnResetAll.TabStop = False
        Me.btnResetAll.Text = "Reset time, bandwidth and password for all customers"
        Me.btnResetAll.UseVisualStyleBackColor = False
        '
        'BtnPCUseHist
        '
        Me.BtnPCUseHist.Location = New System.Drawing.Point(396, 389)
        Me.BtnPCUseHist.Name = "BtnPCUseHist"
        Me.BtnPCUseHist.Size = New System.Drawing.Size(64, 40)
        Me.BtnPCUseHist.TabIndex = 32
        Me.BtnPCUseHist.Text = "&PC Use history"
        '
        'btnPurchHstry
        '
        Me.btnPurchHstry.Location = New System.Drawing.Point(316, 389)
        Me.btnPurchHstry.Name = "btnPurchHstry"
        Me.btnPurchHstry.Size = New System.Drawing.Size(72, 40)
        Me.btnPurchHstry.TabIndex = 31
        Me.btnPurchHstry.Text = "Purchase &history"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(536, 389)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 40)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Salmon
        Me.btnDelete.Location = New System.Drawing.Point(244, 389)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 40)
        Me.btnDelete.TabIndex = 30
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnSell
        '
        Me.btnSell.Location = New System.Drawing.Point(28, 389)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(64, 40)
        Me.btnSell.TabIndex = 27
        Me.btnSell.Text = "&Sell"
        '
        'BtnEdit
        '
        Me.BtnEdit.Location = New System.Drawing.Point(172, 389)
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.Size = New System.Drawing.Size(64, 40)
        Me.BtnEdit.TabIndex = 29
        Me.BtnEdit.Text = "&Edit"
        '
        'btnAddnew
        '
        Me.btnAddnew.Location = New System.Drawing.Point(100, 389)
        Me.btnAddnew.Name = "btnAddnew"
        Me.btnAddnew.Size = New System.Drawing.Size(64, 40)
        Me.btnAddnew.TabIndex = 28
        Me.btnAddnew.Text = "&Add new"
        '
        'btnResetOne
        '
        Me.btnResetOne.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOne.Location = New System.Drawing.Point(28, 441)
        Me.btnResetOne.Name = "btnResetOne"
        Me.btnResetOne.Size = New System.Drawing.Size(282, 40)
        Me.btnResetOne.TabIndex = 45
        Me.btnResetOne.TabStop = False
        Me.btnResetOne.Text = "Reset time, bandwidth and password for selected customer only"
        Me.btnResetOne.UseVisualStyleBackColor = False
        '
        'frmContractsNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 652)
        Me.Controls.Add(Me.btnResetOne)
        Me.Controls.Add(Me.lblCustomerCount)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnRemoveMB)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnResetAllD)
        Me.Controls.Add(Me.btnResetOneD)
        Me.Controls.Add(Me.btnResetAllC)
        Me.Controls.Add(Me.btnResetOneC)
        Me.Controls.Add(Me.btnResetAllB)
        Me.Controls.Add(Me.btnResetOneB)
        Me.Controls.Add(Me.btnResetAll)
        Me.Controls.Add(Me.BtnPCUseHist)
        Me.Controls.Add(Me.btnPurchHstry)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSell)
        Me.Controls.Add(Me.BtnEdit)
        Me.Controls.Add(Me.btnAddnew)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmContractsNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contracts"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCustomerCount As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemoveMB As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetAllD As System.Windows.Forms.Button
    Friend WithEvents btnResetOneD As System.Windows.Forms.Button
    Friend WithEvents btnResetAllC As System.Windows.Forms.Button
    Friend WithEvents btnResetOneC As System.Windows.Forms.Button
    Friend WithEvents btnResetAllB As System.Windows.Forms.Button
    Friend WithEvents btnResetOneB As System.Windows.Forms.Button
    Friend WithEvents btnResetAll As System.Windows.Forms.Button
    Friend WithEvents BtnPCUseHist As System.Windows.Forms.Button
    Friend WithEvents btnPurchHstry As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSell As System.Windows.Forms.Button
    Friend WithEvents BtnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAddnew As System.Windows.Forms.Button
    Friend WithEvents btnResetOne As System.Windows.Forms.Button
End Class
