<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransfer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblfrom As System.Windows.Forms.Label
    Friend WithEvents CombToPCName As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lbltimeRemaining As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransfer))
        Me.lblfrom = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CombToPCName = New System.Windows.Forms.ComboBox
        Me.lbltimeRemaining = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblMBDownloaded = New System.Windows.Forms.Label
        Me.LabelMB = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblfrom
        '
        Me.lblfrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblfrom.Location = New System.Drawing.Point(96, 16)
        Me.lblfrom.Name = "lblfrom"
        Me.lblfrom.Size = New System.Drawing.Size(224, 18)
        Me.lblfrom.TabIndex = 0
        Me.lblfrom.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(62, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "From:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(72, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To:"
        '
        'CombToPCName
        '
        Me.CombToPCName.Location = New System.Drawing.Point(96, 48)
        Me.CombToPCName.Name = "CombToPCName"
        Me.CombToPCName.Size = New System.Drawing.Size(224, 21)
        Me.CombToPCName.TabIndex = 0
        '
        'lbltimeRemaining
        '
        Me.lbltimeRemaining.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltimeRemaining.Location = New System.Drawing.Point(96, 82)
        Me.lbltimeRemaining.Name = "lbltimeRemaining"
        Me.lbltimeRemaining.Size = New System.Drawing.Size(116, 18)
        Me.lbltimeRemaining.TabIndex = 23
        Me.lbltimeRemaining.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Time remaining:"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 174)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(56, 32)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&Ok"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(76, 174)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 32)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        '
        'lblMBDownloaded
        '
        Me.lblMBDownloaded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMBDownloaded.Location = New System.Drawing.Point(96, 118)
        Me.lblMBDownloaded.Name = "lblMBDownloaded"
        Me.lblMBDownloaded.Size = New System.Drawing.Size(116, 18)
        Me.lblMBDownloaded.TabIndex = 25
        Me.lblMBDownloaded.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LabelMB
        '
        Me.LabelMB.Location = New System.Drawing.Point(-3, 121)
        Me.LabelMB.Name = "LabelMB"
        Me.LabelMB.Size = New System.Drawing.Size(93, 22)
        Me.LabelMB.TabIndex = 26
        Me.LabelMB.Text = "Downloads (MB):"
        Me.LabelMB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(336, 227)
        Me.Controls.Add(Me.lblMBDownloaded)
        Me.Controls.Add(Me.LabelMB)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lbltimeRemaining)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CombToPCName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblfrom)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Prepayment - Transfer customer to another PC"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMBDownloaded As System.Windows.Forms.Label
    Friend WithEvents LabelMB As System.Windows.Forms.Label
End Class
