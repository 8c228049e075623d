Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.Timer_Grain_Check = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Software_Check = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_update_timeout = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label55 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label56 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label60 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label62 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label68 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.Button19 = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label76 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label77 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.TabControl_hidden = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.Timer_working = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer_fw_load = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Diag_tab = New System.Windows.Forms.TabPage
        Me.GroupBox_Diag = New System.Windows.Forms.GroupBox
        Me.GroupBox_minfo = New System.Windows.Forms.GroupBox
        Me.TextBox_SFT_version = New System.Windows.Forms.TextBox
        Me.TextBox_Date = New System.Windows.Forms.TextBox
        Me.Label_hwid = New System.Windows.Forms.Label
        Me.TextBox_Serial = New System.Windows.Forms.TextBox
        Me.TextBox_hwid = New System.Windows.Forms.TextBox
        Me.Label_date = New System.Windows.Forms.Label
        Me.Label_serial = New System.Windows.Forms.Label
        Me.TextBox_GRN_version = New System.Windows.Forms.TextBox
        Me.Label_swrev = New System.Windows.Forms.Label
        Me.Graindata_tab = New System.Windows.Forms.TabPage
        Me.DataGridView_Grain = New System.Windows.Forms.DataGridView
        Me.Grain = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LOW_LIMIT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HIGH_LIMIT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OFFSET = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Software_tab = New System.Windows.Forms.TabPage
        Me.GroupBox_Soft_information = New System.Windows.Forms.GroupBox
        Me.Label_fw2 = New System.Windows.Forms.Label
        Me.Label_sid2 = New System.Windows.Forms.Label
        Me.Label_sid = New System.Windows.Forms.Label
        Me.label_fw_info = New System.Windows.Forms.Label
        Me.Label_Soft_update = New System.Windows.Forms.Label
        Me.TextBox_grain_latest = New System.Windows.Forms.TextBox
        Me.TextBox_Software_Current = New System.Windows.Forms.TextBox
        Me.Button_Soft_Ok = New System.Windows.Forms.Button
        Me.Button_Soft_No = New System.Windows.Forms.Button
        Me.TextBox_Software_Latest = New System.Windows.Forms.TextBox
        Me.Button_Soft_Yes = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.TextBox_grain_current = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.GroupBox_CHK_Soft_Updates = New System.Windows.Forms.GroupBox
        Me.ProgressBar_swchk = New System.Windows.Forms.ProgressBar
        Me.Label_Soft_Error1 = New System.Windows.Forms.Label
        Me.Button_CHK_Soft = New System.Windows.Forms.Button
        Me.GroupBox_Soft_Update = New System.Windows.Forms.GroupBox
        Me.ProgressBar_bootld = New System.Windows.Forms.ProgressBar
        Me.Soft_update_status = New System.Windows.Forms.Label
        Me.Button_SFT_Retry = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label_Soft_inst3 = New System.Windows.Forms.Label
        Me.Label_Soft_inst2 = New System.Windows.Forms.Label
        Me.Label_Soft_inst1 = New System.Windows.Forms.Label
        Me.Label_Soft_Status = New System.Windows.Forms.Label
        Me.Button_SFT_Ok = New System.Windows.Forms.Button
        Me.Button_SFT_Cancel = New System.Windows.Forms.Button
        Me.ProgressBar_Soft_update = New System.Windows.Forms.ProgressBar
        Me.Button_SFT_Update = New System.Windows.Forms.Button
        Me.measdata_tab = New System.Windows.Forms.TabPage
        Me.Button_copy_to_clipboard = New System.Windows.Forms.Button
        Me.Button_SaveCSV = New System.Windows.Forms.Button
        Me.Button_export2excel = New System.Windows.Forms.Button
        Me.measdatastatus_label = New System.Windows.Forms.Label
        Me.ProgressBar_measdata = New System.Windows.Forms.ProgressBar
        Me.Button_meter_mem_clear = New System.Windows.Forms.Button
        Me.Button_data_dload = New System.Windows.Forms.Button
        Me.DataGridView_measdata = New System.Windows.Forms.DataGridView
        Me.measnum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.balenum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.baletype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Moisture = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.selecttemp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stemp_f = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mtemp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.measured_temp_f = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.force = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.trigger = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.meastype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Connect_tab = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.PictureBox_connstat = New System.Windows.Forms.PictureBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.cmbLanguagesForSorting = New System.Windows.Forms.ComboBox
        Me.GroupBox_Connect = New System.Windows.Forms.GroupBox
        Me.TextBox_USB = New System.Windows.Forms.TextBox
        Me.PictureBox_status = New System.Windows.Forms.PictureBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_USB_blink = New System.Windows.Forms.Timer(Me.components)
        Me.Label_grscalever = New System.Windows.Forms.Label
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_hidden.SuspendLayout()
        Me.Diag_tab.SuspendLayout()
        Me.GroupBox_Diag.SuspendLayout()
        Me.GroupBox_minfo.SuspendLayout()
        Me.Graindata_tab.SuspendLayout()
        CType(Me.DataGridView_Grain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Software_tab.SuspendLayout()
        Me.GroupBox_Soft_information.SuspendLayout()
        Me.GroupBox_CHK_Soft_Updates.SuspendLayout()
        Me.GroupBox_Soft_Update.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.measdata_tab.SuspendLayout()
        CType(Me.DataGridView_measdata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Connect_tab.SuspendLayout()
        CType(Me.PictureBox_connstat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox_Connect.SuspendLayout()
        CType(Me.PictureBox_status, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_Grain_Check
        '
        Me.Timer_Grain_Check.Interval = 1000
        '
        'Timer_Software_Check
        '
        Me.Timer_Software_Check.Interval = 1000
        '
        'Timer_update_timeout
        '
        Me.Timer_update_timeout.Interval = 1000
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(917, 430)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Connection"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(244, 292)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(494, 15)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "If the conection status is ""Device Disconnected!"" simply reconnect the tester."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(244, 317)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(620, 15)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "If the conection status is ""Waiting for Device!"" Refer to the Connection instruct" & _
            "ions and try again."
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(244, 268)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(655, 15)
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "If the conection status is ""Device Connected!"" the tester is connected and the so" & _
            "ftware is ready to use."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(39, 237)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(199, 116)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CONNECTION STATUS"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(18, 48)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(169, 22)
        Me.TextBox1.TabIndex = 1
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(17, 192)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(591, 15)
        Me.Label41.TabIndex = 13
        Me.Label41.Text = " The ""Connection"" tab is the only one availiable until the tester is connected to t" & _
            "he software."
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(36, 102)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(309, 15)
        Me.Label42.TabIndex = 11
        Me.Label42.Text = "3) Wait for the tester to connect to the software."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(36, 75)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(152, 15)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "2) Power on the tester."
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(36, 50)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(371, 15)
        Me.Label44.TabIndex = 7
        Me.Label44.Text = "1) Connect the USB cable to the computer and the tester."
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(36, 24)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(170, 17)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Connection Instruction"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.Label50)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(917, 430)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Personalize"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(17, 49)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(381, 15)
        Me.Label46.TabIndex = 18
        Me.Label46.Text = "Click ""Clear Name"" to clear the First and Last name boxes."
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(17, 340)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(450, 15)
        Me.Label47.TabIndex = 17
        Me.Label47.Text = "* This information will be displayed when the tester is first turned on. "
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(17, 95)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(558, 15)
        Me.Label48.TabIndex = 16
        Me.Label48.Text = "Each box can contain up to 16 characters  and can only be spaces, letters or numb" & _
            "ers."
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(17, 71)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(519, 15)
        Me.Label49.TabIndex = 15
        Me.Label49.Text = "Enter your information in the First and Last name boxes below and click Update."
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(17, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(209, 17)
        Me.Label50.TabIndex = 13
        Me.Label50.Text = "Personalization Instructions"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.Label52)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Red
        Me.GroupBox2.Location = New System.Drawing.Point(20, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 200)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PROPERTY OF:"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(26, 154)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 24)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Clear Name"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(11, 154)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(0, 15)
        Me.Label51.TabIndex = 14
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(41, 76)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(83, 15)
        Me.Label52.TabIndex = 13
        Me.Label52.Text = "LAST NAME"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(41, 34)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(89, 15)
        Me.Label53.TabIndex = 12
        Me.Label53.Text = "FIRST NAME"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(37, 121)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 24)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Update"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(14, 94)
        Me.TextBox2.MaxLength = 16
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(143, 21)
        Me.TextBox2.TabIndex = 10
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(14, 52)
        Me.TextBox3.MaxLength = 16
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(143, 21)
        Me.TextBox3.TabIndex = 9
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(917, 430)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Grain Scale Updates"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.Controls.Add(Me.Label55)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Red
        Me.GroupBox3.Location = New System.Drawing.Point(460, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(419, 171)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GRAIN SCALE UPDATE"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label54.Location = New System.Drawing.Point(6, 148)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(162, 17)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "UPDATE COMPLETE!"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(174, 143)
        Me.ProgressBar1.Maximum = 65535
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(225, 22)
        Me.ProgressBar1.TabIndex = 19
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(6, 64)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(184, 15)
        Me.Label55.TabIndex = 18
        Me.Label55.Text = "Update Complete Click ""Ok"""
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(249, 92)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(67, 34)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Ok"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(6, 19)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(396, 45)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "Click ""Update"" to update the grain scales in the tester." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click ""Cancel"" to ca" & _
            "ncel the update to the tester." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Do not power off " & _
            "or remove the USB cable during the update."
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(176, 92)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(67, 34)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "Cancel"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(103, 92)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(67, 34)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Update"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Red
        Me.GroupBox4.Location = New System.Drawing.Point(460, 44)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(399, 157)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GRAIN SCALE UPDATE WARNING"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(6, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(81, 17)
        Me.Label57.TabIndex = 17
        Me.Label57.Text = "Important:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(6, 48)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(370, 60)
        Me.Label58.TabIndex = 16
        Me.Label58.Text = "Updates to the grains scales will remove Personalization" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " settings, all grain ave" & _
            "rages and user calibrations. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Continue?"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(15, 137)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(0, 17)
        Me.Label59.TabIndex = 14
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(176, 111)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(67, 34)
        Me.Button6.TabIndex = 13
        Me.Button6.Text = "Cancel"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(103, 111)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(67, 34)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "Ok"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Controls.Add(Me.Label60)
        Me.GroupBox5.Controls.Add(Me.TextBox4)
        Me.GroupBox5.Controls.Add(Me.Label61)
        Me.GroupBox5.Controls.Add(Me.Button9)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Label62)
        Me.GroupBox5.Controls.Add(Me.TextBox5)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Red
        Me.GroupBox5.Location = New System.Drawing.Point(12, 232)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(399, 171)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GRAIN SCALE INFORMATION"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(191, 131)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(67, 34)
        Me.Button8.TabIndex = 15
        Me.Button8.Text = "Ok"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(26, 101)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(0, 15)
        Me.Label60.TabIndex = 14
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(203, 50)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(84, 22)
        Me.TextBox4.TabIndex = 14
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(190, 31)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(107, 16)
        Me.Label61.TabIndex = 14
        Me.Label61.Text = "Latest Version"
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(118, 131)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(67, 34)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "No"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Location = New System.Drawing.Point(45, 131)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(67, 34)
        Me.Button10.TabIndex = 6
        Me.Button10.Text = "Yes"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(26, 31)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(114, 16)
        Me.Label62.TabIndex = 12
        Me.Label62.Text = "Current Version"
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(45, 50)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(84, 22)
        Me.TextBox5.TabIndex = 8
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.Label63)
        Me.GroupBox6.Controls.Add(Me.Label64)
        Me.GroupBox6.Controls.Add(Me.PictureBox2)
        Me.GroupBox6.Controls.Add(Me.Button11)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Red
        Me.GroupBox6.Location = New System.Drawing.Point(6, 44)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(405, 157)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "CHECK  FOR UPDATES "
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(3, 114)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(320, 30)
        Me.Label63.TabIndex = 13
        Me.Label63.Text = "There was a problem checking for updates. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click ""Check for Grain Scale Update"" t" & _
            "o try again."
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(244, 82)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(74, 17)
        Me.Label64.TabIndex = 8
        Me.Label64.Text = "Checking"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(182, 41)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(56, 58)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(6, 42)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(158, 57)
        Me.Button11.TabIndex = 6
        Me.Button11.Text = "Check For  Grain Scale Updates"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(917, 430)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Software Updates"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox7.Controls.Add(Me.Label65)
        Me.GroupBox7.Controls.Add(Me.Button12)
        Me.GroupBox7.Controls.Add(Me.TextBox6)
        Me.GroupBox7.Controls.Add(Me.Label66)
        Me.GroupBox7.Controls.Add(Me.TextBox7)
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.Button13)
        Me.GroupBox7.Controls.Add(Me.Button14)
        Me.GroupBox7.Controls.Add(Me.Label68)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Red
        Me.GroupBox7.Location = New System.Drawing.Point(15, 232)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(405, 171)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "SOFTWARE INFORMATION"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Location = New System.Drawing.Point(26, 90)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(0, 15)
        Me.Label65.TabIndex = 16
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.Location = New System.Drawing.Point(191, 123)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(67, 34)
        Me.Button12.TabIndex = 15
        Me.Button12.Text = "Ok"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(45, 50)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(84, 22)
        Me.TextBox6.TabIndex = 7
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Location = New System.Drawing.Point(16, 142)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(0, 15)
        Me.Label66.TabIndex = 14
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(203, 50)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(84, 22)
        Me.TextBox7.TabIndex = 14
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.Location = New System.Drawing.Point(190, 31)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(107, 16)
        Me.Label67.TabIndex = 14
        Me.Label67.Text = "Latest Version"
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.Location = New System.Drawing.Point(118, 123)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(67, 34)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "No"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Location = New System.Drawing.Point(45, 123)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(67, 34)
        Me.Button14.TabIndex = 6
        Me.Button14.Text = "Yes"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(26, 31)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(114, 16)
        Me.Label68.TabIndex = 12
        Me.Label68.Text = "Current Version"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Label69)
        Me.GroupBox8.Controls.Add(Me.Label70)
        Me.GroupBox8.Controls.Add(Me.Button15)
        Me.GroupBox8.Controls.Add(Me.PictureBox3)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Red
        Me.GroupBox8.Location = New System.Drawing.Point(15, 47)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(405, 157)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "CHECK  FOR UPDATES "
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Location = New System.Drawing.Point(3, 114)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(320, 30)
        Me.Label69.TabIndex = 13
        Me.Label69.Text = "There was a problem checking for updates. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click ""Check for Grain Scale Update"" t" & _
            "o try again."
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(244, 82)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(74, 17)
        Me.Label70.TabIndex = 8
        Me.Label70.Text = "Checking"
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Location = New System.Drawing.Point(6, 42)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(158, 57)
        Me.Button15.TabIndex = 6
        Me.Button15.Text = "Check For Software Updates"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(182, 33)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(56, 66)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Tag = ""
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.Button16)
        Me.GroupBox9.Controls.Add(Me.PictureBox4)
        Me.GroupBox9.Controls.Add(Me.Label71)
        Me.GroupBox9.Controls.Add(Me.Label72)
        Me.GroupBox9.Controls.Add(Me.Label73)
        Me.GroupBox9.Controls.Add(Me.Label74)
        Me.GroupBox9.Controls.Add(Me.Label75)
        Me.GroupBox9.Controls.Add(Me.Button17)
        Me.GroupBox9.Controls.Add(Me.Button18)
        Me.GroupBox9.Controls.Add(Me.ProgressBar2)
        Me.GroupBox9.Controls.Add(Me.Button19)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.Red
        Me.GroupBox9.Location = New System.Drawing.Point(451, 55)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(449, 241)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "SOFTWARE UPDATE"
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.Location = New System.Drawing.Point(13, 109)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(75, 40)
        Me.Button16.TabIndex = 15
        Me.Button16.Text = "Retry"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(366, 118)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(45, 31)
        Me.PictureBox4.TabIndex = 23
        Me.PictureBox4.TabStop = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Location = New System.Drawing.Point(351, 96)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(72, 16)
        Me.Label71.TabIndex = 22
        Me.Label71.Text = """ENTER"""
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Location = New System.Drawing.Point(6, 211)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(0, 15)
        Me.Label72.TabIndex = 21
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(3, 54)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(408, 30)
        Me.Label73.TabIndex = 20
        Me.Label73.Text = "Once the software update is complete click ""Ok"" and the tester " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will be turned off."
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(6, 18)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(389, 30)
        Me.Label74.TabIndex = 19
        Me.Label74.Text = "Press and hold down the ""ENTER"" button on the tester then " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "click ""Update"""
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(6, 164)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(13, 17)
        Me.Label75.TabIndex = 9
        Me.Label75.Text = "."
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.Location = New System.Drawing.Point(256, 109)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(75, 40)
        Me.Button17.TabIndex = 3
        Me.Button17.Text = "Ok"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.Black
        Me.Button18.Location = New System.Drawing.Point(175, 109)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(75, 40)
        Me.Button18.TabIndex = 2
        Me.Button18.Text = "Cancel"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(6, 184)
        Me.ProgressBar2.Maximum = 4
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(225, 22)
        Me.ProgressBar2.TabIndex = 1
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.Location = New System.Drawing.Point(94, 109)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(75, 40)
        Me.Button19.TabIndex = 0
        Me.Button19.Text = "Update"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.Label76)
        Me.TabPage5.Controls.Add(Me.DataGridView1)
        Me.TabPage5.Controls.Add(Me.Label77)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(917, 430)
        Me.TabPage5.TabIndex = 6
        Me.TabPage5.Text = "Grain Scale Information"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(173, 387)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(422, 15)
        Me.Label76.TabIndex = 15
        Me.Label76.Text = "Use the Scroll bar on the right side to view all grains in the tester"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.DataGridView1.Location = New System.Drawing.Point(176, 50)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(458, 323)
        Me.DataGridView1.TabIndex = 8
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn1.HeaderText = "GRAIN"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 155
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn2.HeaderText = "TIMES TESTED"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn3.HeaderText = "CALIBRATION"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn4.HeaderText = "AVERAGE"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 75
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Red
        Me.Label77.Location = New System.Drawing.Point(327, 18)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(169, 16)
        Me.Label77.TabIndex = 13
        Me.Label77.Text = "Grain Scale Information"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.GroupBox10)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(917, 430)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Diagnostics"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox10.Controls.Add(Me.Label78)
        Me.GroupBox10.Controls.Add(Me.Label79)
        Me.GroupBox10.Controls.Add(Me.Label80)
        Me.GroupBox10.Controls.Add(Me.TextBox8)
        Me.GroupBox10.Controls.Add(Me.Label81)
        Me.GroupBox10.Controls.Add(Me.Label82)
        Me.GroupBox10.Controls.Add(Me.TextBox9)
        Me.GroupBox10.Controls.Add(Me.Label83)
        Me.GroupBox10.Controls.Add(Me.Label84)
        Me.GroupBox10.Controls.Add(Me.PictureBox5)
        Me.GroupBox10.Controls.Add(Me.PictureBox6)
        Me.GroupBox10.Controls.Add(Me.PictureBox7)
        Me.GroupBox10.Controls.Add(Me.PictureBox8)
        Me.GroupBox10.Controls.Add(Me.PictureBox9)
        Me.GroupBox10.Controls.Add(Me.TextBox10)
        Me.GroupBox10.Controls.Add(Me.TextBox11)
        Me.GroupBox10.Controls.Add(Me.TextBox12)
        Me.GroupBox10.Controls.Add(Me.TextBox13)
        Me.GroupBox10.Controls.Add(Me.TextBox14)
        Me.GroupBox10.Controls.Add(Me.Label85)
        Me.GroupBox10.Controls.Add(Me.Label86)
        Me.GroupBox10.Controls.Add(Me.Label87)
        Me.GroupBox10.Controls.Add(Me.Label88)
        Me.GroupBox10.Controls.Add(Me.TextBox15)
        Me.GroupBox10.Controls.Add(Me.TextBox16)
        Me.GroupBox10.Controls.Add(Me.TextBox17)
        Me.GroupBox10.Controls.Add(Me.TextBox18)
        Me.GroupBox10.Controls.Add(Me.Label89)
        Me.GroupBox10.Controls.Add(Me.TextBox19)
        Me.GroupBox10.Controls.Add(Me.Label90)
        Me.GroupBox10.Controls.Add(Me.PictureBox10)
        Me.GroupBox10.Controls.Add(Me.PictureBox11)
        Me.GroupBox10.Controls.Add(Me.TextBox20)
        Me.GroupBox10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.Red
        Me.GroupBox10.Location = New System.Drawing.Point(13, 76)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(890, 281)
        Me.GroupBox10.TabIndex = 6
        Me.GroupBox10.TabStop = False
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(91, 234)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(107, 16)
        Me.Label78.TabIndex = 14
        Me.Label78.Text = "Serial Number"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(254, 234)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(41, 16)
        Me.Label79.TabIndex = 16
        Me.Label79.Text = "Date"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(643, 154)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(69, 15)
        Me.Label80.TabIndex = 34
        Me.Label80.Text = "Temp Ref"
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(94, 253)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(104, 22)
        Me.TextBox8.TabIndex = 13
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(643, 70)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(67, 15)
        Me.Label81.TabIndex = 33
        Me.Label81.Text = "Open Ref"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.Location = New System.Drawing.Point(647, 127)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(63, 15)
        Me.Label82.TabIndex = 32
        Me.Label82.Text = "High Ref"
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(219, 253)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(104, 22)
        Me.TextBox9.TabIndex = 15
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(628, 42)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(82, 15)
        Me.Label83.TabIndex = 32
        Me.Label83.Text = "Open Offset"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.Location = New System.Drawing.Point(632, 99)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(78, 15)
        Me.Label84.TabIndex = 31
        Me.Label84.Text = "High Offset"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(51, 68)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(43, 46)
        Me.PictureBox5.TabIndex = 30
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(239, 164)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(37, 19)
        Me.PictureBox6.TabIndex = 29
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(238, 67)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(39, 21)
        Me.PictureBox7.TabIndex = 28
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(182, 105)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(26, 36)
        Me.PictureBox8.TabIndex = 27
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'PictureBox9
        '
        Me.PictureBox9.InitialImage = Nothing
        Me.PictureBox9.Location = New System.Drawing.Point(307, 106)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(25, 36)
        Me.PictureBox9.TabIndex = 26
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(716, 149)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(99, 22)
        Me.TextBox10.TabIndex = 25
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(716, 121)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(99, 22)
        Me.TextBox11.TabIndex = 24
        '
        'TextBox12
        '
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(716, 93)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(99, 22)
        Me.TextBox12.TabIndex = 23
        '
        'TextBox13
        '
        Me.TextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(716, 65)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(99, 22)
        Me.TextBox13.TabIndex = 22
        '
        'TextBox14
        '
        Me.TextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(716, 37)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.ReadOnly = True
        Me.TextBox14.Size = New System.Drawing.Size(99, 22)
        Me.TextBox14.TabIndex = 21
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(398, 188)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(91, 15)
        Me.Label85.TabIndex = 20
        Me.Label85.Text = "Backlight Bat"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(411, 154)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(78, 15)
        Me.Label86.TabIndex = 19
        Me.Label86.Text = "System Bat"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Location = New System.Drawing.Point(431, 98)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(58, 15)
        Me.Label87.TabIndex = 18
        Me.Label87.Text = "Cell Ref"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(417, 126)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 15)
        Me.Label88.TabIndex = 17
        Me.Label88.Text = "Cell Temp"
        '
        'TextBox15
        '
        Me.TextBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(495, 183)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(99, 22)
        Me.TextBox15.TabIndex = 16
        '
        'TextBox16
        '
        Me.TextBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(495, 152)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(99, 22)
        Me.TextBox16.TabIndex = 15
        '
        'TextBox17
        '
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(495, 124)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(99, 22)
        Me.TextBox17.TabIndex = 14
        '
        'TextBox18
        '
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(495, 96)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(99, 22)
        Me.TextBox18.TabIndex = 8
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Location = New System.Drawing.Point(414, 70)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(75, 15)
        Me.Label89.TabIndex = 7
        Me.Label89.Text = "Cell Adjust"
        '
        'TextBox19
        '
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(495, 65)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(99, 22)
        Me.TextBox19.TabIndex = 6
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(457, 42)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(32, 15)
        Me.Label90.TabIndex = 5
        Me.Label90.Text = "Cell"
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(233, 111)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(45, 29)
        Me.PictureBox10.TabIndex = 4
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(11, 15)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(361, 202)
        Me.PictureBox11.TabIndex = 3
        Me.PictureBox11.TabStop = False
        '
        'TextBox20
        '
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(495, 37)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Size = New System.Drawing.Size(99, 22)
        Me.TextBox20.TabIndex = 0
        '
        'TabControl_hidden
        '
        Me.TabControl_hidden.Controls.Add(Me.TabPage7)
        Me.TabControl_hidden.Controls.Add(Me.TabPage8)
        Me.TabControl_hidden.Controls.Add(Me.TabPage9)
        Me.TabControl_hidden.Controls.Add(Me.TabPage10)
        Me.TabControl_hidden.Controls.Add(Me.TabPage11)
        Me.TabControl_hidden.Controls.Add(Me.TabPage12)
        Me.TabControl_hidden.Location = New System.Drawing.Point(618, 493)
        Me.TabControl_hidden.Name = "TabControl_hidden"
        Me.TabControl_hidden.SelectedIndex = 0
        Me.TabControl_hidden.Size = New System.Drawing.Size(299, 143)
        Me.TabControl_hidden.TabIndex = 15
        Me.TabControl_hidden.Visible = False
        '
        'TabPage7
        '
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(291, 117)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(291, 117)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(291, 117)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(291, 117)
        Me.TabPage10.TabIndex = 3
        Me.TabPage10.Text = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(291, 117)
        Me.TabPage11.TabIndex = 4
        Me.TabPage11.Text = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(291, 117)
        Me.TabPage12.TabIndex = 5
        Me.TabPage12.Text = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Timer_working
        '
        Me.Timer_working.Interval = 1000
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'Diag_tab
        '
        Me.Diag_tab.BackColor = System.Drawing.SystemColors.Control
        Me.Diag_tab.Controls.Add(Me.GroupBox_Diag)
        Me.Diag_tab.Location = New System.Drawing.Point(4, 24)
        Me.Diag_tab.Name = "Diag_tab"
        Me.Diag_tab.Size = New System.Drawing.Size(915, 451)
        Me.Diag_tab.TabIndex = 5
        Me.Diag_tab.Text = "Diagnostics"
        '
        'GroupBox_Diag
        '
        Me.GroupBox_Diag.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Diag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox_Diag.Controls.Add(Me.GroupBox_minfo)
        Me.GroupBox_Diag.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox_Diag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Diag.ForeColor = System.Drawing.Color.Red
        Me.GroupBox_Diag.Location = New System.Drawing.Point(13, 8)
        Me.GroupBox_Diag.Name = "GroupBox_Diag"
        Me.GroupBox_Diag.Size = New System.Drawing.Size(886, 428)
        Me.GroupBox_Diag.TabIndex = 6
        Me.GroupBox_Diag.TabStop = False
        '
        'GroupBox_minfo
        '
        Me.GroupBox_minfo.Controls.Add(Me.TextBox_SFT_version)
        Me.GroupBox_minfo.Controls.Add(Me.TextBox_Date)
        Me.GroupBox_minfo.Controls.Add(Me.Label_hwid)
        Me.GroupBox_minfo.Controls.Add(Me.TextBox_Serial)
        Me.GroupBox_minfo.Controls.Add(Me.TextBox_hwid)
        Me.GroupBox_minfo.Controls.Add(Me.Label_date)
        Me.GroupBox_minfo.Controls.Add(Me.Label_serial)
        Me.GroupBox_minfo.Controls.Add(Me.Label_grscalever)
        Me.GroupBox_minfo.Controls.Add(Me.TextBox_GRN_version)
        Me.GroupBox_minfo.Controls.Add(Me.Label_swrev)
        Me.GroupBox_minfo.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_minfo.Location = New System.Drawing.Point(17, 24)
        Me.GroupBox_minfo.Name = "GroupBox_minfo"
        Me.GroupBox_minfo.Size = New System.Drawing.Size(274, 175)
        Me.GroupBox_minfo.TabIndex = 64
        Me.GroupBox_minfo.TabStop = False
        Me.GroupBox_minfo.Text = "Meter info"
        '
        'TextBox_SFT_version
        '
        Me.TextBox_SFT_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_SFT_version.Location = New System.Drawing.Point(6, 90)
        Me.TextBox_SFT_version.Name = "TextBox_SFT_version"
        Me.TextBox_SFT_version.ReadOnly = True
        Me.TextBox_SFT_version.Size = New System.Drawing.Size(142, 22)
        Me.TextBox_SFT_version.TabIndex = 36
        '
        'TextBox_Date
        '
        Me.TextBox_Date.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Date.Location = New System.Drawing.Point(157, 44)
        Me.TextBox_Date.Name = "TextBox_Date"
        Me.TextBox_Date.ReadOnly = True
        Me.TextBox_Date.Size = New System.Drawing.Size(111, 22)
        Me.TextBox_Date.TabIndex = 15
        '
        'Label_hwid
        '
        Me.Label_hwid.AutoSize = True
        Me.Label_hwid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_hwid.ForeColor = System.Drawing.Color.Black
        Me.Label_hwid.Location = New System.Drawing.Point(157, 69)
        Me.Label_hwid.Name = "Label_hwid"
        Me.Label_hwid.Size = New System.Drawing.Size(48, 16)
        Me.Label_hwid.TabIndex = 61
        Me.Label_hwid.Text = "HWID"
        '
        'TextBox_Serial
        '
        Me.TextBox_Serial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Serial.Location = New System.Drawing.Point(6, 136)
        Me.TextBox_Serial.Name = "TextBox_Serial"
        Me.TextBox_Serial.ReadOnly = True
        Me.TextBox_Serial.Size = New System.Drawing.Size(142, 22)
        Me.TextBox_Serial.TabIndex = 13
        '
        'TextBox_hwid
        '
        Me.TextBox_hwid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_hwid.Location = New System.Drawing.Point(157, 89)
        Me.TextBox_hwid.Name = "TextBox_hwid"
        Me.TextBox_hwid.ReadOnly = True
        Me.TextBox_hwid.Size = New System.Drawing.Size(111, 22)
        Me.TextBox_hwid.TabIndex = 60
        '
        'Label_date
        '
        Me.Label_date.AutoSize = True
        Me.Label_date.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_date.ForeColor = System.Drawing.Color.Black
        Me.Label_date.Location = New System.Drawing.Point(157, 25)
        Me.Label_date.Name = "Label_date"
        Me.Label_date.Size = New System.Drawing.Size(41, 16)
        Me.Label_date.TabIndex = 16
        Me.Label_date.Text = "Date"
        '
        'Label_serial
        '
        Me.Label_serial.AutoSize = True
        Me.Label_serial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_serial.ForeColor = System.Drawing.Color.Black
        Me.Label_serial.Location = New System.Drawing.Point(6, 116)
        Me.Label_serial.Name = "Label_serial"
        Me.Label_serial.Size = New System.Drawing.Size(107, 16)
        Me.Label_serial.TabIndex = 14
        Me.Label_serial.Text = "Serial Number"
        '
        'TextBox_GRN_version
        '
        Me.TextBox_GRN_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_GRN_version.Location = New System.Drawing.Point(6, 44)
        Me.TextBox_GRN_version.Name = "TextBox_GRN_version"
        Me.TextBox_GRN_version.ReadOnly = True
        Me.TextBox_GRN_version.Size = New System.Drawing.Size(142, 22)
        Me.TextBox_GRN_version.TabIndex = 35
        '
        'Label_swrev
        '
        Me.Label_swrev.AutoSize = True
        Me.Label_swrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_swrev.ForeColor = System.Drawing.Color.Black
        Me.Label_swrev.Location = New System.Drawing.Point(6, 70)
        Me.Label_swrev.Name = "Label_swrev"
        Me.Label_swrev.Size = New System.Drawing.Size(123, 16)
        Me.Label_swrev.TabIndex = 38
        Me.Label_swrev.Text = "Software version"
        '
        'Graindata_tab
        '
        Me.Graindata_tab.BackColor = System.Drawing.SystemColors.Control
        Me.Graindata_tab.Controls.Add(Me.DataGridView_Grain)
        Me.Graindata_tab.Location = New System.Drawing.Point(4, 24)
        Me.Graindata_tab.Name = "Graindata_tab"
        Me.Graindata_tab.Size = New System.Drawing.Size(915, 451)
        Me.Graindata_tab.TabIndex = 6
        Me.Graindata_tab.Text = "Scale Information"
        '
        'DataGridView_Grain
        '
        Me.DataGridView_Grain.AllowUserToAddRows = False
        Me.DataGridView_Grain.AllowUserToDeleteRows = False
        Me.DataGridView_Grain.AllowUserToOrderColumns = True
        Me.DataGridView_Grain.AllowUserToResizeColumns = False
        Me.DataGridView_Grain.AllowUserToResizeRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Grain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView_Grain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Grain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Grain, Me.LOW_LIMIT, Me.HIGH_LIMIT, Me.OFFSET})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Grain.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView_Grain.Location = New System.Drawing.Point(50, 38)
        Me.DataGridView_Grain.Name = "DataGridView_Grain"
        Me.DataGridView_Grain.RowHeadersVisible = False
        Me.DataGridView_Grain.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView_Grain.Size = New System.Drawing.Size(804, 369)
        Me.DataGridView_Grain.TabIndex = 8
        '
        'Grain
        '
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grain.DefaultCellStyle = DataGridViewCellStyle15
        Me.Grain.HeaderText = "GRAIN"
        Me.Grain.Name = "Grain"
        Me.Grain.ReadOnly = True
        Me.Grain.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Grain.Width = 200
        '
        'LOW_LIMIT
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LOW_LIMIT.DefaultCellStyle = DataGridViewCellStyle16
        Me.LOW_LIMIT.HeaderText = "LOW LIMIT"
        Me.LOW_LIMIT.Name = "LOW_LIMIT"
        Me.LOW_LIMIT.ReadOnly = True
        Me.LOW_LIMIT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LOW_LIMIT.Width = 200
        '
        'HIGH_LIMIT
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.HIGH_LIMIT.DefaultCellStyle = DataGridViewCellStyle17
        Me.HIGH_LIMIT.HeaderText = "HIGH LIMIT"
        Me.HIGH_LIMIT.Name = "HIGH_LIMIT"
        Me.HIGH_LIMIT.ReadOnly = True
        Me.HIGH_LIMIT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HIGH_LIMIT.Width = 200
        '
        'OFFSET
        '
        DataGridViewCellStyle18.Format = "p"
        Me.OFFSET.DefaultCellStyle = DataGridViewCellStyle18
        Me.OFFSET.HeaderText = "OFFSET"
        Me.OFFSET.Name = "OFFSET"
        Me.OFFSET.ReadOnly = True
        Me.OFFSET.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.OFFSET.Width = 200
        '
        'Software_tab
        '
        Me.Software_tab.BackColor = System.Drawing.SystemColors.Control
        Me.Software_tab.Controls.Add(Me.GroupBox_Soft_information)
        Me.Software_tab.Controls.Add(Me.GroupBox_CHK_Soft_Updates)
        Me.Software_tab.Controls.Add(Me.GroupBox_Soft_Update)
        Me.Software_tab.Location = New System.Drawing.Point(4, 24)
        Me.Software_tab.Name = "Software_tab"
        Me.Software_tab.Padding = New System.Windows.Forms.Padding(3)
        Me.Software_tab.Size = New System.Drawing.Size(915, 451)
        Me.Software_tab.TabIndex = 4
        Me.Software_tab.Text = "Software Updates"
        '
        'GroupBox_Soft_information
        '
        Me.GroupBox_Soft_information.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Soft_information.Controls.Add(Me.Label_fw2)
        Me.GroupBox_Soft_information.Controls.Add(Me.Label_sid2)
        Me.GroupBox_Soft_information.Controls.Add(Me.Label_sid)
        Me.GroupBox_Soft_information.Controls.Add(Me.label_fw_info)
        Me.GroupBox_Soft_information.Controls.Add(Me.Label_Soft_update)
        Me.GroupBox_Soft_information.Controls.Add(Me.TextBox_grain_latest)
        Me.GroupBox_Soft_information.Controls.Add(Me.TextBox_Software_Current)
        Me.GroupBox_Soft_information.Controls.Add(Me.Button_Soft_Ok)
        Me.GroupBox_Soft_information.Controls.Add(Me.Button_Soft_No)
        Me.GroupBox_Soft_information.Controls.Add(Me.TextBox_Software_Latest)
        Me.GroupBox_Soft_information.Controls.Add(Me.Button_Soft_Yes)
        Me.GroupBox_Soft_information.Controls.Add(Me.Label38)
        Me.GroupBox_Soft_information.Controls.Add(Me.TextBox_grain_current)
        Me.GroupBox_Soft_information.Controls.Add(Me.Label39)
        Me.GroupBox_Soft_information.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Soft_information.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_Soft_information.Location = New System.Drawing.Point(15, 207)
        Me.GroupBox_Soft_information.Name = "GroupBox_Soft_information"
        Me.GroupBox_Soft_information.Size = New System.Drawing.Size(359, 203)
        Me.GroupBox_Soft_information.TabIndex = 14
        Me.GroupBox_Soft_information.TabStop = False
        Me.GroupBox_Soft_information.Text = "SOFTWARE INFORMATION"
        '
        'Label_fw2
        '
        Me.Label_fw2.AutoSize = True
        Me.Label_fw2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_fw2.Location = New System.Drawing.Point(216, 67)
        Me.Label_fw2.Name = "Label_fw2"
        Me.Label_fw2.Size = New System.Drawing.Size(24, 13)
        Me.Label_fw2.TabIndex = 24
        Me.Label_fw2.Text = "FW"
        Me.Label_fw2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label_sid2
        '
        Me.Label_sid2.AutoSize = True
        Me.Label_sid2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_sid2.Location = New System.Drawing.Point(216, 103)
        Me.Label_sid2.Name = "Label_sid2"
        Me.Label_sid2.Size = New System.Drawing.Size(25, 13)
        Me.Label_sid2.TabIndex = 23
        Me.Label_sid2.Text = "SID"
        '
        'Label_sid
        '
        Me.Label_sid.AutoSize = True
        Me.Label_sid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_sid.Location = New System.Drawing.Point(29, 103)
        Me.Label_sid.Name = "Label_sid"
        Me.Label_sid.Size = New System.Drawing.Size(25, 13)
        Me.Label_sid.TabIndex = 22
        Me.Label_sid.Text = "SID"
        '
        'label_fw_info
        '
        Me.label_fw_info.AutoSize = True
        Me.label_fw_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_fw_info.Location = New System.Drawing.Point(29, 67)
        Me.label_fw_info.Name = "label_fw_info"
        Me.label_fw_info.Size = New System.Drawing.Size(24, 13)
        Me.label_fw_info.TabIndex = 15
        Me.label_fw_info.Text = "FW"
        Me.label_fw_info.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label_Soft_update
        '
        Me.Label_Soft_update.AutoSize = True
        Me.Label_Soft_update.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label_Soft_update.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_update.Location = New System.Drawing.Point(29, 130)
        Me.Label_Soft_update.Name = "Label_Soft_update"
        Me.Label_Soft_update.Size = New System.Drawing.Size(48, 16)
        Me.Label_Soft_update.TabIndex = 21
        Me.Label_Soft_update.Text = "--------"
        '
        'TextBox_grain_latest
        '
        Me.TextBox_grain_latest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_grain_latest.Location = New System.Drawing.Point(242, 99)
        Me.TextBox_grain_latest.Name = "TextBox_grain_latest"
        Me.TextBox_grain_latest.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_grain_latest.TabIndex = 19
        '
        'TextBox_Software_Current
        '
        Me.TextBox_Software_Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Software_Current.Location = New System.Drawing.Point(55, 63)
        Me.TextBox_Software_Current.Name = "TextBox_Software_Current"
        Me.TextBox_Software_Current.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Software_Current.TabIndex = 7
        '
        'Button_Soft_Ok
        '
        Me.Button_Soft_Ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Soft_Ok.ForeColor = System.Drawing.Color.Black
        Me.Button_Soft_Ok.Location = New System.Drawing.Point(246, 163)
        Me.Button_Soft_Ok.Name = "Button_Soft_Ok"
        Me.Button_Soft_Ok.Size = New System.Drawing.Size(75, 35)
        Me.Button_Soft_Ok.TabIndex = 15
        Me.Button_Soft_Ok.Text = "Ok"
        Me.Button_Soft_Ok.UseVisualStyleBackColor = True
        '
        'Button_Soft_No
        '
        Me.Button_Soft_No.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Soft_No.ForeColor = System.Drawing.Color.Black
        Me.Button_Soft_No.Location = New System.Drawing.Point(140, 163)
        Me.Button_Soft_No.Name = "Button_Soft_No"
        Me.Button_Soft_No.Size = New System.Drawing.Size(75, 35)
        Me.Button_Soft_No.TabIndex = 13
        Me.Button_Soft_No.Text = "No"
        Me.Button_Soft_No.UseVisualStyleBackColor = True
        '
        'TextBox_Software_Latest
        '
        Me.TextBox_Software_Latest.AllowDrop = True
        Me.TextBox_Software_Latest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Software_Latest.Location = New System.Drawing.Point(242, 63)
        Me.TextBox_Software_Latest.Name = "TextBox_Software_Latest"
        Me.TextBox_Software_Latest.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Software_Latest.TabIndex = 14
        '
        'Button_Soft_Yes
        '
        Me.Button_Soft_Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Soft_Yes.ForeColor = System.Drawing.Color.Black
        Me.Button_Soft_Yes.Location = New System.Drawing.Point(29, 163)
        Me.Button_Soft_Yes.Name = "Button_Soft_Yes"
        Me.Button_Soft_Yes.Size = New System.Drawing.Size(75, 35)
        Me.Button_Soft_Yes.TabIndex = 6
        Me.Button_Soft_Yes.Text = "Yes"
        Me.Button_Soft_Yes.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(216, 34)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(107, 16)
        Me.Label38.TabIndex = 14
        Me.Label38.Text = "Latest Version"
        '
        'TextBox_grain_current
        '
        Me.TextBox_grain_current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_grain_current.Location = New System.Drawing.Point(55, 99)
        Me.TextBox_grain_current.Name = "TextBox_grain_current"
        Me.TextBox_grain_current.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_grain_current.TabIndex = 17
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(29, 34)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(114, 16)
        Me.Label39.TabIndex = 12
        Me.Label39.Text = "Current Version"
        '
        'GroupBox_CHK_Soft_Updates
        '
        Me.GroupBox_CHK_Soft_Updates.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_CHK_Soft_Updates.Controls.Add(Me.ProgressBar_swchk)
        Me.GroupBox_CHK_Soft_Updates.Controls.Add(Me.Label_Soft_Error1)
        Me.GroupBox_CHK_Soft_Updates.Controls.Add(Me.Button_CHK_Soft)
        Me.GroupBox_CHK_Soft_Updates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.GroupBox_CHK_Soft_Updates.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_CHK_Soft_Updates.Location = New System.Drawing.Point(15, 22)
        Me.GroupBox_CHK_Soft_Updates.Name = "GroupBox_CHK_Soft_Updates"
        Me.GroupBox_CHK_Soft_Updates.Size = New System.Drawing.Size(359, 167)
        Me.GroupBox_CHK_Soft_Updates.TabIndex = 7
        Me.GroupBox_CHK_Soft_Updates.TabStop = False
        Me.GroupBox_CHK_Soft_Updates.Text = "CHECK  FOR UPDATES "
        '
        'ProgressBar_swchk
        '
        Me.ProgressBar_swchk.Location = New System.Drawing.Point(13, 82)
        Me.ProgressBar_swchk.Maximum = 10
        Me.ProgressBar_swchk.Name = "ProgressBar_swchk"
        Me.ProgressBar_swchk.Size = New System.Drawing.Size(242, 22)
        Me.ProgressBar_swchk.TabIndex = 14
        '
        'Label_Soft_Error1
        '
        Me.Label_Soft_Error1.AutoSize = True
        Me.Label_Soft_Error1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Soft_Error1.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_Error1.Location = New System.Drawing.Point(10, 26)
        Me.Label_Soft_Error1.Name = "Label_Soft_Error1"
        Me.Label_Soft_Error1.Size = New System.Drawing.Size(308, 30)
        Me.Label_Soft_Error1.TabIndex = 13
        Me.Label_Soft_Error1.Text = "There was a problem checking for updates. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click ""Check for Software Updates" & _
            """ to try again."
        '
        'Button_CHK_Soft
        '
        Me.Button_CHK_Soft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_CHK_Soft.ForeColor = System.Drawing.Color.Black
        Me.Button_CHK_Soft.Location = New System.Drawing.Point(12, 114)
        Me.Button_CHK_Soft.Name = "Button_CHK_Soft"
        Me.Button_CHK_Soft.Size = New System.Drawing.Size(243, 38)
        Me.Button_CHK_Soft.TabIndex = 6
        Me.Button_CHK_Soft.Text = "Check For Software Updates"
        Me.Button_CHK_Soft.UseVisualStyleBackColor = True
        '
        'GroupBox_Soft_Update
        '
        Me.GroupBox_Soft_Update.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Soft_Update.Controls.Add(Me.ProgressBar_bootld)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Soft_update_status)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Button_SFT_Retry)
        Me.GroupBox_Soft_Update.Controls.Add(Me.PictureBox1)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Label25)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Label_Soft_inst3)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Label_Soft_inst2)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Label_Soft_inst1)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Label_Soft_Status)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Button_SFT_Ok)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Button_SFT_Cancel)
        Me.GroupBox_Soft_Update.Controls.Add(Me.ProgressBar_Soft_update)
        Me.GroupBox_Soft_Update.Controls.Add(Me.Button_SFT_Update)
        Me.GroupBox_Soft_Update.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Soft_Update.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_Soft_Update.Location = New System.Drawing.Point(402, 22)
        Me.GroupBox_Soft_Update.Name = "GroupBox_Soft_Update"
        Me.GroupBox_Soft_Update.Size = New System.Drawing.Size(501, 388)
        Me.GroupBox_Soft_Update.TabIndex = 6
        Me.GroupBox_Soft_Update.TabStop = False
        Me.GroupBox_Soft_Update.Text = "SOFTWARE UPDATE"
        '
        'ProgressBar_bootld
        '
        Me.ProgressBar_bootld.Location = New System.Drawing.Point(20, 315)
        Me.ProgressBar_bootld.Name = "ProgressBar_bootld"
        Me.ProgressBar_bootld.Size = New System.Drawing.Size(225, 22)
        Me.ProgressBar_bootld.TabIndex = 25
        '
        'Soft_update_status
        '
        Me.Soft_update_status.AutoSize = True
        Me.Soft_update_status.ForeColor = System.Drawing.Color.Black
        Me.Soft_update_status.Location = New System.Drawing.Point(20, 239)
        Me.Soft_update_status.Name = "Soft_update_status"
        Me.Soft_update_status.Size = New System.Drawing.Size(113, 16)
        Me.Soft_update_status.TabIndex = 24
        Me.Soft_update_status.Text = "Software status"
        Me.Soft_update_status.Visible = False
        '
        'Button_SFT_Retry
        '
        Me.Button_SFT_Retry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SFT_Retry.ForeColor = System.Drawing.Color.Black
        Me.Button_SFT_Retry.Location = New System.Drawing.Point(20, 179)
        Me.Button_SFT_Retry.Name = "Button_SFT_Retry"
        Me.Button_SFT_Retry.Size = New System.Drawing.Size(100, 40)
        Me.Button_SFT_Retry.TabIndex = 15
        Me.Button_SFT_Retry.Text = "Retry"
        Me.Button_SFT_Retry.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Up_arrow
        Me.PictureBox1.Location = New System.Drawing.Point(354, 273)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 63)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(351, 254)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 16)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = """UP"""
        '
        'Label_Soft_inst3
        '
        Me.Label_Soft_inst3.AutoSize = True
        Me.Label_Soft_inst3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Soft_inst3.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_inst3.Location = New System.Drawing.Point(20, 130)
        Me.Label_Soft_inst3.Name = "Label_Soft_inst3"
        Me.Label_Soft_inst3.Size = New System.Drawing.Size(38, 15)
        Me.Label_Soft_inst3.TabIndex = 21
        Me.Label_Soft_inst3.Text = "inst3"
        '
        'Label_Soft_inst2
        '
        Me.Label_Soft_inst2.AutoSize = True
        Me.Label_Soft_inst2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Soft_inst2.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_inst2.Location = New System.Drawing.Point(20, 92)
        Me.Label_Soft_inst2.Name = "Label_Soft_inst2"
        Me.Label_Soft_inst2.Size = New System.Drawing.Size(408, 30)
        Me.Label_Soft_inst2.TabIndex = 20
        Me.Label_Soft_inst2.Text = "Once the software update is complete click ""Ok"" and the tester " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will be turned off. The ""UP""" & _
            " button can also be released."
        '
        'Label_Soft_inst1
        '
        Me.Label_Soft_inst1.AutoSize = True
        Me.Label_Soft_inst1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Soft_inst1.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_inst1.Location = New System.Drawing.Point(20, 54)
        Me.Label_Soft_inst1.Name = "Label_Soft_inst1"
        Me.Label_Soft_inst1.Size = New System.Drawing.Size(362, 30)
        Me.Label_Soft_inst1.TabIndex = 19
        Me.Label_Soft_inst1.Text = "Press and hold down the ""UP"" button on the tester then " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "click ""Update"""
        '
        'Label_Soft_Status
        '
        Me.Label_Soft_Status.AutoSize = True
        Me.Label_Soft_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Soft_Status.ForeColor = System.Drawing.Color.Black
        Me.Label_Soft_Status.Location = New System.Drawing.Point(20, 258)
        Me.Label_Soft_Status.Name = "Label_Soft_Status"
        Me.Label_Soft_Status.Size = New System.Drawing.Size(13, 17)
        Me.Label_Soft_Status.TabIndex = 9
        Me.Label_Soft_Status.Text = "."
        '
        'Button_SFT_Ok
        '
        Me.Button_SFT_Ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SFT_Ok.ForeColor = System.Drawing.Color.Black
        Me.Button_SFT_Ok.Location = New System.Drawing.Point(338, 179)
        Me.Button_SFT_Ok.Name = "Button_SFT_Ok"
        Me.Button_SFT_Ok.Size = New System.Drawing.Size(100, 40)
        Me.Button_SFT_Ok.TabIndex = 3
        Me.Button_SFT_Ok.Text = "Ok"
        Me.Button_SFT_Ok.UseVisualStyleBackColor = True
        '
        'Button_SFT_Cancel
        '
        Me.Button_SFT_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SFT_Cancel.ForeColor = System.Drawing.Color.Black
        Me.Button_SFT_Cancel.Location = New System.Drawing.Point(232, 179)
        Me.Button_SFT_Cancel.Name = "Button_SFT_Cancel"
        Me.Button_SFT_Cancel.Size = New System.Drawing.Size(100, 40)
        Me.Button_SFT_Cancel.TabIndex = 2
        Me.Button_SFT_Cancel.Text = "Cancel"
        Me.Button_SFT_Cancel.UseVisualStyleBackColor = True
        '
        'ProgressBar_Soft_update
        '
        Me.ProgressBar_Soft_update.Location = New System.Drawing.Point(20, 284)
        Me.ProgressBar_Soft_update.Maximum = 4
        Me.ProgressBar_Soft_update.Name = "ProgressBar_Soft_update"
        Me.ProgressBar_Soft_update.Size = New System.Drawing.Size(225, 22)
        Me.ProgressBar_Soft_update.TabIndex = 1
        '
        'Button_SFT_Update
        '
        Me.Button_SFT_Update.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SFT_Update.ForeColor = System.Drawing.Color.Black
        Me.Button_SFT_Update.Location = New System.Drawing.Point(126, 179)
        Me.Button_SFT_Update.Name = "Button_SFT_Update"
        Me.Button_SFT_Update.Size = New System.Drawing.Size(100, 40)
        Me.Button_SFT_Update.TabIndex = 0
        Me.Button_SFT_Update.Text = "Update"
        Me.Button_SFT_Update.UseVisualStyleBackColor = True
        '
        'measdata_tab
        '
        Me.measdata_tab.Controls.Add(Me.Button_copy_to_clipboard)
        Me.measdata_tab.Controls.Add(Me.Button_SaveCSV)
        Me.measdata_tab.Controls.Add(Me.Button_export2excel)
        Me.measdata_tab.Controls.Add(Me.measdatastatus_label)
        Me.measdata_tab.Controls.Add(Me.ProgressBar_measdata)
        Me.measdata_tab.Controls.Add(Me.Button_meter_mem_clear)
        Me.measdata_tab.Controls.Add(Me.Button_data_dload)
        Me.measdata_tab.Controls.Add(Me.DataGridView_measdata)
        Me.measdata_tab.Location = New System.Drawing.Point(4, 24)
        Me.measdata_tab.Name = "measdata_tab"
        Me.measdata_tab.Padding = New System.Windows.Forms.Padding(3)
        Me.measdata_tab.Size = New System.Drawing.Size(915, 451)
        Me.measdata_tab.TabIndex = 8
        Me.measdata_tab.Text = "Measurement data"
        Me.measdata_tab.UseVisualStyleBackColor = True
        '
        'Button_copy_to_clipboard
        '
        Me.Button_copy_to_clipboard.Location = New System.Drawing.Point(403, 19)
        Me.Button_copy_to_clipboard.Name = "Button_copy_to_clipboard"
        Me.Button_copy_to_clipboard.Size = New System.Drawing.Size(174, 23)
        Me.Button_copy_to_clipboard.TabIndex = 23
        Me.Button_copy_to_clipboard.Text = "Copy to cliboard"
        Me.Button_copy_to_clipboard.UseVisualStyleBackColor = True
        '
        'Button_SaveCSV
        '
        Me.Button_SaveCSV.Location = New System.Drawing.Point(745, 19)
        Me.Button_SaveCSV.Name = "Button_SaveCSV"
        Me.Button_SaveCSV.Size = New System.Drawing.Size(154, 23)
        Me.Button_SaveCSV.TabIndex = 22
        Me.Button_SaveCSV.Text = "Save as CSV"
        Me.Button_SaveCSV.UseVisualStyleBackColor = True
        '
        'Button_export2excel
        '
        Me.Button_export2excel.Location = New System.Drawing.Point(583, 19)
        Me.Button_export2excel.Name = "Button_export2excel"
        Me.Button_export2excel.Size = New System.Drawing.Size(156, 23)
        Me.Button_export2excel.TabIndex = 21
        Me.Button_export2excel.Text = "Save as xls"
        Me.Button_export2excel.UseVisualStyleBackColor = True
        '
        'measdatastatus_label
        '
        Me.measdatastatus_label.AutoSize = True
        Me.measdatastatus_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.measdatastatus_label.ForeColor = System.Drawing.Color.Black
        Me.measdatastatus_label.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.measdatastatus_label.Location = New System.Drawing.Point(282, 407)
        Me.measdatastatus_label.Name = "measdatastatus_label"
        Me.measdatastatus_label.Size = New System.Drawing.Size(0, 16)
        Me.measdatastatus_label.TabIndex = 20
        Me.measdatastatus_label.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProgressBar_measdata
        '
        Me.ProgressBar_measdata.Location = New System.Drawing.Point(27, 400)
        Me.ProgressBar_measdata.Maximum = 999
        Me.ProgressBar_measdata.Name = "ProgressBar_measdata"
        Me.ProgressBar_measdata.Size = New System.Drawing.Size(249, 23)
        Me.ProgressBar_measdata.TabIndex = 3
        '
        'Button_meter_mem_clear
        '
        Me.Button_meter_mem_clear.Location = New System.Drawing.Point(151, 19)
        Me.Button_meter_mem_clear.Name = "Button_meter_mem_clear"
        Me.Button_meter_mem_clear.Size = New System.Drawing.Size(195, 23)
        Me.Button_meter_mem_clear.TabIndex = 2
        Me.Button_meter_mem_clear.Text = "Clear memory"
        Me.Button_meter_mem_clear.UseVisualStyleBackColor = True
        '
        'Button_data_dload
        '
        Me.Button_data_dload.Location = New System.Drawing.Point(27, 19)
        Me.Button_data_dload.Name = "Button_data_dload"
        Me.Button_data_dload.Size = New System.Drawing.Size(113, 23)
        Me.Button_data_dload.TabIndex = 1
        Me.Button_data_dload.Text = "Download"
        Me.Button_data_dload.UseVisualStyleBackColor = True
        '
        'DataGridView_measdata
        '
        Me.DataGridView_measdata.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView_measdata.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_measdata.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.measnum, Me.balenum, Me.baletype, Me.Moisture, Me.selecttemp, Me.stemp_f, Me.mtemp, Me.measured_temp_f, Me.force, Me.trigger, Me.meastype})
        Me.DataGridView_measdata.Location = New System.Drawing.Point(27, 81)
        Me.DataGridView_measdata.Name = "DataGridView_measdata"
        Me.DataGridView_measdata.RowHeadersVisible = False
        Me.DataGridView_measdata.Size = New System.Drawing.Size(876, 316)
        Me.DataGridView_measdata.TabIndex = 0
        '
        'measnum
        '
        Me.measnum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.measnum.DefaultCellStyle = DataGridViewCellStyle19
        Me.measnum.FillWeight = 8.0!
        Me.measnum.HeaderText = "Measurement number"
        Me.measnum.Name = "measnum"
        Me.measnum.ReadOnly = True
        '
        'balenum
        '
        Me.balenum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.balenum.FillWeight = 5.0!
        Me.balenum.HeaderText = "Bale Number"
        Me.balenum.Name = "balenum"
        Me.balenum.ReadOnly = True
        '
        'baletype
        '
        Me.baletype.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.baletype.FillWeight = 10.0!
        Me.baletype.HeaderText = "Bale type"
        Me.baletype.Name = "baletype"
        Me.baletype.ReadOnly = True
        '
        'Moisture
        '
        Me.Moisture.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle20.NullValue = Nothing
        Me.Moisture.DefaultCellStyle = DataGridViewCellStyle20
        Me.Moisture.FillWeight = 6.0!
        Me.Moisture.HeaderText = "Moisture"
        Me.Moisture.Name = "Moisture"
        Me.Moisture.ReadOnly = True
        '
        'selecttemp
        '
        Me.selecttemp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.selecttemp.FillWeight = 4.0!
        Me.selecttemp.HeaderText = "User set bale temp °C"
        Me.selecttemp.Name = "selecttemp"
        Me.selecttemp.ReadOnly = True
        '
        'stemp_f
        '
        Me.stemp_f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.stemp_f.FillWeight = 4.0!
        Me.stemp_f.HeaderText = "User set bale temp °F"
        Me.stemp_f.Name = "stemp_f"
        Me.stemp_f.ReadOnly = True
        '
        'mtemp
        '
        Me.mtemp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.mtemp.FillWeight = 6.0!
        Me.mtemp.HeaderText = "Measured probe temp °C"
        Me.mtemp.Name = "mtemp"
        Me.mtemp.ReadOnly = True
        '
        'measured_temp_f
        '
        Me.measured_temp_f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.measured_temp_f.FillWeight = 6.0!
        Me.measured_temp_f.HeaderText = "Measured probe temp °F"
        Me.measured_temp_f.Name = "measured_temp_f"
        Me.measured_temp_f.ReadOnly = True
        '
        'force
        '
        Me.force.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.force.FillWeight = 5.0!
        Me.force.HeaderText = "Force value kg"
        Me.force.Name = "force"
        Me.force.ReadOnly = True
        '
        'trigger
        '
        Me.trigger.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.trigger.FillWeight = 5.0!
        Me.trigger.HeaderText = "Trigger"
        Me.trigger.Name = "trigger"
        Me.trigger.ReadOnly = True
        '
        'meastype
        '
        Me.meastype.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.meastype.FillWeight = 10.0!
        Me.meastype.HeaderText = "Meastype"
        Me.meastype.Name = "meastype"
        Me.meastype.ReadOnly = True
        '
        'Connect_tab
        '
        Me.Connect_tab.BackColor = System.Drawing.SystemColors.Control
        Me.Connect_tab.Controls.Add(Me.Label22)
        Me.Connect_tab.Controls.Add(Me.PictureBox_connstat)
        Me.Connect_tab.Controls.Add(Me.GroupBox11)
        Me.Connect_tab.Controls.Add(Me.cmbLanguagesForSorting)
        Me.Connect_tab.Controls.Add(Me.GroupBox_Connect)
        Me.Connect_tab.Controls.Add(Me.Label26)
        Me.Connect_tab.Controls.Add(Me.Label21)
        Me.Connect_tab.Location = New System.Drawing.Point(4, 24)
        Me.Connect_tab.Name = "Connect_tab"
        Me.Connect_tab.Padding = New System.Windows.Forms.Padding(3)
        Me.Connect_tab.Size = New System.Drawing.Size(915, 451)
        Me.Connect_tab.TabIndex = 0
        Me.Connect_tab.Text = "Connection"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(14, 135)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(371, 15)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "1) Connect the USB cable to the computer and the tester."
        '
        'PictureBox_connstat
        '
        Me.PictureBox_connstat.Image = CType(resources.GetObject("PictureBox_connstat.Image"), System.Drawing.Image)
        Me.PictureBox_connstat.Location = New System.Drawing.Point(437, 7)
        Me.PictureBox_connstat.Name = "PictureBox_connstat"
        Me.PictureBox_connstat.Size = New System.Drawing.Size(462, 346)
        Me.PictureBox_connstat.TabIndex = 25
        Me.PictureBox_connstat.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label27)
        Me.GroupBox11.Controls.Add(Me.ComboBox1)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(3, 7)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(353, 71)
        Me.GroupBox11.TabIndex = 24
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Language"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(6, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 16)
        Me.Label27.TabIndex = 12
        Me.Label27.Text = "Label27"
        Me.Label27.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(326, 24)
        Me.ComboBox1.TabIndex = 7
        '
        'cmbLanguagesForSorting
        '
        Me.cmbLanguagesForSorting.FormattingEnabled = True
        Me.cmbLanguagesForSorting.Location = New System.Drawing.Point(10, 84)
        Me.cmbLanguagesForSorting.Name = "cmbLanguagesForSorting"
        Me.cmbLanguagesForSorting.Size = New System.Drawing.Size(121, 23)
        Me.cmbLanguagesForSorting.Sorted = True
        Me.cmbLanguagesForSorting.TabIndex = 10
        Me.cmbLanguagesForSorting.Visible = False
        '
        'GroupBox_Connect
        '
        Me.GroupBox_Connect.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Connect.Controls.Add(Me.TextBox_USB)
        Me.GroupBox_Connect.Controls.Add(Me.PictureBox_status)
        Me.GroupBox_Connect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Connect.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_Connect.Location = New System.Drawing.Point(6, 237)
        Me.GroupBox_Connect.Name = "GroupBox_Connect"
        Me.GroupBox_Connect.Size = New System.Drawing.Size(243, 116)
        Me.GroupBox_Connect.TabIndex = 14
        Me.GroupBox_Connect.TabStop = False
        Me.GroupBox_Connect.Text = "CONNECTION STATUS"
        '
        'TextBox_USB
        '
        Me.TextBox_USB.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_USB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_USB.ForeColor = System.Drawing.Color.Black
        Me.TextBox_USB.Location = New System.Drawing.Point(17, 50)
        Me.TextBox_USB.Name = "TextBox_USB"
        Me.TextBox_USB.Size = New System.Drawing.Size(208, 22)
        Me.TextBox_USB.TabIndex = 1
        '
        'PictureBox_status
        '
        Me.PictureBox_status.BackColor = System.Drawing.Color.Salmon
        Me.PictureBox_status.Location = New System.Drawing.Point(12, 23)
        Me.PictureBox_status.Name = "PictureBox_status"
        Me.PictureBox_status.Size = New System.Drawing.Size(217, 77)
        Me.PictureBox_status.TabIndex = 2
        Me.PictureBox_status.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(14, 159)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(309, 15)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "2) Wait for the tester to connect to the software."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(14, 111)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(159, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Connection Instruction"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.Connect_tab)
        Me.TabControl.Controls.Add(Me.measdata_tab)
        Me.TabControl.Controls.Add(Me.Software_tab)
        Me.TabControl.Controls.Add(Me.Graindata_tab)
        Me.TabControl.Controls.Add(Me.Diag_tab)
        Me.TabControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(10, 8)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(923, 479)
        Me.TabControl.TabIndex = 14
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1000
        '
        'Label_grscalever
        '
        Me.Label_grscalever.AutoSize = True
        Me.Label_grscalever.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_grscalever.ForeColor = System.Drawing.Color.Black
        Me.Label_grscalever.Location = New System.Drawing.Point(6, 24)
        Me.Label_grscalever.Name = "Label_grscalever"
        Me.Label_grscalever.Size = New System.Drawing.Size(142, 16)
        Me.Label_grscalever.TabIndex = 37
        Me.Label_grscalever.Text = "Grain scale version"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(945, 499)
        Me.Controls.Add(Me.TabControl_hidden)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(961, 537)
        Me.MinimumSize = New System.Drawing.Size(961, 537)
        Me.Name = "Main"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_hidden.ResumeLayout(False)
        Me.Diag_tab.ResumeLayout(False)
        Me.GroupBox_Diag.ResumeLayout(False)
        Me.GroupBox_minfo.ResumeLayout(False)
        Me.GroupBox_minfo.PerformLayout()
        Me.Graindata_tab.ResumeLayout(False)
        CType(Me.DataGridView_Grain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Software_tab.ResumeLayout(False)
        Me.GroupBox_Soft_information.ResumeLayout(False)
        Me.GroupBox_Soft_information.PerformLayout()
        Me.GroupBox_CHK_Soft_Updates.ResumeLayout(False)
        Me.GroupBox_CHK_Soft_Updates.PerformLayout()
        Me.GroupBox_Soft_Update.ResumeLayout(False)
        Me.GroupBox_Soft_Update.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.measdata_tab.ResumeLayout(False)
        Me.measdata_tab.PerformLayout()
        CType(Me.DataGridView_measdata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Connect_tab.ResumeLayout(False)
        Me.Connect_tab.PerformLayout()
        CType(Me.PictureBox_connstat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox_Connect.ResumeLayout(False)
        Me.GroupBox_Connect.PerformLayout()
        CType(Me.PictureBox_status, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
