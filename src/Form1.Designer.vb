Partial Class Form1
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

    Friend WithEvents btnminimize As System.Windows.Forms.Button
    Friend WithEvents lblhint As System.Windows.Forms.Label
    Friend WithEvents lblPCName As System.Windows.Forms.LinkLabel
    Friend WithEvents btn19 As System.Windows.Forms.Button
    Friend WithEvents btn29 As System.Windows.Forms.Button
    Friend WithEvents btn28 As System.Windows.Forms.Button
    Friend WithEvents btn27 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    Friend WithEvents btn26 As System.Windows.Forms.Button
    Friend WithEvents btnPrintControl As System.Windows.Forms.Button
    Friend WithEvents RdoSetup As System.Windows.Forms.RadioButton
    Friend WithEvents RdoExtendtime As System.Windows.Forms.RadioButton
    Friend WithEvents RdoTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents RdoNewtime As System.Windows.Forms.RadioButton
    Friend WithEvents RdoLogOff As System.Windows.Forms.RadioButton
    Friend WithEvents CHKPaymenttype As System.Windows.Forms.CheckBox
    Friend WithEvents RdoCharge As System.Windows.Forms.RadioButton
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RDOlogoffContract As System.Windows.Forms.RadioButton
    Friend WithEvents groupbox1 As System.Windows.Forms.Panel
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn32 As System.Windows.Forms.Button
    Friend WithEvents btn25 As System.Windows.Forms.Button
    Friend WithEvents btn24 As System.Windows.Forms.Button
    Friend WithEvents btn23 As System.Windows.Forms.Button
    Friend WithEvents btn22 As System.Windows.Forms.Button
    Friend WithEvents btn31 As System.Windows.Forms.Button
    Friend WithEvents btn21 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btnContracts As System.Windows.Forms.Button
    Friend WithEvents btnSellother As System.Windows.Forms.Button
    Friend WithEvents btn15 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.RdoNewtime = New System.Windows.Forms.RadioButton
        Me.RdoSetup = New System.Windows.Forms.RadioButton
        Me.RdoExtendtime = New System.Windows.Forms.RadioButton
        Me.RdoTransfer = New System.Windows.Forms.RadioButton
        Me.RdoLogOff = New System.Windows.Forms.RadioButton
        Me.CHKPaymenttype = New System.Windows.Forms.CheckBox
        Me.RdoCharge = New System.Windows.Forms.RadioButton
        Me.lblMode = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RDOlogoffContract = New System.Windows.Forms.RadioButton
        Me.groupbox1 = New System.Windows.Forms.Panel
        Me.btnPrintControl = New System.Windows.Forms.Button
        Me.btn19 = New System.Windows.Forms.Button
        Me.btn29 = New System.Windows.Forms.Button
        Me.btn28 = New System.Windows.Forms.Button
        Me.btn27 = New System.Windows.Forms.Button
        Me.btn16 = New System.Windows.Forms.Button
        Me.btn17 = New System.Windows.Forms.Button
        Me.btn18 = New System.Windows.Forms.Button
        Me.btn26 = New System.Windows.Forms.Button
        Me.btnminimize = New System.Windows.Forms.Button
        Me.btn11 = New System.Windows.Forms.Button
        Me.btn32 = New System.Windows.Forms.Button
        Me.btn25 = New System.Windows.Forms.Button
        Me.btn24 = New System.Windows.Forms.Button
        Me.btn23 = New System.Windows.Forms.Button
        Me.btn22 = New System.Windows.Forms.Button
        Me.btn31 = New System.Windows.Forms.Button
        Me.btn21 = New System.Windows.Forms.Button
        Me.btn12 = New System.Windows.Forms.Button
        Me.btn13 = New System.Windows.Forms.Button
        Me.btn14 = New System.Windows.Forms.Button
        Me.btnContracts = New System.Windows.Forms.Button
        Me.btnSellother = New System.Windows.Forms.Button
        Me.btn15 = New System.Windows.Forms.Button
        Me.lblhint = New System.Windows.Forms.Label
        Me.lblPCName = New System.Windows.Forms.LinkLabel
        Me.groupbox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RdoNewtime
        '
        Me.RdoNewtime.BackColor = System.Drawing.Color.Black
        Me.RdoNewtime.Checked = True
        Me.RdoNewtime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoNewtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoNewtime.ForeColor = System.Drawing.Color.White
        Me.RdoNewtime.Location = New System.Drawing.Point(8, 8)
        Me.RdoNewtime.Name = "RdoNewtime"
        Me.RdoNewtime.Size = New System.Drawing.Size(80, 24)
        Me.RdoNewtime.TabIndex = 72
        Me.RdoNewtime.TabStop = True
        Me.RdoNewtime.Text = "New &session"
        Me.RdoNewtime.UseVisualStyleBackColor = False
        '
        'RdoSetup
        '
        Me.RdoSetup.BackColor = System.Drawing.Color.Black
        Me.RdoSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoSetup.ForeColor = System.Drawing.Color.White
        Me.RdoSetup.Location = New System.Drawing.Point(488, 10)
        Me.RdoSetup.Name = "RdoSetup"
        Me.RdoSetup.Size = New System.Drawing.Size(100, 24)
        Me.RdoSetup.TabIndex = 74
        Me.RdoSetup.Text = "&Computer naming"
        Me.RdoSetup.UseVisualStyleBackColor = False
        '
        'RdoExtendtime
        '
        Me.RdoExtendtime.BackColor = System.Drawing.Color.Black
        Me.RdoExtendtime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoExtendtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoExtendtime.ForeColor = System.Drawing.Color.White
        Me.RdoExtendtime.Location = New System.Drawing.Point(88, 8)
        Me.RdoExtendtime.Name = "RdoExtendtime"
        Me.RdoExtendtime.Size = New System.Drawing.Size(85, 24)
        Me.RdoExtendtime.TabIndex = 75
        Me.RdoExtendtime.Text = "&Extend session"
        Me.RdoExtendtime.UseVisualStyleBackColor = False
        '
        'RdoTransfer
        '
        Me.RdoTransfer.AutoSize = True
        Me.RdoTransfer.BackColor = System.Drawing.Color.Black
        Me.RdoTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoTransfer.ForeColor = System.Drawing.Color.White
        Me.RdoTransfer.Location = New System.Drawing.Point(176, 12)
        Me.RdoTransfer.Name = "RdoTransfer"
        Me.RdoTransfer.Size = New System.Drawing.Size(97, 16)
        Me.RdoTransfer.TabIndex = 76
        Me.RdoTransfer.Text = "&Transfer customer"
        Me.RdoTransfer.UseVisualStyleBackColor = False
        '
        'RdoLogOff
        '
        Me.RdoLogOff.BackColor = System.Drawing.Color.Black
        Me.RdoLogOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoLogOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoLogOff.ForeColor = System.Drawing.Color.White
        Me.RdoLogOff.Location = New System.Drawing.Point(294, 8)
        Me.RdoLogOff.Name = "RdoLogOff"
        Me.RdoLogOff.Size = New System.Drawing.Size(88, 24)
        Me.RdoLogOff.TabIndex = 77
        Me.RdoLogOff.Text = "&Logoff prepaid"
        Me.RdoLogOff.UseVisualStyleBackColor = False
        '
        'CHKPaymenttype
        '
        Me.CHKPaymenttype.Checked = False
        Me.CHKPaymenttype.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.CHKPaymenttype.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHKPaymenttype.ForeColor = System.Drawing.Color.Red
        Me.CHKPaymenttype.Location = New System.Drawing.Point(440, 48)
        Me.CHKPaymenttype.Name = "CHKPaymenttype"
        Me.CHKPaymenttype.Size = New System.Drawing.Size(136, 24)
        Me.CHKPaymenttype.TabIndex = 78
        Me.CHKPaymenttype.Text = "&Post pay"
        Me.CHKPaymenttype.Visible = False
        '
        'RdoCharge
        '
        Me.RdoCharge.BackColor = System.Drawing.Color.Black
        Me.RdoCharge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdoCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoCharge.ForeColor = System.Drawing.Color.White
        Me.RdoCharge.Location = New System.Drawing.Point(488, 72)
        Me.RdoCharge.Name = "RdoCharge"
        Me.RdoCharge.Size = New System.Drawing.Size(120, 8)
        Me.RdoCharge.TabIndex = 79
        Me.RdoCharge.Text = "C&harge"
        Me.RdoCharge.UseVisualStyleBackColor = False
        Me.RdoCharge.Visible = False
        '
        'lblMode
        '
        Me.lblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.Color.White
        Me.lblMode.Location = New System.Drawing.Point(384, 48)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(136, 16)
        Me.lblMode.TabIndex = 84
        Me.lblMode.Text = "Prepay mode"
        Me.lblMode.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.Color.Black
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(96, 104)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(88, 24)
        Me.RadioButton1.TabIndex = 72
        Me.RadioButton1.Text = "&New session"
        Me.RadioButton1.UseVisualStyleBackColor = False
        Me.RadioButton1.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.Color.Black
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.White
        Me.RadioButton2.Location = New System.Drawing.Point(56, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(104, 24)
        Me.RadioButton2.TabIndex = 77
        Me.RadioButton2.Text = "&Log off"
        Me.RadioButton2.UseVisualStyleBackColor = False
        Me.RadioButton2.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.BackColor = System.Drawing.Color.Black
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.White
        Me.RadioButton3.Location = New System.Drawing.Point(144, 56)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(144, 24)
        Me.RadioButton3.TabIndex = 75
        Me.RadioButton3.Text = "&Extend session"
        Me.RadioButton3.UseVisualStyleBackColor = False
        Me.RadioButton3.Visible = False
        '
        'RDOlogoffContract
        '
        Me.RDOlogoffContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RDOlogoffContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RDOlogoffContract.ForeColor = System.Drawing.Color.White
        Me.RDOlogoffContract.Location = New System.Drawing.Point(388, 8)
        Me.RDOlogoffContract.Name = "RDOlogoffContract"
        Me.RDOlogoffContract.Size = New System.Drawing.Size(112, 24)
        Me.RDOlogoffContract.TabIndex = 86
        Me.RDOlogoffContract.Text = "Log off &contract"
        '
        'groupbox1
        '
        Me.groupbox1.Controls.Add(Me.btnPrintControl)
        Me.groupbox1.Controls.Add(Me.btn19)
        Me.groupbox1.Controls.Add(Me.btn29)
        Me.groupbox1.Controls.Add(Me.btn28)
        Me.groupbox1.Controls.Add(Me.btn27)
        Me.groupbox1.Controls.Add(Me.btn16)
        Me.groupbox1.Controls.Add(Me.btn17)
        Me.groupbox1.Controls.Add(Me.btn18)
        Me.groupbox1.Controls.Add(Me.btn26)
        Me.groupbox1.Controls.Add(Me.btnminimize)
        Me.groupbox1.Controls.Add(Me.btn11)
        Me.groupbox1.Controls.Add(Me.btn32)
        Me.groupbox1.Controls.Add(Me.btn25)
        Me.groupbox1.Controls.Add(Me.btn24)
        Me.groupbox1.Controls.Add(Me.btn23)
        Me.groupbox1.Controls.Add(Me.btn22)
        Me.groupbox1.Controls.Add(Me.btn31)
        Me.groupbox1.Controls.Add(Me.btn21)
        Me.groupbox1.Controls.Add(Me.btn12)
        Me.groupbox1.Controls.Add(Me.btn13)
        Me.groupbox1.Controls.Add(Me.btn14)
        Me.groupbox1.Controls.Add(Me.btnContracts)
        Me.groupbox1.Controls.Add(Me.btnSellother)
        Me.groupbox1.Controls.Add(Me.btn15)
        Me.groupbox1.Controls.Add(Me.lblhint)
        Me.groupbox1.Location = New System.Drawing.Point(16, 40)
        Me.groupbox1.Name = "groupbox1"
        Me.groupbox1.Size = New System.Drawing.Size(620, 520)
        Me.groupbox1.TabIndex = 88
        '
        'btnPrintControl
        '
        Me.btnPrintControl.BackColor = System.Drawing.Color.Black
        Me.btnPrintControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintControl.ForeColor = System.Drawing.SystemColors.Window
        Me.btnPrintControl.Location = New System.Drawing.Point(4, 1)
        Me.btnPrintControl.Name = "btnPrintControl"
        Me.btnPrintControl.Size = New System.Drawing.Size(128, 32)
        Me.btnPrintControl.TabIndex = 177
        Me.btnPrintControl.Text = "&Print Control"
        Me.btnPrintControl.UseVisualStyleBackColor = False
        '
        'btn19
        '
        Me.btn19.BackColor = System.Drawing.Color.Black
        Me.btn19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn19.ForeColor = System.Drawing.SystemColors.Window
        Me.btn19.Location = New System.Drawing.Point(459, 154)
        Me.btn19.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn19.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn19.Name = "btn19"
        Me.btn19.Size = New System.Drawing.Size(144, 84)
        Me.btn19.TabIndex = 135
        Me.btn19.TabStop = False
        Me.btn19.Text = "clientpc01                    00:00               Contract"
        Me.btn19.UseVisualStyleBackColor = False
        '
        'btn29
        '
        Me.btn29.BackColor = System.Drawing.Color.Black
        Me.btn29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn29.ForeColor = System.Drawing.SystemColors.Window
        Me.btn29.Location = New System.Drawing.Point(459, 334)
        Me.btn29.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn29.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn29.Name = "btn29"
        Me.btn29.Size = New System.Drawing.Size(144, 84)
        Me.btn29.TabIndex = 142
        Me.btn29.TabStop = False
        Me.btn29.Text = "FRONTDESK                    00:00"
        Me.btn29.UseVisualStyleBackColor = False
        '
        'btn28
        '
        Me.btn28.BackColor = System.Drawing.Color.Black
        Me.btn28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn28.ForeColor = System.Drawing.SystemColors.Window
        Me.btn28.Location = New System.Drawing.Point(307, 334)
        Me.btn28.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn28.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn28.Name = "btn28"
        Me.btn28.Size = New System.Drawing.Size(144, 84)
        Me.btn28.TabIndex = 141
        Me.btn28.TabStop = False
        Me.btn28.Text = "FRONTDESK                    00:00"
        Me.btn28.UseVisualStyleBackColor = False
        '
        'btn27
        '
        Me.btn27.BackColor = System.Drawing.Color.Black
        Me.btn27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn27.ForeColor = System.Drawing.SystemColors.Window
        Me.btn27.Location = New System.Drawing.Point(155, 334)
        Me.btn27.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn27.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn27.Name = "btn27"
        Me.btn27.Size = New System.Drawing.Size(144, 84)
        Me.btn27.TabIndex = 138
        Me.btn27.TabStop = False
        Me.btn27.Text = "PC1                    00:00               Contract"
        Me.btn27.UseVisualStyleBackColor = False
        '
        'btn16
        '
        Me.btn16.BackColor = System.Drawing.Color.Black
        Me.btn16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn16.ForeColor = System.Drawing.SystemColors.Window
        Me.btn16.Location = New System.Drawing.Point(3, 154)
        Me.btn16.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn16.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(144, 84)
        Me.btn16.TabIndex = 136
        Me.btn16.TabStop = False
        Me.btn16.Text = "CLIENTPC01                    00:00               Contract"
        Me.btn16.UseVisualStyleBackColor = False
        '
        'btn17
        '
        Me.btn17.BackColor = System.Drawing.Color.Black
        Me.btn17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn17.ForeColor = System.Drawing.SystemColors.Window
        Me.btn17.Location = New System.Drawing.Point(155, 154)
        Me.btn17.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn17.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(144, 84)
        Me.btn17.TabIndex = 134
        Me.btn17.TabStop = False
        Me.btn17.Text = "PC1                    00:00               Contract"
        Me.btn17.UseVisualStyleBackColor = False
        '
        'btn18
        '
        Me.btn18.BackColor = System.Drawing.Color.Black
        Me.btn18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn18.ForeColor = System.Drawing.SystemColors.Window
        Me.btn18.Location = New System.Drawing.Point(307, 154)
        Me.btn18.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn18.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(144, 84)
        Me.btn18.TabIndex = 133
        Me.btn18.TabStop = False
        Me.btn18.Text = "FRONTDESK                    00:00"
        Me.btn18.UseVisualStyleBackColor = False
        '
        'btn26
        '
        Me.btn26.BackColor = System.Drawing.Color.Black
        Me.btn26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn26.ForeColor = System.Drawing.SystemColors.Window
        Me.btn26.Location = New System.Drawing.Point(3, 334)
        Me.btn26.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn26.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn26.Name = "btn26"
        Me.btn26.Size = New System.Drawing.Size(144, 84)
        Me.btn26.TabIndex = 137
        Me.btn26.TabStop = False
        Me.btn26.Text = "PC1                    00:00               Contract"
        Me.btn26.UseVisualStyleBackColor = False
        '
        'btnminimize
        '
        Me.btnminimize.BackColor = System.Drawing.Color.Black
        Me.btnminimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnminimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnminimize.ForeColor = System.Drawing.SystemColors.Window
        Me.btnminimize.Location = New System.Drawing.Point(456, 1)
        Me.btnminimize.Name = "btnminimize"
        Me.btnminimize.Size = New System.Drawing.Size(144, 32)
        Me.btnminimize.TabIndex = 131
        Me.btnminimize.TabStop = False
        Me.btnminimize.Text = "&Minimize"
        Me.btnminimize.UseVisualStyleBackColor = False
        '
        'btn11
        '
        Me.btn11.BackColor = System.Drawing.Color.Black
        Me.btn11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn11.ForeColor = System.Drawing.SystemColors.Window
        Me.btn11.Location = New System.Drawing.Point(3, 64)
        Me.btn11.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn11.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(144, 84)
        Me.btn11.TabIndex = 113
        Me.btn11.TabStop = False
        Me.btn11.Text = "clientpc01                    00:00               Contract"
        Me.btn11.UseVisualStyleBackColor = False
        '
        'btn32
        '
        Me.btn32.BackColor = System.Drawing.Color.Black
        Me.btn32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn32.ForeColor = System.Drawing.SystemColors.Window
        Me.btn32.Location = New System.Drawing.Point(459, 424)
        Me.btn32.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn32.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn32.Name = "btn32"
        Me.btn32.Size = New System.Drawing.Size(144, 84)
        Me.btn32.TabIndex = 123
        Me.btn32.TabStop = False
        Me.btn32.Text = "FRONTDESK                    00:00"
        Me.btn32.UseVisualStyleBackColor = False
        '
        'btn25
        '
        Me.btn25.BackColor = System.Drawing.Color.Black
        Me.btn25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn25.ForeColor = System.Drawing.SystemColors.Window
        Me.btn25.Location = New System.Drawing.Point(155, 424)
        Me.btn25.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn25.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn25.Name = "btn25"
        Me.btn25.Size = New System.Drawing.Size(144, 84)
        Me.btn25.TabIndex = 122
        Me.btn25.TabStop = False
        Me.btn25.Text = "FRONTDESK                    00:00"
        Me.btn25.UseVisualStyleBackColor = False
        '
        'btn24
        '
        Me.btn24.BackColor = System.Drawing.Color.Black
        Me.btn24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn24.ForeColor = System.Drawing.SystemColors.Window
        Me.btn24.Location = New System.Drawing.Point(3, 424)
        Me.btn24.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn24.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn24.Name = "btn24"
        Me.btn24.Size = New System.Drawing.Size(144, 84)
        Me.btn24.TabIndex = 121
        Me.btn24.TabStop = False
        Me.btn24.Text = "FRONTDESK                    00:00"
        Me.btn24.UseVisualStyleBackColor = False
        '
        'btn23
        '
        Me.btn23.BackColor = System.Drawing.Color.Black
        Me.btn23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn23.ForeColor = System.Drawing.SystemColors.Window
        Me.btn23.Location = New System.Drawing.Point(459, 244)
        Me.btn23.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn23.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn23.Name = "btn23"
        Me.btn23.Size = New System.Drawing.Size(144, 84)
        Me.btn23.TabIndex = 120
        Me.btn23.TabStop = False
        Me.btn23.Text = "FRONTDESK                    00:00"
        Me.btn23.UseVisualStyleBackColor = False
        '
        'btn22
        '
        Me.btn22.BackColor = System.Drawing.Color.Black
        Me.btn22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn22.ForeColor = System.Drawing.SystemColors.Window
        Me.btn22.Location = New System.Drawing.Point(307, 244)
        Me.btn22.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn22.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn22.Name = "btn22"
        Me.btn22.Size = New System.Drawing.Size(144, 84)
        Me.btn22.TabIndex = 119
        Me.btn22.TabStop = False
        Me.btn22.Text = "FRONTDESK                    00:00"
        Me.btn22.UseVisualStyleBackColor = False
        '
        'btn31
        '
        Me.btn31.BackColor = System.Drawing.Color.Black
        Me.btn31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn31.ForeColor = System.Drawing.SystemColors.Window
        Me.btn31.Location = New System.Drawing.Point(307, 424)
        Me.btn31.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn31.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn31.Name = "btn31"
        Me.btn31.Size = New System.Drawing.Size(144, 84)
        Me.btn31.TabIndex = 117
        Me.btn31.TabStop = False
        Me.btn31.Text = "PC1                    00:00               Contract"
        Me.btn31.UseVisualStyleBackColor = False
        '
        'btn21
        '
        Me.btn21.BackColor = System.Drawing.Color.Black
        Me.btn21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn21.ForeColor = System.Drawing.SystemColors.Window
        Me.btn21.Location = New System.Drawing.Point(155, 244)
        Me.btn21.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn21.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn21.Name = "btn21"
        Me.btn21.Size = New System.Drawing.Size(144, 84)
        Me.btn21.TabIndex = 116
        Me.btn21.TabStop = False
        Me.btn21.Text = "PC1                    00:00               Contract"
        Me.btn21.UseVisualStyleBackColor = False
        '
        'btn12
        '
        Me.btn12.BackColor = System.Drawing.Color.Black
        Me.btn12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn12.ForeColor = System.Drawing.SystemColors.Window
        Me.btn12.Location = New System.Drawing.Point(155, 64)
        Me.btn12.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn12.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(144, 84)
        Me.btn12.TabIndex = 114
        Me.btn12.TabStop = False
        Me.btn12.Text = "CLIENTPC01                    00:00               Contract"
        Me.btn12.UseVisualStyleBackColor = False
        '
        'btn13
        '
        Me.btn13.BackColor = System.Drawing.Color.Black
        Me.btn13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn13.ForeColor = System.Drawing.SystemColors.Window
        Me.btn13.Location = New System.Drawing.Point(307, 64)
        Me.btn13.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn13.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(144, 84)
        Me.btn13.TabIndex = 112
        Me.btn13.TabStop = False
        Me.btn13.Text = "PC1                    00:00               Contract"
        Me.btn13.UseVisualStyleBackColor = False
        '
        'btn14
        '
        Me.btn14.BackColor = System.Drawing.Color.Black
        Me.btn14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn14.ForeColor = System.Drawing.SystemColors.Window
        Me.btn14.Location = New System.Drawing.Point(459, 64)
        Me.btn14.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn14.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(144, 84)
        Me.btn14.TabIndex = 111
        Me.btn14.TabStop = False
        Me.btn14.Text = "FRONTDESK                    00:00"
        Me.btn14.UseVisualStyleBackColor = False
        '
        'btnContracts
        '
        Me.btnContracts.BackColor = System.Drawing.Color.Black
        Me.btnContracts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnContracts.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContracts.ForeColor = System.Drawing.SystemColors.Window
        Me.btnContracts.Location = New System.Drawing.Point(305, 1)
        Me.btnContracts.Name = "btnContracts"
        Me.btnContracts.Size = New System.Drawing.Size(145, 32)
        Me.btnContracts.TabIndex = 110
        Me.btnContracts.Text = "&Contracts"
        Me.btnContracts.UseVisualStyleBackColor = False
        '
        'btnSellother
        '
        Me.btnSellother.BackColor = System.Drawing.Color.Black
        Me.btnSellother.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSellother.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSellother.ForeColor = System.Drawing.SystemColors.Window
        Me.btnSellother.Location = New System.Drawing.Point(138, 1)
        Me.btnSellother.Name = "btnSellother"
        Me.btnSellother.Size = New System.Drawing.Size(161, 32)
        Me.btnSellother.TabIndex = 109
        Me.btnSellother.Text = "Sell &other products"
        Me.btnSellother.UseVisualStyleBackColor = False
        '
        'btn15
        '
        Me.btn15.BackColor = System.Drawing.Color.Black
        Me.btn15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn15.ForeColor = System.Drawing.SystemColors.Window
        Me.btn15.Location = New System.Drawing.Point(3, 244)
        Me.btn15.MaximumSize = New System.Drawing.Size(144, 84)
        Me.btn15.MinimumSize = New System.Drawing.Size(144, 84)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(144, 84)
        Me.btn15.TabIndex = 115
        Me.btn15.TabStop = False
        Me.btn15.Text = "PC1                    00:00               Contract"
        Me.btn15.UseVisualStyleBackColor = False
        '
        'lblhint
        '
        Me.lblhint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblhint.Location = New System.Drawing.Point(1, 35)
        Me.lblhint.Name = "lblhint"
        Me.lblhint.Size = New System.Drawing.Size(622, 32)
        Me.lblhint.TabIndex = 132
        Me.lblhint.Text = resources.GetString("lblhint.Text")
        '
        'lblPCName
        '
        Me.lblPCName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPCName.Location = New System.Drawing.Point(16, 563)
        Me.lblPCName.Name = "lblPCName"
        Me.lblPCName.Size = New System.Drawing.Size(614, 39)
        Me.lblPCName.TabIndex = 134
        Me.lblPCName.TabStop = True
        Me.lblPCName.Text = "lblPCName"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(642, 626)
        Me.Controls.Add(Me.RdoLogOff)
        Me.Controls.Add(Me.RdoTransfer)
        Me.Controls.Add(Me.lblPCName)
        Me.Controls.Add(Me.groupbox1)
        Me.Controls.Add(Me.RdoExtendtime)
        Me.Controls.Add(Me.RdoSetup)
        Me.Controls.Add(Me.RDOlogoffContract)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.RdoCharge)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RdoNewtime)
        Me.Controls.Add(Me.CHKPaymenttype)
        Me.Controls.Add(Me.RadioButton3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 600)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Black
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.groupbox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
