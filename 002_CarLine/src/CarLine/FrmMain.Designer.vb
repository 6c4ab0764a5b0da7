Namespace CarLine
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PB_Information = New System.Windows.Forms.PictureBox()
        Me.PB_Minimum = New System.Windows.Forms.PictureBox()
        Me.PB_Close = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CB_DropDownItem = New System.Windows.Forms.CheckBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.txtDropDown = New System.Windows.Forms.TextBox()
        Me.cmdOptionLine = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboExtendLenLimit = New System.Windows.Forms.CheckBox()
        Me.gb_LineLimit = New System.Windows.Forms.GroupBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.tb_V_Right = New System.Windows.Forms.TextBox()
        Me.tb_V_Left = New System.Windows.Forms.TextBox()
        Me.tb_H_Down = New System.Windows.Forms.TextBox()
        Me.tb_H_Up = New System.Windows.Forms.TextBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.cmdOptionExtend = New System.Windows.Forms.CheckBox()
        Me.CB_cmdExtend_3 = New System.Windows.Forms.CheckBox()
        Me.CB_cmdExtend_2 = New System.Windows.Forms.CheckBox()
        Me.CB_cmdExtend_1 = New System.Windows.Forms.CheckBox()
        Me.cboOffset = New System.Windows.Forms.ComboBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdOffset2 = New System.Windows.Forms.CheckBox()
        Me.cmdOffset1 = New System.Windows.Forms.CheckBox()
        Me.cmdOptionBalloon = New System.Windows.Forms.CheckBox()
        Me.lb_Notice = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._picTopMost = New System.Windows.Forms.PictureBox()
        Me.llTopMost = New System.Windows.Forms.LinkLabel()
        Me.PB_Balloon = New System.Windows.Forms.PictureBox()
        Me.PB_Offset = New System.Windows.Forms.PictureBox()
        Me.PB_Extend = New System.Windows.Forms.PictureBox()
        Me.PB_Line = New System.Windows.Forms.PictureBox()
        Me.PB_Option = New System.Windows.Forms.PictureBox()
        Me.pan_Line = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.pan_Extend = New System.Windows.Forms.Panel()
        Me.pan_Offset = New System.Windows.Forms.Panel()
        Me.pan_Balloon = New System.Windows.Forms.Panel()
        Me.gb_BalloonPrintType = New System.Windows.Forms.GroupBox()
        Me.rb_balloonPrintType_2 = New System.Windows.Forms.RadioButton()
        Me.rb_balloonPrintType_1 = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pan_Option = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CB_1DCheck = New System.Windows.Forms.CheckBox()
        Me.cboLineColor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLineWidth = New System.Windows.Forms.TextBox()
        Me.txtSignificantFigures = New System.Windows.Forms.TextBox()
        Me.txtLengthFactor = New System.Windows.Forms.TextBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtMinLength = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkLineSelected_Offset = New System.Windows.Forms.CheckBox()
        Me.cboLineColor_Offset = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtLinewidth_Offset = New System.Windows.Forms.TextBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cbo100 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tb_H = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tb_L = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tb_T = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboFontType = New FontCombo.FontComboBox()
        Me.chkFontSizeAuto = New System.Windows.Forms.CheckBox()
        Me.cboFontColor = New System.Windows.Forms.ComboBox()
        Me.txtFontSize = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtBalloonSize = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Information, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Minimum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_LineLimit.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picTopMost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Balloon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Offset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Extend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Line, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Option, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan_Line.SuspendLayout()
        Me.pan_Extend.SuspendLayout()
        Me.pan_Offset.SuspendLayout()
        Me.pan_Balloon.SuspendLayout()
        Me.gb_BalloonPrintType.SuspendLayout()
        Me.pan_Option.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1, 348)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Location = New System.Drawing.Point(1, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(517, 1)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox3.Location = New System.Drawing.Point(517, 1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(1, 347)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox4.Location = New System.Drawing.Point(1, 347)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(516, 1)
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(30, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "              "
        '
        'PB_Information
        '
        Me.PB_Information.BackColor = System.Drawing.Color.Transparent
        Me.PB_Information.Image = My.Resources.Resources.carline_info
        Me.PB_Information.Location = New System.Drawing.Point(451, 4)
        Me.PB_Information.Name = "PB_Information"
        Me.PB_Information.Size = New System.Drawing.Size(17, 17)
        Me.PB_Information.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Information.TabIndex = 11
        Me.PB_Information.TabStop = False
        '
        'PB_Minimum
        '
        Me.PB_Minimum.BackColor = System.Drawing.Color.Transparent
        Me.PB_Minimum.Image = My.Resources.Resources.carline_minimum
        Me.PB_Minimum.Location = New System.Drawing.Point(471, 4)
        Me.PB_Minimum.Name = "PB_Minimum"
        Me.PB_Minimum.Size = New System.Drawing.Size(17, 17)
        Me.PB_Minimum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Minimum.TabIndex = 12
        Me.PB_Minimum.TabStop = False
        '
        'PB_Close
        '
        Me.PB_Close.BackColor = System.Drawing.Color.Transparent
        Me.PB_Close.Image = My.Resources.Resources.carline_close
        Me.PB_Close.Location = New System.Drawing.Point(491, 4)
        Me.PB_Close.Name = "PB_Close"
        Me.PB_Close.Size = New System.Drawing.Size(17, 17)
        Me.PB_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Close.TabIndex = 10
        Me.PB_Close.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.carline_15x15
        Me.PictureBox5.Location = New System.Drawing.Point(9, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 13
        Me.PictureBox5.TabStop = False
        '
        'CB_DropDownItem
        '
        Me.CB_DropDownItem.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_DropDownItem.AutoSize = True
        Me.CB_DropDownItem.BackColor = System.Drawing.SystemColors.Control
        Me.CB_DropDownItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CB_DropDownItem.Image = My.Resources.Resources.carline_list
        Me.CB_DropDownItem.Location = New System.Drawing.Point(401, 60)
        Me.CB_DropDownItem.Name = "CB_DropDownItem"
        Me.CB_DropDownItem.Size = New System.Drawing.Size(26, 24)
        Me.CB_DropDownItem.TabIndex = 10
        Me.CB_DropDownItem.Text = "▼"
        Me.CB_DropDownItem.UseVisualStyleBackColor = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.carline_bar
        Me.PictureBox8.Location = New System.Drawing.Point(53, 61)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(3, 23)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 9
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'txtDropDown
        '
        Me.txtDropDown.BackColor = System.Drawing.Color.White
        Me.txtDropDown.Location = New System.Drawing.Point(121, 61)
        Me.txtDropDown.Name = "txtDropDown"
        Me.txtDropDown.ReadOnly = True
        Me.txtDropDown.Size = New System.Drawing.Size(278, 22)
        Me.txtDropDown.TabIndex = 8
        '
        'cmdOptionLine
        '
        Me.cmdOptionLine.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOptionLine.BackColor = System.Drawing.Color.Transparent
        Me.cmdOptionLine.Image = My.Resources.Resources.carline_extend_4
        Me.cmdOptionLine.Location = New System.Drawing.Point(22, 65)
        Me.cmdOptionLine.Name = "cmdOptionLine"
        Me.cmdOptionLine.Size = New System.Drawing.Size(25, 25)
        Me.cmdOptionLine.TabIndex = 7
        Me.cmdOptionLine.UseVisualStyleBackColor = False
        Me.cmdOptionLine.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(23, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "* MCP Coordinate"
        '
        'cboExtendLenLimit
        '
        Me.cboExtendLenLimit.AutoSize = True
        Me.cboExtendLenLimit.BackColor = System.Drawing.Color.Transparent
        Me.cboExtendLenLimit.Location = New System.Drawing.Point(24, 77)
        Me.cboExtendLenLimit.Name = "cboExtendLenLimit"
        Me.cboExtendLenLimit.Size = New System.Drawing.Size(70, 18)
        Me.cboExtendLenLimit.TabIndex = 12
        Me.cboExtendLenLimit.Text = "길이 지정"
        Me.cboExtendLenLimit.UseVisualStyleBackColor = False
        '
        'gb_LineLimit
        '
        Me.gb_LineLimit.BackColor = System.Drawing.Color.Transparent
        Me.gb_LineLimit.Controls.Add(Me.PictureBox11)
        Me.gb_LineLimit.Controls.Add(Me.PictureBox10)
        Me.gb_LineLimit.Controls.Add(Me.tb_V_Right)
        Me.gb_LineLimit.Controls.Add(Me.tb_V_Left)
        Me.gb_LineLimit.Controls.Add(Me.tb_H_Down)
        Me.gb_LineLimit.Controls.Add(Me.tb_H_Up)
        Me.gb_LineLimit.Location = New System.Drawing.Point(222, 33)
        Me.gb_LineLimit.Name = "gb_LineLimit"
        Me.gb_LineLimit.Size = New System.Drawing.Size(234, 124)
        Me.gb_LineLimit.TabIndex = 11
        Me.gb_LineLimit.TabStop = False
        Me.gb_LineLimit.Text = "길이 지정"
        Me.gb_LineLimit.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.DarkOrange
        Me.PictureBox11.Location = New System.Drawing.Point(86, 68)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(68, 1)
        Me.PictureBox11.TabIndex = 2
        Me.PictureBox11.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.DarkOrange
        Me.PictureBox10.Location = New System.Drawing.Point(120, 44)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(1, 50)
        Me.PictureBox10.TabIndex = 1
        Me.PictureBox10.TabStop = False
        '
        'tb_V_Right
        '
        Me.tb_V_Right.Location = New System.Drawing.Point(158, 58)
        Me.tb_V_Right.Name = "tb_V_Right"
        Me.tb_V_Right.Size = New System.Drawing.Size(70, 22)
        Me.tb_V_Right.TabIndex = 0
        '
        'tb_V_Left
        '
        Me.tb_V_Left.Location = New System.Drawing.Point(10, 58)
        Me.tb_V_Left.Name = "tb_V_Left"
        Me.tb_V_Left.Size = New System.Drawing.Size(70, 22)
        Me.tb_V_Left.TabIndex = 0
        '
        'tb_H_Down
        '
        Me.tb_H_Down.Location = New System.Drawing.Point(84, 96)
        Me.tb_H_Down.Name = "tb_H_Down"
        Me.tb_H_Down.Size = New System.Drawing.Size(70, 22)
        Me.tb_H_Down.TabIndex = 0
        '
        'tb_H_Up
        '
        Me.tb_H_Up.Location = New System.Drawing.Point(84, 19)
        Me.tb_H_Up.Name = "tb_H_Up"
        Me.tb_H_Up.Size = New System.Drawing.Size(70, 22)
        Me.tb_H_Up.TabIndex = 0
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.carline_bar
        Me.PictureBox9.Location = New System.Drawing.Point(117, 34)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(3, 23)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 10
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Visible = False
        '
        'cmdOptionExtend
        '
        Me.cmdOptionExtend.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOptionExtend.BackColor = System.Drawing.Color.Transparent
        Me.cmdOptionExtend.Image = My.Resources.Resources.carline_extend_4
        Me.cmdOptionExtend.Location = New System.Drawing.Point(126, 33)
        Me.cmdOptionExtend.Name = "cmdOptionExtend"
        Me.cmdOptionExtend.Size = New System.Drawing.Size(25, 25)
        Me.cmdOptionExtend.TabIndex = 9
        Me.cmdOptionExtend.UseVisualStyleBackColor = False
        Me.cmdOptionExtend.Visible = False
        '
        'CB_cmdExtend_3
        '
        Me.CB_cmdExtend_3.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_cmdExtend_3.BackColor = System.Drawing.Color.Transparent
        Me.CB_cmdExtend_3.Image = My.Resources.Resources.carline_extend_3
        Me.CB_cmdExtend_3.Location = New System.Drawing.Point(86, 33)
        Me.CB_cmdExtend_3.Name = "CB_cmdExtend_3"
        Me.CB_cmdExtend_3.Size = New System.Drawing.Size(25, 25)
        Me.CB_cmdExtend_3.TabIndex = 8
        Me.CB_cmdExtend_3.UseVisualStyleBackColor = False
        '
        'CB_cmdExtend_2
        '
        Me.CB_cmdExtend_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_cmdExtend_2.BackColor = System.Drawing.Color.Transparent
        Me.CB_cmdExtend_2.Image = My.Resources.Resources.carline_extend_2
        Me.CB_cmdExtend_2.Location = New System.Drawing.Point(55, 33)
        Me.CB_cmdExtend_2.Name = "CB_cmdExtend_2"
        Me.CB_cmdExtend_2.Size = New System.Drawing.Size(25, 25)
        Me.CB_cmdExtend_2.TabIndex = 7
        Me.CB_cmdExtend_2.UseVisualStyleBackColor = False
        '
        'CB_cmdExtend_1
        '
        Me.CB_cmdExtend_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_cmdExtend_1.BackColor = System.Drawing.Color.Transparent
        Me.CB_cmdExtend_1.Checked = True
        Me.CB_cmdExtend_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_cmdExtend_1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CB_cmdExtend_1.Image = My.Resources.Resources.carline_extend_1
        Me.CB_cmdExtend_1.Location = New System.Drawing.Point(24, 33)
        Me.CB_cmdExtend_1.Name = "CB_cmdExtend_1"
        Me.CB_cmdExtend_1.Size = New System.Drawing.Size(25, 25)
        Me.CB_cmdExtend_1.TabIndex = 6
        Me.CB_cmdExtend_1.UseVisualStyleBackColor = False
        '
        'cboOffset
        '
        Me.cboOffset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboOffset.FormattingEnabled = True
        Me.cboOffset.Location = New System.Drawing.Point(173, 34)
        Me.cboOffset.Name = "cboOffset"
        Me.cboOffset.Size = New System.Drawing.Size(189, 22)
        Me.cboOffset.TabIndex = 7
        Me.cboOffset.Text = "10.00 mm"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.carline_bar
        Me.PictureBox6.Location = New System.Drawing.Point(88, 34)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(3, 23)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 6
        Me.PictureBox6.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(97, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Distance :"
        '
        'cmdOffset2
        '
        Me.cmdOffset2.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOffset2.BackColor = System.Drawing.Color.Transparent
        Me.cmdOffset2.Checked = True
        Me.cmdOffset2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmdOffset2.Image = My.Resources.Resources.carline_offset_1
        Me.cmdOffset2.Location = New System.Drawing.Point(54, 33)
        Me.cmdOffset2.Name = "cmdOffset2"
        Me.cmdOffset2.Size = New System.Drawing.Size(25, 25)
        Me.cmdOffset2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdOffset2, "Offset할 CarLine을 복사 시킨다")
        Me.cmdOffset2.UseVisualStyleBackColor = False
        '
        'cmdOffset1
        '
        Me.cmdOffset1.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOffset1.BackColor = System.Drawing.Color.Transparent
        Me.cmdOffset1.Image = My.Resources.Resources.carline_offset_2
        Me.cmdOffset1.Location = New System.Drawing.Point(23, 33)
        Me.cmdOffset1.Name = "cmdOffset1"
        Me.cmdOffset1.Size = New System.Drawing.Size(25, 25)
        Me.cmdOffset1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdOffset1, "Offset할 CarLine을 이동 시킨다")
        Me.cmdOffset1.UseVisualStyleBackColor = False
        '
        'cmdOptionBalloon
        '
        Me.cmdOptionBalloon.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOptionBalloon.BackColor = System.Drawing.Color.Transparent
        Me.cmdOptionBalloon.Image = My.Resources.Resources.carline_extend_4
        Me.cmdOptionBalloon.Location = New System.Drawing.Point(26, 17)
        Me.cmdOptionBalloon.Name = "cmdOptionBalloon"
        Me.cmdOptionBalloon.Size = New System.Drawing.Size(25, 25)
        Me.cmdOptionBalloon.TabIndex = 10
        Me.cmdOptionBalloon.UseVisualStyleBackColor = False
        Me.cmdOptionBalloon.Visible = False
        '
        'lb_Notice
        '
        Me.lb_Notice.AutoSize = True
        Me.lb_Notice.BackColor = System.Drawing.Color.Transparent
        Me.lb_Notice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Notice.ForeColor = System.Drawing.Color.White
        Me.lb_Notice.Location = New System.Drawing.Point(5, 329)
        Me.lb_Notice.Name = "lb_Notice"
        Me.lb_Notice.Size = New System.Drawing.Size(36, 14)
        Me.lb_Notice.TabIndex = 16
        Me.lb_Notice.Text = "상태 :"
        '
        '_picTopMost
        '
        Me._picTopMost.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me._picTopMost.Image = My.Resources.Resources.carline_topmost
        Me._picTopMost.Location = New System.Drawing.Point(422, 329)
        Me._picTopMost.Name = "_picTopMost"
        Me._picTopMost.Size = New System.Drawing.Size(14, 14)
        Me._picTopMost.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picTopMost.TabIndex = 39
        Me._picTopMost.TabStop = False
        '
        'llTopMost
        '
        Me.llTopMost.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.llTopMost.AutoSize = True
        Me.llTopMost.BackColor = System.Drawing.Color.Transparent
        Me.llTopMost.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llTopMost.ForeColor = System.Drawing.Color.White
        Me.llTopMost.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.llTopMost.LinkColor = System.Drawing.Color.White
        Me.llTopMost.Location = New System.Drawing.Point(438, 329)
        Me.llTopMost.Name = "llTopMost"
        Me.llTopMost.Size = New System.Drawing.Size(76, 14)
        Me.llTopMost.TabIndex = 40
        Me.llTopMost.TabStop = True
        Me.llTopMost.Text = "&Top Most - Off"
        '
        'PB_Balloon
        '
        Me.PB_Balloon.Image = CType(resources.GetObject("PB_Balloon.Image"), System.Drawing.Image)
        Me.PB_Balloon.Location = New System.Drawing.Point(305, 58)
        Me.PB_Balloon.Name = "PB_Balloon"
        Me.PB_Balloon.Size = New System.Drawing.Size(94, 35)
        Me.PB_Balloon.TabIndex = 43
        Me.PB_Balloon.TabStop = False
        '
        'PB_Offset
        '
        Me.PB_Offset.Image = CType(resources.GetObject("PB_Offset.Image"), System.Drawing.Image)
        Me.PB_Offset.Location = New System.Drawing.Point(207, 58)
        Me.PB_Offset.Name = "PB_Offset"
        Me.PB_Offset.Size = New System.Drawing.Size(94, 35)
        Me.PB_Offset.TabIndex = 44
        Me.PB_Offset.TabStop = False
        '
        'PB_Extend
        '
        Me.PB_Extend.Image = CType(resources.GetObject("PB_Extend.Image"), System.Drawing.Image)
        Me.PB_Extend.Location = New System.Drawing.Point(109, 58)
        Me.PB_Extend.Name = "PB_Extend"
        Me.PB_Extend.Size = New System.Drawing.Size(94, 35)
        Me.PB_Extend.TabIndex = 41
        Me.PB_Extend.TabStop = False
        '
        'PB_Line
        '
        Me.PB_Line.Image = CType(resources.GetObject("PB_Line.Image"), System.Drawing.Image)
        Me.PB_Line.Location = New System.Drawing.Point(11, 58)
        Me.PB_Line.Name = "PB_Line"
        Me.PB_Line.Size = New System.Drawing.Size(94, 35)
        Me.PB_Line.TabIndex = 42
        Me.PB_Line.TabStop = False
        '
        'PB_Option
        '
        Me.PB_Option.Image = My.Resources.Resources.tab_option_down
        Me.PB_Option.Location = New System.Drawing.Point(404, 58)
        Me.PB_Option.Name = "PB_Option"
        Me.PB_Option.Size = New System.Drawing.Size(94, 35)
        Me.PB_Option.TabIndex = 43
        Me.PB_Option.TabStop = False
        '
        'pan_Line
        '
        Me.pan_Line.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pan_Line.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Line.Controls.Add(Me.Label20)
        Me.pan_Line.Controls.Add(Me.CB_DropDownItem)
        Me.pan_Line.Controls.Add(Me.Label34)
        Me.pan_Line.Controls.Add(Me.Label4)
        Me.pan_Line.Controls.Add(Me.PictureBox8)
        Me.pan_Line.Controls.Add(Me.cmdOptionLine)
        Me.pan_Line.Controls.Add(Me.txtDropDown)
        Me.pan_Line.Location = New System.Drawing.Point(15, 104)
        Me.pan_Line.Name = "pan_Line"
        Me.pan_Line.Size = New System.Drawing.Size(487, 212)
        Me.pan_Line.TabIndex = 45
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(62, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 14)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Select :"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(8, 189)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(469, 14)
        Me.Label34.TabIndex = 6
        Me.Label34.Text = "(생성 결과 불만족 시, Option에서 '계산 시 소수점 자리수' 값 변경 후 다시 해보시길 권장합니다.)"
        '
        'pan_Extend
        '
        Me.pan_Extend.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pan_Extend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Extend.Controls.Add(Me.cboExtendLenLimit)
        Me.pan_Extend.Controls.Add(Me.CB_cmdExtend_1)
        Me.pan_Extend.Controls.Add(Me.gb_LineLimit)
        Me.pan_Extend.Controls.Add(Me.CB_cmdExtend_2)
        Me.pan_Extend.Controls.Add(Me.PictureBox9)
        Me.pan_Extend.Controls.Add(Me.CB_cmdExtend_3)
        Me.pan_Extend.Controls.Add(Me.cmdOptionExtend)
        Me.pan_Extend.Location = New System.Drawing.Point(6, 249)
        Me.pan_Extend.Name = "pan_Extend"
        Me.pan_Extend.Size = New System.Drawing.Size(487, 174)
        Me.pan_Extend.TabIndex = 46
        '
        'pan_Offset
        '
        Me.pan_Offset.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pan_Offset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Offset.Controls.Add(Me.cboOffset)
        Me.pan_Offset.Controls.Add(Me.cmdOffset1)
        Me.pan_Offset.Controls.Add(Me.PictureBox6)
        Me.pan_Offset.Controls.Add(Me.cmdOffset2)
        Me.pan_Offset.Controls.Add(Me.Label3)
        Me.pan_Offset.Location = New System.Drawing.Point(9, 529)
        Me.pan_Offset.Name = "pan_Offset"
        Me.pan_Offset.Size = New System.Drawing.Size(488, 80)
        Me.pan_Offset.TabIndex = 47
        '
        'pan_Balloon
        '
        Me.pan_Balloon.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pan_Balloon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Balloon.Controls.Add(Me.gb_BalloonPrintType)
        Me.pan_Balloon.Controls.Add(Me.Label19)
        Me.pan_Balloon.Controls.Add(Me.cmdOptionBalloon)
        Me.pan_Balloon.Location = New System.Drawing.Point(110, 322)
        Me.pan_Balloon.Name = "pan_Balloon"
        Me.pan_Balloon.Size = New System.Drawing.Size(488, 186)
        Me.pan_Balloon.TabIndex = 48
        '
        'gb_BalloonPrintType
        '
        Me.gb_BalloonPrintType.Controls.Add(Me.rb_balloonPrintType_2)
        Me.gb_BalloonPrintType.Controls.Add(Me.rb_balloonPrintType_1)
        Me.gb_BalloonPrintType.Location = New System.Drawing.Point(81, 66)
        Me.gb_BalloonPrintType.Name = "gb_BalloonPrintType"
        Me.gb_BalloonPrintType.Size = New System.Drawing.Size(314, 100)
        Me.gb_BalloonPrintType.TabIndex = 12
        Me.gb_BalloonPrintType.TabStop = False
        Me.gb_BalloonPrintType.Text = "REF 출력 타입 설정"
        '
        'rb_balloonPrintType_2
        '
        Me.rb_balloonPrintType_2.Image = My.Resources.Resources.refTop
        Me.rb_balloonPrintType_2.Location = New System.Drawing.Point(195, 21)
        Me.rb_balloonPrintType_2.Name = "rb_balloonPrintType_2"
        Me.rb_balloonPrintType_2.Size = New System.Drawing.Size(95, 71)
        Me.rb_balloonPrintType_2.TabIndex = 1
        Me.rb_balloonPrintType_2.UseVisualStyleBackColor = True
        '
        'rb_balloonPrintType_1
        '
        Me.rb_balloonPrintType_1.Checked = True
        Me.rb_balloonPrintType_1.Image = My.Resources.Resources.refBot
        Me.rb_balloonPrintType_1.Location = New System.Drawing.Point(27, 21)
        Me.rb_balloonPrintType_1.Name = "rb_balloonPrintType_1"
        Me.rb_balloonPrintType_1.Size = New System.Drawing.Size(95, 71)
        Me.rb_balloonPrintType_1.TabIndex = 0
        Me.rb_balloonPrintType_1.TabStop = True
        Me.rb_balloonPrintType_1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(289, 28)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "* 생성된 Carline의 끝부분의 Line을 선택 하십시오." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  선택한 Line에서 " & _
    "가장 짧은 부분의 Line끝에 생성 됩니다."
        '
        'pan_Option
        '
        Me.pan_Option.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pan_Option.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Option.Controls.Add(Me.TabControl1)
        Me.pan_Option.Location = New System.Drawing.Point(41, 99)
        Me.pan_Option.Name = "pan_Option"
        Me.pan_Option.Size = New System.Drawing.Size(457, 212)
        Me.pan_Option.TabIndex = 49
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(455, 210)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CB_1DCheck)
        Me.TabPage1.Controls.Add(Me.cboLineColor)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtLineWidth)
        Me.TabPage1.Controls.Add(Me.txtSignificantFigures)
        Me.TabPage1.Controls.Add(Me.txtLengthFactor)
        Me.TabPage1.Controls.Add(Me.PictureBox17)
        Me.TabPage1.Controls.Add(Me.PictureBox7)
        Me.TabPage1.Controls.Add(Me.PictureBox18)
        Me.TabPage1.Controls.Add(Me.PictureBox12)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(447, 183)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CarLine"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CB_1DCheck
        '
        Me.CB_1DCheck.AutoSize = True
        Me.CB_1DCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CB_1DCheck.Checked = True
        Me.CB_1DCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_1DCheck.Location = New System.Drawing.Point(56, 123)
        Me.CB_1DCheck.Name = "CB_1DCheck"
        Me.CB_1DCheck.Size = New System.Drawing.Size(358, 18)
        Me.CB_1DCheck.TabIndex = 6
        Me.CB_1DCheck.Text = "3D MCP 정보를 읽어올 때 1D의 이름과 실제 위치 값 TLH 값을 비교"
        Me.CB_1DCheck.UseVisualStyleBackColor = True
        '
        'cboLineColor
        '
        Me.cboLineColor.FormattingEnabled = True
        Me.cboLineColor.Location = New System.Drawing.Point(74, 74)
        Me.cboLineColor.Name = "cboLineColor"
        Me.cboLineColor.Size = New System.Drawing.Size(133, 22)
        Me.cboLineColor.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(226, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 14)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Width :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Color :"
        '
        'txtLineWidth
        '
        Me.txtLineWidth.Location = New System.Drawing.Point(281, 74)
        Me.txtLineWidth.Name = "txtLineWidth"
        Me.txtLineWidth.Size = New System.Drawing.Size(134, 22)
        Me.txtLineWidth.TabIndex = 5
        Me.txtLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSignificantFigures
        '
        Me.txtSignificantFigures.Location = New System.Drawing.Point(358, 160)
        Me.txtSignificantFigures.MaxLength = 2
        Me.txtSignificantFigures.Name = "txtSignificantFigures"
        Me.txtSignificantFigures.Size = New System.Drawing.Size(58, 22)
        Me.txtSignificantFigures.TabIndex = 7
        Me.txtSignificantFigures.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLengthFactor
        '
        Me.txtLengthFactor.Location = New System.Drawing.Point(341, 28)
        Me.txtLengthFactor.Name = "txtLengthFactor"
        Me.txtLengthFactor.Size = New System.Drawing.Size(75, 22)
        Me.txtLengthFactor.TabIndex = 2
        Me.txtLengthFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox17
        '
        Me.PictureBox17.BackColor = System.Drawing.Color.Silver
        Me.PictureBox17.Location = New System.Drawing.Point(126, 114)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(290, 1)
        Me.PictureBox17.TabIndex = 1
        Me.PictureBox17.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Silver
        Me.PictureBox7.Location = New System.Drawing.Point(81, 60)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(335, 1)
        Me.PictureBox7.TabIndex = 1
        Me.PictureBox7.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Silver
        Me.PictureBox18.Location = New System.Drawing.Point(264, 149)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(152, 1)
        Me.PictureBox18.TabIndex = 1
        Me.PictureBox18.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Silver
        Me.PictureBox12.Location = New System.Drawing.Point(136, 18)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(280, 1)
        Me.PictureBox12.TabIndex = 1
        Me.PictureBox12.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(24, 163)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(299, 14)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "CarLine 위치 계산 시 사용, 생성 결과에 문제가 있을 때 변경"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(315, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "값이 '1'일 경우 DrawingView의 너비와 높이의 평균 값을 의미"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 105)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(97, 14)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "MCP 1D Check"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(7, 141)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(246, 15)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "계산 시 소수점 자릿수(기본값 8, 범위 6~14)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 14)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Line Style"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "라인 초기 길이 지수"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtMinLength)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.PictureBox13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(447, 183)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Extend"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtMinLength
        '
        Me.txtMinLength.Location = New System.Drawing.Point(256, 36)
        Me.txtMinLength.Name = "txtMinLength"
        Me.txtMinLength.Size = New System.Drawing.Size(163, 22)
        Me.txtMinLength.TabIndex = 5
        Me.txtMinLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(130, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 14)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Minimum Length :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 14)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Extend Style"
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Silver
        Me.PictureBox13.Location = New System.Drawing.Point(104, 17)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(315, 1)
        Me.PictureBox13.TabIndex = 3
        Me.PictureBox13.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkLineSelected_Offset)
        Me.TabPage4.Controls.Add(Me.cboLineColor_Offset)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.txtLinewidth_Offset)
        Me.TabPage4.Controls.Add(Me.PictureBox16)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Size = New System.Drawing.Size(447, 183)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Offset"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkLineSelected_Offset
        '
        Me.chkLineSelected_Offset.AutoSize = True
        Me.chkLineSelected_Offset.Checked = True
        Me.chkLineSelected_Offset.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLineSelected_Offset.Location = New System.Drawing.Point(77, 33)
        Me.chkLineSelected_Offset.Name = "chkLineSelected_Offset"
        Me.chkLineSelected_Offset.Size = New System.Drawing.Size(15, 14)
        Me.chkLineSelected_Offset.TabIndex = 11
        Me.chkLineSelected_Offset.UseVisualStyleBackColor = True
        '
        'cboLineColor_Offset
        '
        Me.cboLineColor_Offset.Enabled = False
        Me.cboLineColor_Offset.FormattingEnabled = True
        Me.cboLineColor_Offset.Location = New System.Drawing.Point(77, 86)
        Me.cboLineColor_Offset.Name = "cboLineColor_Offset"
        Me.cboLineColor_Offset.Size = New System.Drawing.Size(133, 22)
        Me.cboLineColor_Offset.TabIndex = 10
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(229, 90)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 14)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Width :"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(23, 55)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(281, 14)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "* 체크시 선택된 카라인 Color와 Width로 Offset 생성"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(22, 33)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(37, 14)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "기본값"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(26, 90)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 14)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Color :"
        '
        'txtLinewidth_Offset
        '
        Me.txtLinewidth_Offset.Enabled = False
        Me.txtLinewidth_Offset.Location = New System.Drawing.Point(284, 86)
        Me.txtLinewidth_Offset.Name = "txtLinewidth_Offset"
        Me.txtLinewidth_Offset.Size = New System.Drawing.Size(134, 22)
        Me.txtLinewidth_Offset.TabIndex = 7
        Me.txtLinewidth_Offset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox16
        '
        Me.PictureBox16.BackColor = System.Drawing.Color.Silver
        Me.PictureBox16.Location = New System.Drawing.Point(84, 17)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(335, 1)
        Me.PictureBox16.TabIndex = 6
        Me.PictureBox16.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 14)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Line Style"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cbo100)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.tb_H)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.tb_L)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.tb_T)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.cboFontType)
        Me.TabPage3.Controls.Add(Me.chkFontSizeAuto)
        Me.TabPage3.Controls.Add(Me.cboFontColor)
        Me.TabPage3.Controls.Add(Me.txtFontSize)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.txtBalloonSize)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.PictureBox14)
        Me.TabPage3.Controls.Add(Me.PictureBox15)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Size = New System.Drawing.Size(447, 183)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Balloon"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cbo100
        '
        Me.cbo100.AutoSize = True
        Me.cbo100.Location = New System.Drawing.Point(272, 32)
        Me.cbo100.Name = "cbo100"
        Me.cbo100.Size = New System.Drawing.Size(132, 18)
        Me.cbo100.TabIndex = 16
        Me.cbo100.Text = "값 표시단위 : 값/100"
        Me.cbo100.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(359, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(12, 14)
        Me.Label25.TabIndex = 15
        Me.Label25.Text = ")"
        '
        'tb_H
        '
        Me.tb_H.Location = New System.Drawing.Point(324, 87)
        Me.tb_H.Name = "tb_H"
        Me.tb_H.Size = New System.Drawing.Size(26, 22)
        Me.tb_H.TabIndex = 14
        Me.tb_H.Text = "H"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(299, 95)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(25, 14)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "H :"
        '
        'tb_L
        '
        Me.tb_L.Location = New System.Drawing.Point(254, 87)
        Me.tb_L.Name = "tb_L"
        Me.tb_L.Size = New System.Drawing.Size(26, 22)
        Me.tb_L.TabIndex = 14
        Me.tb_L.Text = "L"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(232, 95)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(23, 14)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "L :"
        '
        'tb_T
        '
        Me.tb_T.Location = New System.Drawing.Point(188, 87)
        Me.tb_T.Name = "tb_T"
        Me.tb_T.Size = New System.Drawing.Size(26, 22)
        Me.tb_T.TabIndex = 14
        Me.tb_T.Text = "T"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(165, 95)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 14)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "T :"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(42, 95)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 14)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "* T, L, H축 명 변경 ("
        '
        'cboFontType
        '
        Me.cboFontType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboFontType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontType.FormattingEnabled = True
        Me.cboFontType.IntegralHeight = False
        Me.cboFontType.Location = New System.Drawing.Point(93, 126)
        Me.cboFontType.MaxDropDownItems = 20
        Me.cboFontType.Name = "cboFontType"
        Me.cboFontType.Size = New System.Drawing.Size(129, 23)
        Me.cboFontType.TabIndex = 11
        '
        'chkFontSizeAuto
        '
        Me.chkFontSizeAuto.AutoSize = True
        Me.chkFontSizeAuto.Location = New System.Drawing.Point(96, 160)
        Me.chkFontSizeAuto.Name = "chkFontSizeAuto"
        Me.chkFontSizeAuto.Size = New System.Drawing.Size(55, 18)
        Me.chkFontSizeAuto.TabIndex = 10
        Me.chkFontSizeAuto.Text = "Auto"
        Me.chkFontSizeAuto.UseVisualStyleBackColor = True
        '
        'cboFontColor
        '
        Me.cboFontColor.FormattingEnabled = True
        Me.cboFontColor.Location = New System.Drawing.Point(276, 155)
        Me.cboFontColor.Name = "cboFontColor"
        Me.cboFontColor.Size = New System.Drawing.Size(129, 22)
        Me.cboFontColor.TabIndex = 9
        '
        'txtFontSize
        '
        Me.txtFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontSize.Location = New System.Drawing.Point(276, 127)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(129, 22)
        Me.txtFontSize.TabIndex = 7
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(224, 163)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 14)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Color :"
        '
        'txtBalloonSize
        '
        Me.txtBalloonSize.Location = New System.Drawing.Point(126, 25)
        Me.txtBalloonSize.Name = "txtBalloonSize"
        Me.txtBalloonSize.Size = New System.Drawing.Size(96, 22)
        Me.txtBalloonSize.TabIndex = 7
        Me.txtBalloonSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(48, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 14)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Size :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(42, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(309, 14)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "* Balloon Circle의 Color와 Width는 'Line' 옵션 값 적용"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(44, 134)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 14)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Type :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(42, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(300, 14)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "* Circle Diameter : Size Factor / DV Scale Value"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(44, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 14)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Size Fator :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 14)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Font Style"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 14)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Balloon Style"
        '
        'PictureBox14
        '
        Me.PictureBox14.BackColor = System.Drawing.Color.Silver
        Me.PictureBox14.Location = New System.Drawing.Point(105, 118)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(315, 1)
        Me.PictureBox14.TabIndex = 5
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Silver
        Me.PictureBox15.Location = New System.Drawing.Point(105, 15)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(315, 1)
        Me.PictureBox15.TabIndex = 5
        Me.PictureBox15.TabStop = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(518, 348)
        Me.Controls.Add(Me.pan_Option)
        Me.Controls.Add(Me.pan_Line)
        Me.Controls.Add(Me.pan_Balloon)
        Me.Controls.Add(Me.pan_Offset)
        Me.Controls.Add(Me.pan_Extend)
        Me.Controls.Add(Me.PB_Option)
        Me.Controls.Add(Me.PB_Balloon)
        Me.Controls.Add(Me.PB_Offset)
        Me.Controls.Add(Me.PB_Extend)
        Me.Controls.Add(Me.PB_Line)
        Me.Controls.Add(Me.llTopMost)
        Me.Controls.Add(Me._picTopMost)
        Me.Controls.Add(Me.lb_Notice)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PB_Information)
        Me.Controls.Add(Me.PB_Minimum)
        Me.Controls.Add(Me.PB_Close)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(518, 348)
        Me.MinimumSize = New System.Drawing.Size(518, 348)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Information, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Minimum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_LineLimit.ResumeLayout(False)
        Me.gb_LineLimit.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picTopMost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Balloon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Offset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Extend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Line, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Option, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_Line.ResumeLayout(False)
        Me.pan_Line.PerformLayout()
        Me.pan_Extend.ResumeLayout(False)
        Me.pan_Extend.PerformLayout()
        Me.pan_Offset.ResumeLayout(False)
        Me.pan_Offset.PerformLayout()
        Me.pan_Balloon.ResumeLayout(False)
        Me.pan_Balloon.PerformLayout()
        Me.gb_BalloonPrintType.ResumeLayout(False)
        Me.pan_Option.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
