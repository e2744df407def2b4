<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintMonitorSettings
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblP1Cost As System.Windows.Forms.Label
    Friend WithEvents lblP2Cost As System.Windows.Forms.Label
    Friend WithEvents CombNoOfPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents CombPrinter1 As System.Windows.Forms.ComboBox
    Friend WithEvents CombPrinter2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtP1Cost As System.Windows.Forms.TextBox
    Friend WithEvents txtP2Cost As System.Windows.Forms.TextBox
    Friend WithEvents chkShowPopup As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintMonitorSettings))
        Me.Label1 = New System.Windows.Forms.Label
        Me.CombNoOfPrinters = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CombPrinter1 = New System.Windows.Forms.ComboBox
        Me.lblP1Cost = New System.Windows.Forms.Label
        Me.txtP1Cost = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CombPrinter2 = New System.Windows.Forms.ComboBox
        Me.lblP2Cost = New System.Windows.Forms.Label
        Me.txtP2Cost = New System.Windows.Forms.TextBox
        Me.chkShowPopup = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Number of printers:"
        '
        'CombNoOfPrinters
        '
        Me.CombNoOfPrinters.Location = New System.Drawing.Point(192, 16)
        Me.CombNoOfPrinters.Name = "CombNoOfPrinters"
        Me.CombNoOfPrinters.Size = New System.Drawing.Size(56, 21)
        Me.CombNoOfPrinters.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Printer 1:"
        '
        'CombPrinter1
        '
        Me.CombPrinter1.Location = New System.Drawing.Point(192, 48)
        Me.CombPrinter1.Name = "CombPrinter1"
        Me.CombPrinter1.Size = New System.Drawing.Size(264, 21)
        Me.CombPrinter1.TabIndex = 1
        '
        'lblP1Cost
        '
        Me.lblP1Cost.Location = New System.Drawing.Point(8, 88)
        Me.lblP1Cost.Name = "lblP1Cost"
        Me.lblP1Cost.Size = New System.Drawing.Size(176, 16)
        Me.lblP1Cost.TabIndex = 12
        Me.lblP1Cost.Text = "Printer 1 cost per page:"
        '
        'txtP1Cost
        '
        Me.txtP1Cost.Location = New System.Drawing.Point(192, 80)
        Me.txtP1Cost.Name = "txtP1Cost"
        Me.txtP1Cost.Size = New System.Drawing.Size(104, 20)
        Me.txtP1Cost.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Printer 2:"
        '
        'CombPrinter2
        '
        Me.CombPrinter2.Location = New System.Drawing.Point(192, 112)
        Me.CombPrinter2.Name = "CombPrinter2"
        Me.CombPrinter2.Size = New System.Drawing.Size(264, 21)
        Me.CombPrinter2.TabIndex = 3
        '
        'lblP2Cost
        '
        Me.lblP2Cost.Location = New System.Drawing.Point(8, 152)
        Me.lblP2Cost.Name = "lblP2Cost"
        Me.lblP2Cost.Size = New System.Drawing.Size(176, 16)
        Me.lblP2Cost.TabIndex = 14
        Me.lblP2Cost.Text = "Printer 2 cost per page:"
        '
        'txtP2Cost
        '
        Me.txtP2Cost.Location = New System.Drawing.Point(192, 144)
        Me.txtP2Cost.Name = "txtP2Cost"
        Me.txtP2Cost.Size = New System.Drawing.Size(104, 20)
        Me.txtP2Cost.TabIndex = 4
        '
        'chkShowPopup
        '
        Me.chkShowPopup.Location = New System.Drawing.Point(192, 176)
        Me.chkShowPopup.Name = "chkShowPopup"
        Me.chkShowPopup.Size = New System.Drawing.Size(264, 24)
        Me.chkShowPopup.TabIndex = 5
        Me.chkShowPopup.Text = "Ask for confirmation before a job is printed"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(8, 216)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(112, 40)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(128, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 40)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        '
        'frmPrintMonitorSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 270)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkShowPopup)
        Me.Controls.Add(Me.txtP2Cost)
        Me.Controls.Add(Me.lblP2Cost)
        Me.Controls.Add(Me.CombPrinter2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtP1Cost)
        Me.Controls.Add(Me.lblP1Cost)
        Me.Controls.Add(Me.CombPrinter1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CombNoOfPrinters)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintMonitorSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Control Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
