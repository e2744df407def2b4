<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContracts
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContracts))
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.btnAddnew = New System.Windows.Forms.Button()
        Me.BtnEdit = New System.Windows.Forms.Button()
        Me.btnSell = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPurchHstry = New System.Windows.Forms.Button()
        Me.BtnPCUseHist = New System.Windows.Forms.Button()
        Me.btnResetAll = New System.Windows.Forms.Button()
        Me.btnResetOne = New System.Windows.Forms.Button()
        Me.btnResetAllB = New System.Windows.Forms.Button()
        Me.btnResetOneB = New System.Windows.Forms.Button()
        Me.btnResetAllC = New System.Windows.Forms.Button()
        Me.btnResetOneC = New System.Windows.Forms.Button()
        Me.btnResetAllD = New System.Windows.Forms.Button()
        Me.btnResetOneD = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnRemoveMB = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lblCustomerCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowDrop = True
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.ImeMode = System.Windows.Forms.ImeMode.On
        Me.DataGrid1.Location = New System.Drawing.Point(16, 258)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.PreferredColumnWidth = 100
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.Size = New System.Drawing.Size(568, 38)
        Me.DataGrid1.TabIndex = 0
        '
        'btnAddnew
        '
        Me.btnAddnew.Location = New System.Drawing.Point(88, 312)
        Me.btnAddnew.Name = "btnAddnew"
        Me.btnAddnew.Size = New System.Drawing.Size(64, 40)
        Me.btnAddnew.TabIndex = 2
        Me.btnAddnew.Text = "&Add new"
        '
        'BtnEdit
        '
        Me.BtnEdit.Location = New System.Drawing.Point(160, 312)
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.Size = New System.Drawing.Size(64, 40)
        Me.BtnEdit.TabIndex = 3
        Me.BtnEdit.Text = "&Edit"
        '
        'btnSell
        '
        Me.btnSell.Location = New System.Drawing.Point(16, 312)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(64, 40)
        Me.btnSell.TabIndex = 1
        Me.btnSell.Text = "&Sell"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Salmon
        Me.btnDelete.Location = New System.Drawing.Point(232, 312)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 40)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(524, 312)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 40)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "E&xit"
        '
        'btnPurchHstry
        '
        Me.btnPurchHstry.Location = New System.Drawing.Point(304, 312)
        Me.btnPurchHstry.Name = "btnPurchHstry"
        Me.btnPurchHstry.Size = New System.Drawing.Size(72, 40)
        Me.btnPurchHstry.TabIndex = 5
        Me.btnPurchHstry.Text = "Purchase &history"
        '
        'BtnPCUseHist
        '
        Me.BtnPCUseHist.Location = New System.Drawing.Point(384, 312)
        Me.BtnPCUseHist.Name = "BtnPCUseHist"
        Me.BtnPCUseHist.Size = New System.Drawing.Size(64, 40)
        Me.BtnPCUseHist.TabIndex = 6
        Me.BtnPCUseHist.Text = "&PC Use history"
        '
        'btnResetAll
        '
        Me.btnResetAll.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAll.Location = New System.Drawing.Point(304, 364)
        Me.btnResetAll.Name = "btnResetAll"
        Me.btnResetAll.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAll.TabIndex = 11
        Me.btnResetAll.TabStop = False
        Me.btnResetAll.Text = "Reset time, bandwidth and password for all customers"
        Me.btnResetAll.UseVisualStyleBackColor = False
        '
        'btnResetOne
        '
        Me.btnResetOne.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOne.Location = New System.Drawing.Point(17, 364)
        Me.btnResetOne.Name = "btnResetOne"
        Me.btnResetOne.Size = New System.Drawing.Size(279, 40)
        Me.btnResetOne.TabIndex = 10
        Me.btnResetOne.TabStop = False
        Me.btnResetOne.Text = "Reset time, bandwidth and password for selected customer only"
        Me.btnResetOne.UseVisualStyleBackColor = False
        '
        'btnResetAllB
        '
        Me.btnResetAllB.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllB.Location = New System.Drawing.Point(304, 410)
        Me.btnResetAllB.Name = "btnResetAllB"
        Me.btnResetAllB.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllB.TabIndex = 13
        Me.btnResetAllB.TabStop = False
        Me.btnResetAllB.Text = "Reset time and bandwidth for all customers"
        Me.btnResetAllB.UseVisualStyleBackColor = False
        '
        'btnResetOneB
        '
        Me.btnResetOneB.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneB.Location = New System.Drawing.Point(16, 410)
        Me.btnResetOneB.Name = "btnResetOneB"
        Me.btnResetOneB.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneB.TabIndex = 12
        Me.btnResetOneB.TabStop = False
        Me.btnResetOneB.Text = "Reset time and bandwidth for selected customer only"
        Me.btnResetOneB.UseVisualStyleBackColor = False
        '
        'btnResetAllC
        '
        Me.btnResetAllC.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllC.Location = New System.Drawing.Point(304, 456)
        Me.btnResetAllC.Name = "btnResetAllC"
        Me.btnResetAllC.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllC.TabIndex = 15
        Me.btnResetAllC.TabStop = False
        Me.btnResetAllC.Text = "Reset time for all customers"
        Me.btnResetAllC.UseVisualStyleBackColor = False
        '
        'btnResetOneC
        '
        Me.btnResetOneC.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneC.Location = New System.Drawing.Point(16, 456)
        Me.btnResetOneC.Name = "btnResetOneC"
        Me.btnResetOneC.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneC.TabIndex = 14
        Me.btnResetOneC.TabStop = False
        Me.btnResetOneC.Text = "Reset time for selected customer only"
        Me.btnResetOneC.UseVisualStyleBackColor = False
        '
        'btnResetAllD
        '
        Me.btnResetAllD.BackColor = System.Drawing.Color.Salmon
        Me.btnResetAllD.Location = New System.Drawing.Point(304, 502)
        Me.btnResetAllD.Name = "btnResetAllD"
        Me.btnResetAllD.Size = New System.Drawing.Size(284, 40)
        Me.btnResetAllD.TabIndex = 17
        Me.btnResetAllD.TabStop = False
        Me.btnResetAllD.Text = "Reset bandwidth for all customers"
        Me.btnResetAllD.UseVisualStyleBackColor = False
        '
        'btnResetOneD
        '
        Me.btnResetOneD.BackColor = System.Drawing.Color.Salmon
        Me.btnResetOneD.Location = New System.Drawing.Point(16, 502)
        Me.btnResetOneD.Name = "btnResetOneD"
        Me.btnResetOneD.Size = New System.Drawing.Size(280, 40)
        Me.btnResetOneD.TabIndex = 16
        Me.btnResetOneD.TabStop = False
        Me.btnResetOneD.Text = "Reset bandwidth for selected customer only"
        Me.btnResetOneD.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(465, 4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox1.TabIndex = 18
        Me.CheckBox1.Text = "Show &reset buttons"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnRemoveMB
        '
        Me.btnRemoveMB.Location = New System.Drawing.Point(454, 312)
        Me.btnRemoveMB.Name = "btnRemoveMB"
        Me.btnRemoveMB.Size = New System.Drawing.Size(64, 40)
        Me.btnRemoveMB.TabIndex = 19
        Me.btnRemoveMB.Text = "&Remove MB"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(17, 49)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(565, 185)
        Me.DataGridView1.TabIndex = 21
        '
        'lblCustomerCount
        '
        Me.lblCustomerCount.AutoSize = True
        Me.lblCustomerCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerCount.Location = New System.Drawing.Point(380, 22)
        Me.lblCustomerCount.Name = "lblCustomerCount"
        Me.lblCustomerCount.Size = New System.Drawing.Size(20, 24)
        Me.lblCustomerCount.TabIndex = 22
        Me.lblCustomerCount.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Search username:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(115, 8)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtUserName.TabIndex = 0
        '
        'frmContracts
        '
        Me.AcceptButton = Me.btnSell
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 562)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label1)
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
        Me.Controls.Add(Me.btnResetOne)
        Me.Controls.Add(Me.BtnPCUseHist)
        Me.Controls.Add(Me.btnPurchHstry)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSell)
        Me.Controls.Add(Me.BtnEdit)
        Me.Controls.Add(Me.btnAddnew)
        Me.Controls.Add(Me.DataGrid1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(610, 600)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(610, 420)
        Me.Name = "frmContracts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contracts"
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnAddnew As System.Windows.Forms.Button
    Friend WithEvents BtnEdit As System.Windows.Forms.Button
    Friend WithEvents btnSell As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPurchHstry As System.Windows.Forms.Button
    Friend WithEvents btnResetAll As System.Windows.Forms.Button
    Friend WithEvents btnResetOne As System.Windows.Forms.Button
    Friend WithEvents btnResetAllB As System.Windows.Forms.Button
    Friend WithEvents btnResetOneB As System.Windows.Forms.Button
    Friend WithEvents btnResetAllC As System.Windows.Forms.Button
    Friend WithEvents btnResetOneC As System.Windows.Forms.Button
    Friend WithEvents btnResetAllD As System.Windows.Forms.Button
    Friend WithEvents btnResetOneD As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnRemoveMB As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblCustomerCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents BtnPCUseHist As System.Windows.Forms.Button
End Class
