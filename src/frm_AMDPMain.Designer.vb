<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AMDPMain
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
        Me.FixAMPD = New System.Windows.Forms.Button()
        Me.ltb_IP = New System.Windows.Forms.ListBox()
        Me.btn_getip = New System.Windows.Forms.Button()
        Me.btn_getAMDP = New System.Windows.Forms.Button()
        Me.btn_updateip = New System.Windows.Forms.Button()
        Me.txt_IP = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_printerserverip = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_configip = New System.Windows.Forms.TextBox()
        Me.txt_config = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_regvalue = New System.Windows.Forms.TextBox()
        Me.btn_updateprinter = New System.Windows.Forms.Button()
        Me.btn_getval = New System.Windows.Forms.Button()
        Me.btn_service = New System.Windows.Forms.Button()
        Me.lbl_printerstatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FixAMPD
        '
        Me.FixAMPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FixAMPD.Location = New System.Drawing.Point(19, 100)
        Me.FixAMPD.Name = "FixAMPD"
        Me.FixAMPD.Size = New System.Drawing.Size(223, 34)
        Me.FixAMPD.TabIndex = 0
        Me.FixAMPD.Text = "fix AMPD config"
        Me.FixAMPD.UseVisualStyleBackColor = True
        '
        'ltb_IP
        '
        Me.ltb_IP.FormattingEnabled = True
        Me.ltb_IP.Location = New System.Drawing.Point(19, 32)
        Me.ltb_IP.Name = "ltb_IP"
        Me.ltb_IP.Size = New System.Drawing.Size(223, 43)
        Me.ltb_IP.TabIndex = 2
        '
        'btn_getip
        '
        Me.btn_getip.Location = New System.Drawing.Point(832, 127)
        Me.btn_getip.Name = "btn_getip"
        Me.btn_getip.Size = New System.Drawing.Size(137, 40)
        Me.btn_getip.TabIndex = 3
        Me.btn_getip.Text = "get IP"
        Me.btn_getip.UseVisualStyleBackColor = True
        '
        'btn_getAMDP
        '
        Me.btn_getAMDP.Location = New System.Drawing.Point(832, 12)
        Me.btn_getAMDP.Name = "btn_getAMDP"
        Me.btn_getAMDP.Size = New System.Drawing.Size(137, 59)
        Me.btn_getAMDP.TabIndex = 4
        Me.btn_getAMDP.Text = "get AMDP config"
        Me.btn_getAMDP.UseVisualStyleBackColor = True
        '
        'btn_updateip
        '
        Me.btn_updateip.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_updateip.Location = New System.Drawing.Point(913, 77)
        Me.btn_updateip.Name = "btn_updateip"
        Me.btn_updateip.Size = New System.Drawing.Size(223, 38)
        Me.btn_updateip.TabIndex = 5
        Me.btn_updateip.Text = "Update the IP"
        Me.btn_updateip.UseVisualStyleBackColor = True
        '
        'txt_IP
        '
        Me.txt_IP.Location = New System.Drawing.Point(611, 6)
        Me.txt_IP.Name = "txt_IP"
        Me.txt_IP.Size = New System.Drawing.Size(163, 20)
        Me.txt_IP.TabIndex = 6
        Me.txt_IP.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(551, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Default IP"
        Me.Label1.Visible = False
        '
        'txt_printerserverip
        '
        Me.txt_printerserverip.Enabled = False
        Me.txt_printerserverip.Location = New System.Drawing.Point(401, 62)
        Me.txt_printerserverip.Name = "txt_printerserverip"
        Me.txt_printerserverip.Size = New System.Drawing.Size(207, 20)
        Me.txt_printerserverip.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(293, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Printer Server IP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Which IP Address connect  to Printer Server"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(551, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "IP status"
        '
        'txt_configip
        '
        Me.txt_configip.Enabled = False
        Me.txt_configip.Location = New System.Drawing.Point(627, 100)
        Me.txt_configip.Name = "txt_configip"
        Me.txt_configip.Size = New System.Drawing.Size(147, 20)
        Me.txt_configip.TabIndex = 11
        '
        'txt_config
        '
        Me.txt_config.Enabled = False
        Me.txt_config.Location = New System.Drawing.Point(296, 32)
        Me.txt_config.Name = "txt_config"
        Me.txt_config.Size = New System.Drawing.Size(478, 20)
        Me.txt_config.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(293, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Config File Location"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(551, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Printer IP"
        '
        'txt_regvalue
        '
        Me.txt_regvalue.Enabled = False
        Me.txt_regvalue.Location = New System.Drawing.Point(627, 127)
        Me.txt_regvalue.Name = "txt_regvalue"
        Me.txt_regvalue.Size = New System.Drawing.Size(147, 20)
        Me.txt_regvalue.TabIndex = 15
        '
        'btn_updateprinter
        '
        Me.btn_updateprinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_updateprinter.Location = New System.Drawing.Point(296, 100)
        Me.btn_updateprinter.Name = "btn_updateprinter"
        Me.btn_updateprinter.Size = New System.Drawing.Size(223, 38)
        Me.btn_updateprinter.TabIndex = 18
        Me.btn_updateprinter.Text = "Update the printer"
        Me.btn_updateprinter.UseVisualStyleBackColor = True
        '
        'btn_getval
        '
        Me.btn_getval.Location = New System.Drawing.Point(832, 185)
        Me.btn_getval.Name = "btn_getval"
        Me.btn_getval.Size = New System.Drawing.Size(137, 40)
        Me.btn_getval.TabIndex = 17
        Me.btn_getval.Text = "get reg"
        Me.btn_getval.UseVisualStyleBackColor = True
        '
        'btn_service
        '
        Me.btn_service.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_service.Location = New System.Drawing.Point(932, 250)
        Me.btn_service.Name = "btn_service"
        Me.btn_service.Size = New System.Drawing.Size(220, 38)
        Me.btn_service.TabIndex = 19
        Me.btn_service.Text = "Restart printer service"
        Me.btn_service.UseVisualStyleBackColor = True
        '
        'lbl_printerstatus
        '
        Me.lbl_printerstatus.AutoSize = True
        Me.lbl_printerstatus.Location = New System.Drawing.Point(628, 65)
        Me.lbl_printerstatus.Name = "lbl_printerstatus"
        Me.lbl_printerstatus.Size = New System.Drawing.Size(37, 13)
        Me.lbl_printerstatus.TabIndex = 22
        Me.lbl_printerstatus.Text = "Online"
        '
        'frm_AMDPMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 171)
        Me.Controls.Add(Me.lbl_printerstatus)
        Me.Controls.Add(Me.btn_service)
        Me.Controls.Add(Me.btn_updateprinter)
        Me.Controls.Add(Me.btn_getval)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_regvalue)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_config)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_configip)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_printerserverip)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_IP)
        Me.Controls.Add(Me.btn_updateip)
        Me.Controls.Add(Me.btn_getAMDP)
        Me.Controls.Add(Me.btn_getip)
        Me.Controls.Add(Me.ltb_IP)
        Me.Controls.Add(Me.FixAMPD)
        Me.Name = "frm_AMDPMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AMDP config"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FixAMPD As System.Windows.Forms.Button
    Friend WithEvents ltb_IP As System.Windows.Forms.ListBox
    Friend WithEvents btn_getip As System.Windows.Forms.Button
    Friend WithEvents btn_getAMDP As System.Windows.Forms.Button
    Friend WithEvents btn_updateip As System.Windows.Forms.Button
    Friend WithEvents txt_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_printerserverip As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_configip As System.Windows.Forms.TextBox
    Friend WithEvents txt_config As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_regvalue As System.Windows.Forms.TextBox
    Friend WithEvents btn_updateprinter As System.Windows.Forms.Button
    Friend WithEvents btn_getval As System.Windows.Forms.Button
    Friend WithEvents btn_service As System.Windows.Forms.Button
    Friend WithEvents lbl_printerstatus As System.Windows.Forms.Label

End Class
