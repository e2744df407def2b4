<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicence
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents txtPin As System.Windows.Forms.TextBox
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnTrial As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicence))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnTrial = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 44)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "This copy of EvdaRex Prepaid is not licensed. Quote the serial number below to ob" & _
            "tain a licence pin, then enter the pin and click Activate."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Serial number:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Pin:"
        '
        'txtSerial
        '
        Me.txtSerial.BackColor = System.Drawing.SystemColors.Menu
        Me.txtSerial.Location = New System.Drawing.Point(112, 64)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.ReadOnly = True
        Me.txtSerial.Size = New System.Drawing.Size(176, 20)
        Me.txtSerial.TabIndex = 0
        Me.txtSerial.TabStop = False
        '
        'txtPin
        '
        Me.txtPin.Location = New System.Drawing.Point(112, 96)
        Me.txtPin.MaxLength = 50
        Me.txtPin.Name = "txtPin"
        Me.txtPin.Size = New System.Drawing.Size(176, 20)
        Me.txtPin.TabIndex = 1
        '
        'btnActivate
        '
        Me.btnActivate.Location = New System.Drawing.Point(16, 136)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(88, 40)
        Me.btnActivate.TabIndex = 2
        Me.btnActivate.Text = "&Activate"
        '
        'btnTrial
        '
        Me.btnTrial.Location = New System.Drawing.Point(112, 136)
        Me.btnTrial.Name = "btnTrial"
        Me.btnTrial.Size = New System.Drawing.Size(120, 40)
        Me.btnTrial.TabIndex = 3
        Me.btnTrial.Text = "Continue &trial"
        '
        'frmLicence
        '
        Me.AcceptButton = Me.btnActivate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnTrial
        Me.ClientSize = New System.Drawing.Size(376, 192)
        Me.Controls.Add(Me.btnTrial)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.txtPin)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EvdaRex Prepaid - Licence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
