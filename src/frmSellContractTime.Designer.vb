Option Explicit On

Partial Class frmSellContractTime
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

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CombProductName As System.Windows.Forms.ComboBox
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents ChkReverse As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblMB As System.Windows.Forms.Label
    '** Bandwidth **************
    Friend WithEvents lbllimitbandwidth As System.Windows.Forms.Label
    '*************************

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSellContractTime))
        Me.CombProductName = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.ChkReverse = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMB = New System.Windows.Forms.Label()
        Me.lbllimitbandwidth = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CombProductName
        '
        Me.CombProductName.Location = New System.Drawing.Point(104, 16)
        Me.CombProductName.Name = "CombProductName"
        Me.CombProductName.Size = New System.Drawing.Size(280, 21)
        Me.CombProductName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Product name:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Cost (Rands):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(16, 257)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 48)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&Sell"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(112, 257)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 48)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.Color.Blue
        Me.lblCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCost.ForeColor = System.Drawing.Color.Red
        Me.lblCost.Location = New System.Drawing.Point(104, 190)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(152, 32)
        Me.lblCost.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Time (H:M:S):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbltime
        '
        Me.lbltime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbltime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(104, 56)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(280, 42)
        Me.lbltime.TabIndex = 27
        '
        'ChkReverse
        '
        Me.ChkReverse.Location = New System.Drawing.Point(6, 225)
        Me.ChkReverse.Name = "ChkReverse"
        Me.ChkReverse.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ChkReverse.Size = New System.Drawing.Size(112, 16)
        Me.ChkReverse.TabIndex = 28
        Me.ChkReverse.Text = "&Void"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 24)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Bandwidth (MB):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblMB
        '
        Me.lblMB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMB.Location = New System.Drawing.Point(104, 114)
        Me.lblMB.Name = "lblMB"
        Me.lblMB.Size = New System.Drawing.Size(280, 42)
        Me.lblMB.TabIndex = 30
        '
        'lbllimitbandwidth
        '
        Me.lbllimitbandwidth.Location = New System.Drawing.Point(13, 156)
        Me.lbllimitbandwidth.Name = "lbllimitbandwidth"
        Me.lbllimitbandwidth.Size = New System.Drawing.Size(385, 30)
        Me.lbllimitbandwidth.TabIndex = 31
        Me.lbllimitbandwidth.Text = """If you want to limit bandwidth select edit and tick I wan't to limit bandwidth"""
        '
        'frmSellContractTime
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(402, 324)
        Me.Controls.Add(Me.lbllimitbandwidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblMB)
        Me.Controls.Add(Me.ChkReverse)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCost)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CombProductName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbltime)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(418, 360)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(418, 320)
        Me.Name = "frmSellContractTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sell contract time"
        Me.ResumeLayout(False)

    End Sub

End Class
