<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewSession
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

    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblProductcategory As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents lblTimetoAdd As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPCName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents lblcost As System.Windows.Forms.Label
    Friend WithEvents CombProductName As System.Windows.Forms.ComboBox
    Friend WithEvents labell As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblMBtoadd As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewSession))
        Me.lblpassword = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblProductcategory = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.lblTimetoAdd = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPCName = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lblcost = New System.Windows.Forms.Label
        Me.CombProductName = New System.Windows.Forms.ComboBox
        Me.labell = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblMBtoadd = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblpassword
        '
        Me.lblpassword.BackColor = System.Drawing.Color.LightGray
        Me.lblpassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpassword.ForeColor = System.Drawing.Color.Black
        Me.lblpassword.Location = New System.Drawing.Point(128, 40)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(80, 18)
        Me.lblpassword.TabIndex = 37
        Me.lblpassword.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightGray
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(72, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Password:"
        '
        'lblProductcategory
        '
        Me.lblProductcategory.BackColor = System.Drawing.Color.LightGray
        Me.lblProductcategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductcategory.ForeColor = System.Drawing.Color.Black
        Me.lblProductcategory.Location = New System.Drawing.Point(128, 104)
        Me.lblProductcategory.Name = "lblProductcategory"
        Me.lblProductcategory.Size = New System.Drawing.Size(192, 18)
        Me.lblProductcategory.TabIndex = 35
        Me.lblProductcategory.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'label6
        '
        Me.label6.BackColor = System.Drawing.Color.LightGray
        Me.label6.ForeColor = System.Drawing.Color.Black
        Me.label6.Location = New System.Drawing.Point(35, 108)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(99, 16)
        Me.label6.TabIndex = 36
        Me.label6.Text = "Product category:"
        '
        'lblTimetoAdd
        '
        Me.lblTimetoAdd.BackColor = System.Drawing.Color.LightGray
        Me.lblTimetoAdd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimetoAdd.ForeColor = System.Drawing.Color.Black
        Me.lblTimetoAdd.Location = New System.Drawing.Point(128, 136)
        Me.lblTimetoAdd.Name = "lblTimetoAdd"
        Me.lblTimetoAdd.Size = New System.Drawing.Size(88, 18)
        Me.lblTimetoAdd.TabIndex = 33
        Me.lblTimetoAdd.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightGray
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Time to add (hh:mm ss):"
        '
        'lblPCName
        '
        Me.lblPCName.BackColor = System.Drawing.Color.LightGray
        Me.lblPCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCName.ForeColor = System.Drawing.Color.Black
        Me.lblPCName.Location = New System.Drawing.Point(128, 8)
        Me.lblPCName.Name = "lblPCName"
        Me.lblPCName.Size = New System.Drawing.Size(232, 18)
        Me.lblPCName.TabIndex = 29
        Me.lblPCName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.Color.Black
        Me.cmdCancel.Location = New System.Drawing.Point(88, 248)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 32)
        Me.cmdCancel.TabIndex = 28
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdAdd
        '
        Me.cmdAdd.AllowDrop = True
        Me.cmdAdd.ForeColor = System.Drawing.Color.Black
        Me.cmdAdd.Location = New System.Drawing.Point(16, 248)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(64, 32)
        Me.cmdAdd.TabIndex = 27
        Me.cmdAdd.Text = "C&reate"
        '
        'lblcost
        '
        Me.lblcost.BackColor = System.Drawing.Color.Blue
        Me.lblcost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcost.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcost.ForeColor = System.Drawing.Color.Red
        Me.lblcost.Location = New System.Drawing.Point(128, 200)
        Me.lblcost.Name = "lblcost"
        Me.lblcost.Size = New System.Drawing.Size(120, 32)
        Me.lblcost.TabIndex = 24
        '
        'CombProductName
        '
        Me.CombProductName.Location = New System.Drawing.Point(128, 72)
        Me.CombProductName.Name = "CombProductName"
        Me.CombProductName.Size = New System.Drawing.Size(232, 21)
        Me.CombProductName.TabIndex = 21
        '
        'labell
        '
        Me.labell.BackColor = System.Drawing.Color.LightGray
        Me.labell.ForeColor = System.Drawing.Color.Black
        Me.labell.Location = New System.Drawing.Point(48, 80)
        Me.labell.Name = "labell"
        Me.labell.Size = New System.Drawing.Size(96, 16)
        Me.labell.TabIndex = 23
        Me.labell.Text = "Product Name:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(38, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Cost (Shillings):"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(72, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "PC Name:"
        '
        'lblMBtoadd
        '
        Me.lblMBtoadd.BackColor = System.Drawing.Color.LightGray
        Me.lblMBtoadd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMBtoadd.ForeColor = System.Drawing.Color.Black
        Me.lblMBtoadd.Location = New System.Drawing.Point(128, 167)
        Me.lblMBtoadd.Name = "lblMBtoadd"
        Me.lblMBtoadd.Size = New System.Drawing.Size(88, 18)
        Me.lblMBtoadd.TabIndex = 39
        Me.lblMBtoadd.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightGray
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 171)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Bandwidth to add (MB):"
        '
        'frmNewSession
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(376, 301)
        Me.Controls.Add(Me.lblMBtoadd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblpassword)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblProductcategory)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.lblTimetoAdd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPCName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblcost)
        Me.Controls.Add(Me.CombProductName)
        Me.Controls.Add(Me.labell)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(392, 340)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(392, 340)
        Me.Name = "frmNewSession"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create a new session"
        Me.ResumeLayout(False)

    End Sub

End Class
