<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSerialNew = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmb_baud_rate = New System.Windows.Forms.ComboBox()
        Me.SerialPort_id = New System.Windows.Forms.ComboBox()
        Me.ConnectComBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.outtime_id = New System.Windows.Forms.TextBox()
        Me.sn_id = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.software_id = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.type_id = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.company_id = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Port_config_ui = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btn_wakeup = New System.Windows.Forms.Button()
        Me.btnKeyCh = New System.Windows.Forms.Button()
        Me.txt_Key = New System.Windows.Forms.TextBox()
        Me.BtnChCh = New System.Windows.Forms.Button()
        Me.btn_baud_changed = New System.Windows.Forms.Button()
        Me.txt_wakeup = New System.Windows.Forms.TextBox()
        Me.txt_buad_rate = New System.Windows.Forms.TextBox()
        Me.lbl_wakeup = New System.Windows.Forms.Label()
        Me.lbl_key = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.change_data_mode = New System.Windows.Forms.Button()
        Me.data_trans_mode = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ResetNwk = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.nwkUserAddr_id = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nwkChannel_id = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nwkDeviceStatus_id = New System.Windows.Forms.TextBox()
        Me.nwkParentMac_id = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nwkParent_id = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nwkMac_id = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.nwkDevice_id = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.nwkMacPan_id = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.nwkPan_id = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nwkType_id = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Port_config_ui.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSerialNew)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.cmb_baud_rate)
        Me.GroupBox1.Controls.Add(Me.SerialPort_id)
        Me.GroupBox1.Controls.Add(Me.ConnectComBtn)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 54)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "通信口"
        '
        'btnSerialNew
        '
        Me.btnSerialNew.Location = New System.Drawing.Point(350, 20)
        Me.btnSerialNew.Name = "btnSerialNew"
        Me.btnSerialNew.Size = New System.Drawing.Size(64, 25)
        Me.btnSerialNew.TabIndex = 5
        Me.btnSerialNew.Text = "刷新"
        Me.btnSerialNew.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(175, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 12)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "波特率:"
        '
        'cmb_baud_rate
        '
        Me.cmb_baud_rate.FormattingEnabled = True
        Me.cmb_baud_rate.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.cmb_baud_rate.Location = New System.Drawing.Point(226, 22)
        Me.cmb_baud_rate.Name = "cmb_baud_rate"
        Me.cmb_baud_rate.Size = New System.Drawing.Size(111, 20)
        Me.cmb_baud_rate.TabIndex = 3
        '
        'SerialPort_id
        '
        Me.SerialPort_id.FormattingEnabled = True
        Me.SerialPort_id.Location = New System.Drawing.Point(46, 22)
        Me.SerialPort_id.Name = "SerialPort_id"
        Me.SerialPort_id.Size = New System.Drawing.Size(122, 20)
        Me.SerialPort_id.TabIndex = 2
        '
        'ConnectComBtn
        '
        Me.ConnectComBtn.Location = New System.Drawing.Point(417, 20)
        Me.ConnectComBtn.Name = "ConnectComBtn"
        Me.ConnectComBtn.Size = New System.Drawing.Size(138, 25)
        Me.ConnectComBtn.TabIndex = 1
        Me.ConnectComBtn.Text = "串口(close)"
        Me.ConnectComBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名称："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.outtime_id)
        Me.GroupBox2.Controls.Add(Me.sn_id)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.software_id)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.type_id)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.company_id)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 171)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "器件属性"
        '
        'outtime_id
        '
        Me.outtime_id.Location = New System.Drawing.Point(70, 124)
        Me.outtime_id.Name = "outtime_id"
        Me.outtime_id.ReadOnly = True
        Me.outtime_id.Size = New System.Drawing.Size(91, 21)
        Me.outtime_id.TabIndex = 9
        '
        'sn_id
        '
        Me.sn_id.Location = New System.Drawing.Point(70, 98)
        Me.sn_id.Name = "sn_id"
        Me.sn_id.ReadOnly = True
        Me.sn_id.Size = New System.Drawing.Size(91, 21)
        Me.sn_id.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "出厂时间:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "SN:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "软件版本:"
        '
        'software_id
        '
        Me.software_id.Location = New System.Drawing.Point(70, 72)
        Me.software_id.Name = "software_id"
        Me.software_id.ReadOnly = True
        Me.software_id.Size = New System.Drawing.Size(91, 21)
        Me.software_id.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "型    号:"
        '
        'type_id
        '
        Me.type_id.Location = New System.Drawing.Point(70, 46)
        Me.type_id.Name = "type_id"
        Me.type_id.ReadOnly = True
        Me.type_id.Size = New System.Drawing.Size(91, 21)
        Me.type_id.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "厂    商:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'company_id
        '
        Me.company_id.Location = New System.Drawing.Point(70, 20)
        Me.company_id.Name = "company_id"
        Me.company_id.ReadOnly = True
        Me.company_id.Size = New System.Drawing.Size(91, 21)
        Me.company_id.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(187, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 28)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "ZG-Mxx Setting"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Port_config_ui)
        Me.GroupBox3.Location = New System.Drawing.Point(191, 109)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 170)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "模块端口配置"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(16, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(200, 17)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "注：打勾是处于输出，未打勾是输入"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(274, 129)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(102, 25)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "设置（OK）"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Port_config_ui
        '
        Me.Port_config_ui.Controls.Add(Me.TabPage1)
        Me.Port_config_ui.Controls.Add(Me.TabPage2)
        Me.Port_config_ui.Controls.Add(Me.TabPage3)
        Me.Port_config_ui.Location = New System.Drawing.Point(18, 19)
        Me.Port_config_ui.Name = "Port_config_ui"
        Me.Port_config_ui.SelectedIndex = 0
        Me.Port_config_ui.Size = New System.Drawing.Size(357, 104)
        Me.Port_config_ui.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBox8)
        Me.TabPage1.Controls.Add(Me.CheckBox7)
        Me.TabPage1.Controls.Add(Me.CheckBox6)
        Me.TabPage1.Controls.Add(Me.CheckBox5)
        Me.TabPage1.Controls.Add(Me.CheckBox4)
        Me.TabPage1.Controls.Add(Me.CheckBox3)
        Me.TabPage1.Controls.Add(Me.CheckBox2)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(349, 78)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "P0"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(158, 23)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "P0_7"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(158, 3)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "P0_6"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(81, 45)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "P0_5"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(81, 23)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "P0_4"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Location = New System.Drawing.Point(81, 3)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "P0_3"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Location = New System.Drawing.Point(8, 45)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "P0_2"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(8, 23)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "P0_1"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "P0_0"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBox16)
        Me.TabPage2.Controls.Add(Me.CheckBox15)
        Me.TabPage2.Controls.Add(Me.CheckBox14)
        Me.TabPage2.Controls.Add(Me.CheckBox13)
        Me.TabPage2.Controls.Add(Me.CheckBox12)
        Me.TabPage2.Controls.Add(Me.CheckBox11)
        Me.TabPage2.Controls.Add(Me.CheckBox10)
        Me.TabPage2.Controls.Add(Me.CheckBox9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(349, 78)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "P1"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(171, 26)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox16.TabIndex = 7
        Me.CheckBox16.Text = "P1_7"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(171, 6)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox15.TabIndex = 6
        Me.CheckBox15.Text = "P1_6"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(89, 50)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox14.TabIndex = 5
        Me.CheckBox14.Text = "P1_5"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Enabled = False
        Me.CheckBox13.Location = New System.Drawing.Point(89, 28)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox13.TabIndex = 4
        Me.CheckBox13.Text = "P1_4"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(89, 6)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox12.TabIndex = 3
        Me.CheckBox12.Text = "P1_3"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(6, 50)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox11.TabIndex = 2
        Me.CheckBox11.Text = "P1_2"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Enabled = False
        Me.CheckBox10.Location = New System.Drawing.Point(6, 28)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox10.TabIndex = 1
        Me.CheckBox10.Text = "P1_1"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Enabled = False
        Me.CheckBox9.Location = New System.Drawing.Point(6, 6)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox9.TabIndex = 0
        Me.CheckBox9.Text = "P1_0"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox24)
        Me.TabPage3.Controls.Add(Me.CheckBox23)
        Me.TabPage3.Controls.Add(Me.CheckBox22)
        Me.TabPage3.Controls.Add(Me.CheckBox21)
        Me.TabPage3.Controls.Add(Me.CheckBox20)
        Me.TabPage3.Controls.Add(Me.CheckBox19)
        Me.TabPage3.Controls.Add(Me.CheckBox18)
        Me.TabPage3.Controls.Add(Me.CheckBox17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(349, 78)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "P2"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Enabled = False
        Me.CheckBox24.Location = New System.Drawing.Point(178, 23)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox24.TabIndex = 7
        Me.CheckBox24.Text = "P2_7"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Enabled = False
        Me.CheckBox23.Location = New System.Drawing.Point(178, 4)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox23.TabIndex = 6
        Me.CheckBox23.Text = "P2_6"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Enabled = False
        Me.CheckBox22.Location = New System.Drawing.Point(89, 49)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox22.TabIndex = 5
        Me.CheckBox22.Text = "P2_5"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Enabled = False
        Me.CheckBox21.Location = New System.Drawing.Point(89, 27)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox21.TabIndex = 4
        Me.CheckBox21.Text = "P2_4"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Enabled = False
        Me.CheckBox20.Location = New System.Drawing.Point(89, 5)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox20.TabIndex = 3
        Me.CheckBox20.Text = "P2_3"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(6, 49)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox19.TabIndex = 2
        Me.CheckBox19.Text = "P2_2"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(6, 27)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox18.TabIndex = 1
        Me.CheckBox18.Text = "P2_1"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(6, 5)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox17.TabIndex = 0
        Me.CheckBox17.Text = "P2_0"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.btn_wakeup)
        Me.GroupBox4.Controls.Add(Me.btnKeyCh)
        Me.GroupBox4.Controls.Add(Me.txt_Key)
        Me.GroupBox4.Controls.Add(Me.BtnChCh)
        Me.GroupBox4.Controls.Add(Me.btn_baud_changed)
        Me.GroupBox4.Controls.Add(Me.txt_wakeup)
        Me.GroupBox4.Controls.Add(Me.txt_buad_rate)
        Me.GroupBox4.Controls.Add(Me.lbl_wakeup)
        Me.GroupBox4.Controls.Add(Me.lbl_key)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.change_data_mode)
        Me.GroupBox4.Controls.Add(Me.data_trans_mode)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.ResetNwk)
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Controls.Add(Me.nwkUserAddr_id)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.nwkChannel_id)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.nwkDeviceStatus_id)
        Me.GroupBox4.Controls.Add(Me.nwkParentMac_id)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.nwkParent_id)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.nwkMac_id)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.nwkDevice_id)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Button5)
        Me.GroupBox4.Controls.Add(Me.nwkMacPan_id)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Button4)
        Me.GroupBox4.Controls.Add(Me.nwkPan_id)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.nwkType_id)
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 285)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(570, 238)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Z-Stack 参数"
        '
        'btn_wakeup
        '
        Me.btn_wakeup.Location = New System.Drawing.Point(488, 210)
        Me.btn_wakeup.Name = "btn_wakeup"
        Me.btn_wakeup.Size = New System.Drawing.Size(62, 23)
        Me.btn_wakeup.TabIndex = 36
        Me.btn_wakeup.Text = "更改"
        Me.btn_wakeup.UseVisualStyleBackColor = True
        Me.btn_wakeup.Visible = False
        '
        'btnKeyCh
        '
        Me.btnKeyCh.Location = New System.Drawing.Point(488, 148)
        Me.btnKeyCh.Name = "btnKeyCh"
        Me.btnKeyCh.Size = New System.Drawing.Size(62, 23)
        Me.btnKeyCh.TabIndex = 36
        Me.btnKeyCh.Text = "更改"
        Me.btnKeyCh.UseVisualStyleBackColor = True
        Me.btnKeyCh.Visible = False
        '
        'txt_Key
        '
        Me.txt_Key.Location = New System.Drawing.Point(294, 182)
        Me.txt_Key.Name = "txt_Key"
        Me.txt_Key.Size = New System.Drawing.Size(256, 21)
        Me.txt_Key.TabIndex = 35
        Me.txt_Key.Visible = False
        '
        'BtnChCh
        '
        Me.BtnChCh.Location = New System.Drawing.Point(488, 46)
        Me.BtnChCh.Name = "BtnChCh"
        Me.BtnChCh.Size = New System.Drawing.Size(62, 22)
        Me.BtnChCh.TabIndex = 34
        Me.BtnChCh.Text = "更改"
        Me.BtnChCh.UseVisualStyleBackColor = True
        Me.BtnChCh.Visible = False
        '
        'btn_baud_changed
        '
        Me.btn_baud_changed.Location = New System.Drawing.Point(488, 122)
        Me.btn_baud_changed.Name = "btn_baud_changed"
        Me.btn_baud_changed.Size = New System.Drawing.Size(62, 22)
        Me.btn_baud_changed.TabIndex = 33
        Me.btn_baud_changed.Text = "更改"
        Me.btn_baud_changed.UseVisualStyleBackColor = True
        '
        'txt_wakeup
        '
        Me.txt_wakeup.Location = New System.Drawing.Point(375, 211)
        Me.txt_wakeup.Name = "txt_wakeup"
        Me.txt_wakeup.ReadOnly = True
        Me.txt_wakeup.Size = New System.Drawing.Size(100, 21)
        Me.txt_wakeup.TabIndex = 32
        Me.txt_wakeup.Visible = False
        '
        'txt_buad_rate
        '
        Me.txt_buad_rate.Location = New System.Drawing.Point(375, 123)
        Me.txt_buad_rate.Name = "txt_buad_rate"
        Me.txt_buad_rate.ReadOnly = True
        Me.txt_buad_rate.Size = New System.Drawing.Size(100, 21)
        Me.txt_buad_rate.TabIndex = 32
        '
        'lbl_wakeup
        '
        Me.lbl_wakeup.AutoSize = True
        Me.lbl_wakeup.Location = New System.Drawing.Point(292, 214)
        Me.lbl_wakeup.Name = "lbl_wakeup"
        Me.lbl_wakeup.Size = New System.Drawing.Size(77, 12)
        Me.lbl_wakeup.TabIndex = 31
        Me.lbl_wakeup.Text = "定时  唤醒："
        Me.lbl_wakeup.Visible = False
        '
        'lbl_key
        '
        Me.lbl_key.AutoSize = True
        Me.lbl_key.Location = New System.Drawing.Point(293, 153)
        Me.lbl_key.Name = "lbl_key"
        Me.lbl_key.Size = New System.Drawing.Size(41, 12)
        Me.lbl_key.TabIndex = 31
        Me.lbl_key.Text = "密钥："
        Me.lbl_key.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(292, 126)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(77, 12)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "串口波特率："
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PictureBox1.Location = New System.Drawing.Point(274, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(2, 201)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'change_data_mode
        '
        Me.change_data_mode.Location = New System.Drawing.Point(488, 97)
        Me.change_data_mode.Name = "change_data_mode"
        Me.change_data_mode.Size = New System.Drawing.Size(62, 22)
        Me.change_data_mode.TabIndex = 29
        Me.change_data_mode.Text = "更改"
        Me.change_data_mode.UseVisualStyleBackColor = True
        '
        'data_trans_mode
        '
        Me.data_trans_mode.Location = New System.Drawing.Point(375, 98)
        Me.data_trans_mode.Name = "data_trans_mode"
        Me.data_trans_mode.ReadOnly = True
        Me.data_trans_mode.Size = New System.Drawing.Size(100, 21)
        Me.data_trans_mode.TabIndex = 28
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(292, 101)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 12)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "传输  方式："
        '
        'ResetNwk
        '
        Me.ResetNwk.Location = New System.Drawing.Point(12, 195)
        Me.ResetNwk.Name = "ResetNwk"
        Me.ResetNwk.Size = New System.Drawing.Size(245, 35)
        Me.ResetNwk.TabIndex = 26
        Me.ResetNwk.Text = "恢复出厂设置"
        Me.ResetNwk.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(488, 71)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(62, 22)
        Me.Button7.TabIndex = 25
        Me.Button7.Text = "更改"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'nwkUserAddr_id
        '
        Me.nwkUserAddr_id.Location = New System.Drawing.Point(375, 72)
        Me.nwkUserAddr_id.Name = "nwkUserAddr_id"
        Me.nwkUserAddr_id.ReadOnly = True
        Me.nwkUserAddr_id.Size = New System.Drawing.Size(100, 21)
        Me.nwkUserAddr_id.TabIndex = 24
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(292, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 12)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "自定义地址："
        '
        'nwkChannel_id
        '
        Me.nwkChannel_id.Location = New System.Drawing.Point(375, 48)
        Me.nwkChannel_id.Name = "nwkChannel_id"
        Me.nwkChannel_id.ReadOnly = True
        Me.nwkChannel_id.Size = New System.Drawing.Size(100, 21)
        Me.nwkChannel_id.TabIndex = 22
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(292, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 12)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "网络  信道："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(292, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 12)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "器件  状态："
        '
        'nwkDeviceStatus_id
        '
        Me.nwkDeviceStatus_id.Location = New System.Drawing.Point(375, 23)
        Me.nwkDeviceStatus_id.Name = "nwkDeviceStatus_id"
        Me.nwkDeviceStatus_id.ReadOnly = True
        Me.nwkDeviceStatus_id.Size = New System.Drawing.Size(100, 21)
        Me.nwkDeviceStatus_id.TabIndex = 19
        '
        'nwkParentMac_id
        '
        Me.nwkParentMac_id.Location = New System.Drawing.Point(79, 168)
        Me.nwkParentMac_id.Name = "nwkParentMac_id"
        Me.nwkParentMac_id.ReadOnly = True
        Me.nwkParentMac_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkParentMac_id.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 171)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 12)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "父MAC地址："
        '
        'nwkParent_id
        '
        Me.nwkParent_id.Location = New System.Drawing.Point(79, 144)
        Me.nwkParent_id.Name = "nwkParent_id"
        Me.nwkParent_id.ReadOnly = True
        Me.nwkParent_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkParent_id.TabIndex = 16
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 147)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "父地址："
        '
        'nwkMac_id
        '
        Me.nwkMac_id.Location = New System.Drawing.Point(79, 120)
        Me.nwkMac_id.Name = "nwkMac_id"
        Me.nwkMac_id.ReadOnly = True
        Me.nwkMac_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkMac_id.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 123)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 12)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "MAC地址："
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(197, 96)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 22)
        Me.Button6.TabIndex = 11
        Me.Button6.Text = "更改"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'nwkDevice_id
        '
        Me.nwkDevice_id.Location = New System.Drawing.Point(79, 96)
        Me.nwkDevice_id.Name = "nwkDevice_id"
        Me.nwkDevice_id.ReadOnly = True
        Me.nwkDevice_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkDevice_id.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "网络地址："
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(197, 72)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(62, 22)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "更改"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'nwkMacPan_id
        '
        Me.nwkMacPan_id.Location = New System.Drawing.Point(79, 72)
        Me.nwkMacPan_id.Name = "nwkMacPan_id"
        Me.nwkMacPan_id.ReadOnly = True
        Me.nwkMacPan_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkMacPan_id.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "EXT_PANID:"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(197, 48)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 22)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "更改"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'nwkPan_id
        '
        Me.nwkPan_id.Location = New System.Drawing.Point(79, 48)
        Me.nwkPan_id.Name = "nwkPan_id"
        Me.nwkPan_id.ReadOnly = True
        Me.nwkPan_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkPan_id.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "PANID:"
        '
        'nwkType_id
        '
        Me.nwkType_id.Location = New System.Drawing.Point(79, 24)
        Me.nwkType_id.Name = "nwkType_id"
        Me.nwkType_id.ReadOnly = True
        Me.nwkType_id.Size = New System.Drawing.Size(108, 21)
        Me.nwkType_id.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(197, 22)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 24)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "更改"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "器件类型："
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(598, 534)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "ZG-Mxx Setting V1.5 ©无锡谷雨电子有限公司"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Port_config_ui.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SerialPort_id As System.Windows.Forms.ComboBox
    Friend WithEvents ConnectComBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents company_id As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents software_id As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents type_id As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents outtime_id As System.Windows.Forms.TextBox
    Friend WithEvents sn_id As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Port_config_ui As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents nwkDevice_id As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents nwkMacPan_id As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents nwkPan_id As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nwkType_id As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents nwkParentMac_id As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nwkParent_id As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nwkMac_id As System.Windows.Forms.TextBox
    Friend WithEvents nwkUserAddr_id As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nwkChannel_id As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nwkDeviceStatus_id As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ResetNwk As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents change_data_mode As System.Windows.Forms.Button
    Friend WithEvents data_trans_mode As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmb_baud_rate As System.Windows.Forms.ComboBox
    Friend WithEvents btn_baud_changed As System.Windows.Forms.Button
    Friend WithEvents txt_buad_rate As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents BtnChCh As System.Windows.Forms.Button
    Friend WithEvents btnSerialNew As System.Windows.Forms.Button
    Friend WithEvents txt_Key As System.Windows.Forms.TextBox
    Friend WithEvents lbl_key As System.Windows.Forms.Label
    Friend WithEvents btnKeyCh As System.Windows.Forms.Button
    Friend WithEvents btn_wakeup As System.Windows.Forms.Button
    Friend WithEvents txt_wakeup As System.Windows.Forms.TextBox
    Friend WithEvents lbl_wakeup As System.Windows.Forms.Label

End Class
