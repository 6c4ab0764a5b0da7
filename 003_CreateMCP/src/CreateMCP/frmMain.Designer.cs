namespace CreateMCP
{
    partial class frmMain
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this._panFlex = new System.Windows.Forms.Panel();
            this._flexOffset = new C1.Win.C1FlexGrid.C1FlexGrid();
            this._flex = new C1.Win.C1FlexGrid.C1FlexGrid();
            this._barVisible = new System.Windows.Forms.TrackBar();
            this._lblOpacity = new System.Windows.Forms.Label();
            this._tip = new System.Windows.Forms.ToolTip(this.components);
            this._btnReload = new System.Windows.Forms.Button();
            this._btnAssy = new System.Windows.Forms.Button();
            this._llTopMost = new System.Windows.Forms.LinkLabel();
            this._btnAssyReload = new System.Windows.Forms.Button();
            this._btnFullReload = new System.Windows.Forms.Button();
            this._btnCreate = new System.Windows.Forms.Button();
            this._chkCreateRefPlane = new System.Windows.Forms.CheckBox();
            this._barWhite = new System.Windows.Forms.Panel();
            this._barGray = new System.Windows.Forms.Panel();
            this._panAssy = new System.Windows.Forms.Panel();
            this._pgBar = new System.Windows.Forms.ProgressBar();
            this._panGrid = new System.Windows.Forms.Panel();
            this._flexAssy = new C1.Win.C1FlexGrid.C1FlexGrid();
            this._barGrey2 = new System.Windows.Forms.Panel();
            this._barWhite2 = new System.Windows.Forms.Panel();
            this._panFooter = new System.Windows.Forms.Panel();
            this._lblBuild = new System.Windows.Forms.Label();
            this._picTopMost = new System.Windows.Forms.PictureBox();
            this._lblCopyright = new System.Windows.Forms.Label();
            this._lblWarning = new System.Windows.Forms.Label();
            this._tipWarning = new System.Windows.Forms.ToolTip(this.components);
            this.imgLst = new System.Windows.Forms.ImageList(this.components);
            this._panButtom = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this._lblMsgCaption = new System.Windows.Forms.Label();
            this._picWarning = new System.Windows.Forms.PictureBox();
            this._opt3 = new System.Windows.Forms.RadioButton();
            this._opt2 = new System.Windows.Forms.RadioButton();
            this._opt1 = new System.Windows.Forms.RadioButton();
            this._bgDimension = new System.Windows.Forms.PictureBox();
            this._panFlex.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this._flexOffset)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this._flex)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this._barVisible)).BeginInit();
            this._panAssy.SuspendLayout();
            this._panGrid.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this._flexAssy)).BeginInit();
            this._panFooter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this._picTopMost)).BeginInit();
            this._panButtom.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this._picWarning)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this._bgDimension)).BeginInit();
            this.SuspendLayout();
            // 
            // _panFlex
            // 
            this._panFlex.BackColor = System.Drawing.SystemColors.ControlDark;
            this._panFlex.Controls.Add(this._flexOffset);
            this._panFlex.Controls.Add(this._flex);
            this._panFlex.Location = new System.Drawing.Point(148, 37);
            this._panFlex.Name = "_panFlex";
            this._panFlex.Size = new System.Drawing.Size(282, 142);
            this._panFlex.TabIndex = 7;
            // 
            // _flexOffset
            // 
            this._flexOffset.BackColor = System.Drawing.Color.White;
            this._flexOffset.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;
            this._flexOffset.ColumnInfo = resources.GetString("_flexOffset.ColumnInfo");
            this._flexOffset.Font = new System.Drawing.Font("Verdana", 8.25F);
            this._flexOffset.Location = new System.Drawing.Point(1, 83);
            this._flexOffset.Name = "_flexOffset";
            this._flexOffset.Rows.DefaultSize = 20;
            this._flexOffset.Rows.MinSize = 15;
            this._flexOffset.Size = new System.Drawing.Size(280, 60);
            this._flexOffset.StyleInfo = resources.GetString("_flexOffset.StyleInfo");
            this._flexOffset.TabIndex = 9;
            this._flexOffset.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue;
            this._flexOffset.StartEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flexOffset_StartEdit);
            this._flexOffset.AfterEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flexOffset_AfterEdit);
            // 
            // _flex
            // 
            this._flex.BackColor = System.Drawing.Color.White;
            this._flex.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;
            this._flex.ColumnInfo = resources.GetString("_flex.ColumnInfo");
            this._flex.Font = new System.Drawing.Font("Verdana", 8.25F);
            this._flex.Location = new System.Drawing.Point(1, 1);
            this._flex.Name = "_flex";
            this._flex.Rows.DefaultSize = 20;
            this._flex.Rows.MinSize = 15;
            this._flex.Size = new System.Drawing.Size(280, 81);
            this._flex.StyleInfo = resources.GetString("_flex.StyleInfo");
            this._flex.TabIndex = 8;
            this._flex.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue;
            this._flex.BeforeRowColChange += new C1.Win.C1FlexGrid.RangeEventHandler(this._flex_BeforeRowColChange);
            this._flex.BeforeEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flex_BeforeEdit);
            this._flex.StartEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flex_StartEdit);
            this._flex.AfterEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flex_AfterEdit);
            // 
            // _barVisible
            // 
            this._barVisible.Location = new System.Drawing.Point(8, 26);
            this._barVisible.Minimum = 2;
            this._barVisible.Name = "_barVisible";
            this._barVisible.Size = new System.Drawing.Size(134, 45);
            this._barVisible.TabIndex = 1;
            this._tip.SetToolTip(this._barVisible, "현재 창의 투명도를 결정합니다.\r\n현재 창 아래에 위치하는 Solid Edge 화면을 확인 할 수 있습니다.");
            this._barVisible.Value = 10;
            this._barVisible.Scroll += new System.EventHandler(this._barVisible_Scroll);
            // 
            // _lblOpacity
            // 
            this._lblOpacity.AutoSize = true;
            this._lblOpacity.BackColor = System.Drawing.Color.Transparent;
            this._lblOpacity.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblOpacity.Location = new System.Drawing.Point(5, 9);
            this._lblOpacity.Name = "_lblOpacity";
            this._lblOpacity.Size = new System.Drawing.Size(40, 14);
            this._lblOpacity.TabIndex = 16;
            this._lblOpacity.Text = "투명도";
            // 
            // _tip
            // 
            this._tip.AutoPopDelay = 5000;
            this._tip.InitialDelay = 500;
            this._tip.ReshowDelay = 100;
            // 
            // _btnReload
            // 
            this._btnReload.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this._btnReload.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._btnReload.Location = new System.Drawing.Point(8, 98);
            this._btnReload.Name = "_btnReload";
            this._btnReload.Size = new System.Drawing.Size(134, 21);
            this._btnReload.TabIndex = 3;
            this._btnReload.Text = "MCP 다시 읽기";
            this._tip.SetToolTip(this._btnReload, "현재 활성 파일을 다시 로딩합니다.");
            this._btnReload.UseVisualStyleBackColor = true;
            this._btnReload.Click += new System.EventHandler(this._btnReload_Click);
            // 
            // _btnAssy
            // 
            this._btnAssy.FlatAppearance.BorderSize = 0;
            this._btnAssy.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this._btnAssy.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._btnAssy.Location = new System.Drawing.Point(7, 184);
            this._btnAssy.Name = "_btnAssy";
            this._btnAssy.Size = new System.Drawing.Size(134, 21);
            this._btnAssy.TabIndex = 12;
            this._btnAssy.Text = "▼ Assembly";
            this._tip.SetToolTip(this._btnAssy, "Assembly 기능 패널 보기");
            this._btnAssy.UseVisualStyleBackColor = true;
            this._btnAssy.Click += new System.EventHandler(this._btnAssy_Click);
            // 
            // _llTopMost
            // 
            this._llTopMost.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this._llTopMost.AutoSize = true;
            this._llTopMost.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._llTopMost.ForeColor = System.Drawing.Color.Black;
            this._llTopMost.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline;
            this._llTopMost.LinkColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this._llTopMost.Location = new System.Drawing.Point(348, 3);
            this._llTopMost.Name = "_llTopMost";
            this._llTopMost.Size = new System.Drawing.Size(76, 14);
            this._llTopMost.TabIndex = 13;
            this._llTopMost.TabStop = true;
            this._llTopMost.Text = "&Top Most - Off";
            this._tip.SetToolTip(this._llTopMost, "현재 창을 항상 다른 창 위에 두기\r\n단축키 : [Ctrl] + T");
            this._llTopMost.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this._llTopMost_LinkClicked);
            // 
            // _btnAssyReload
            // 
            this._btnAssyReload.FlatAppearance.BorderSize = 0;
            this._btnAssyReload.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this._btnAssyReload.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._btnAssyReload.Location = new System.Drawing.Point(0, 0);
            this._btnAssyReload.Name = "_btnAssyReload";
            this._btnAssyReload.Size = new System.Drawing.Size(134, 21);
            this._btnAssyReload.TabIndex = 13;
            this._btnAssyReload.Text = "Assembly 1레벨 읽기";
            this._tip.SetToolTip(this._btnAssyReload, "Assembly 내의 1레벨 MCP 데이터 로딩");
            this._btnAssyReload.UseVisualStyleBackColor = true;
            this._btnAssyReload.Click += new System.EventHandler(this._btnAssyReload_Click);
            // 
            // _btnFullReload
            // 
            this._btnFullReload.FlatAppearance.BorderSize = 0;
            this._btnFullReload.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this._btnFullReload.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._btnFullReload.Location = new System.Drawing.Point(0, 27);
            this._btnFullReload.Name = "_btnFullReload";
            this._btnFullReload.Size = new System.Drawing.Size(134, 21);
            this._btnFullReload.TabIndex = 14;
            this._btnFullReload.Text = "Assembly 전체 읽기";
            this._tip.SetToolTip(this._btnFullReload, "Assembly 내의 전체 MCP 데이터 로딩");
            this._btnFullReload.UseVisualStyleBackColor = true;
            this._btnFullReload.Click += new System.EventHandler(this._btnFullReload_Click);
            // 
            // _btnCreate
            // 
            this._btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this._btnCreate.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._btnCreate.Location = new System.Drawing.Point(212, 6);
            this._btnCreate.Name = "_btnCreate";
            this._btnCreate.Size = new System.Drawing.Size(64, 21);
            this._btnCreate.TabIndex = 11;
            this._btnCreate.Text = "실행";
            this._tip.SetToolTip(this._btnCreate, "MCP를 생성을 시작합니다.\r\n단축키 : [Ctrl] + R");
            this._btnCreate.UseVisualStyleBackColor = true;
            this._btnCreate.Click += new System.EventHandler(this._btnCreate_Click);
            // 
            // _chkCreateRefPlane
            // 
            this._chkCreateRefPlane.AutoSize = true;
            this._chkCreateRefPlane.BackColor = System.Drawing.Color.Transparent;
            this._chkCreateRefPlane.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._chkCreateRefPlane.Location = new System.Drawing.Point(10, 74);
            this._chkCreateRefPlane.Name = "_chkCreateRefPlane";
            this._chkCreateRefPlane.Size = new System.Drawing.Size(131, 18);
            this._chkCreateRefPlane.TabIndex = 2;
            this._chkCreateRefPlane.Text = "Reference Plane 생성";
            this._chkCreateRefPlane.UseVisualStyleBackColor = false;
            // 
            // _barWhite
            // 
            this._barWhite.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._barWhite.BackColor = System.Drawing.Color.White;
            this._barWhite.Location = new System.Drawing.Point(8, 221);
            this._barWhite.Name = "_barWhite";
            this._barWhite.Size = new System.Drawing.Size(420, 1);
            this._barWhite.TabIndex = 26;
            // 
            // _barGray
            // 
            this._barGray.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._barGray.BackColor = System.Drawing.Color.Gray;
            this._barGray.Location = new System.Drawing.Point(8, 218);
            this._barGray.Name = "_barGray";
            this._barGray.Size = new System.Drawing.Size(420, 1);
            this._barGray.TabIndex = 27;
            // 
            // _panAssy
            // 
            this._panAssy.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._panAssy.BackColor = System.Drawing.Color.Transparent;
            this._panAssy.Controls.Add(this._btnFullReload);
            this._panAssy.Controls.Add(this._btnAssyReload);
            this._panAssy.Controls.Add(this._pgBar);
            this._panAssy.Controls.Add(this._panGrid);
            this._panAssy.Location = new System.Drawing.Point(8, 227);
            this._panAssy.Name = "_panAssy";
            this._panAssy.Size = new System.Drawing.Size(422, 268);
            this._panAssy.TabIndex = 33;
            this._panAssy.Visible = false;
            // 
            // _pgBar
            // 
            this._pgBar.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this._pgBar.Location = new System.Drawing.Point(0, 247);
            this._pgBar.Name = "_pgBar";
            this._pgBar.Size = new System.Drawing.Size(134, 21);
            this._pgBar.TabIndex = 34;
            this._pgBar.Visible = false;
            // 
            // _panGrid
            // 
            this._panGrid.BackColor = System.Drawing.SystemColors.ControlDark;
            this._panGrid.Controls.Add(this._flexAssy);
            this._panGrid.Dock = System.Windows.Forms.DockStyle.Right;
            this._panGrid.Location = new System.Drawing.Point(140, 0);
            this._panGrid.Name = "_panGrid";
            this._panGrid.Size = new System.Drawing.Size(282, 268);
            this._panGrid.TabIndex = 26;
            // 
            // _flexAssy
            // 
            this._flexAssy.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._flexAssy.BackColor = System.Drawing.Color.White;
            this._flexAssy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;
            this._flexAssy.ColumnInfo = resources.GetString("_flexAssy.ColumnInfo");
            this._flexAssy.Font = new System.Drawing.Font("Verdana", 8.25F);
            this._flexAssy.Location = new System.Drawing.Point(1, 1);
            this._flexAssy.Margin = new System.Windows.Forms.Padding(1);
            this._flexAssy.Name = "_flexAssy";
            this._flexAssy.Rows.DefaultSize = 20;
            this._flexAssy.Rows.MinSize = 15;
            this._flexAssy.Size = new System.Drawing.Size(280, 266);
            this._flexAssy.StyleInfo = resources.GetString("_flexAssy.StyleInfo");
            this._flexAssy.TabIndex = 15;
            this._flexAssy.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue;
            this._flexAssy.StartEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this._flexAssy_StartEdit);
            // 
            // _barGrey2
            // 
            this._barGrey2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._barGrey2.BackColor = System.Drawing.Color.Gray;
            this._barGrey2.Location = new System.Drawing.Point(8, 502);
            this._barGrey2.Name = "_barGrey2";
            this._barGrey2.Size = new System.Drawing.Size(420, 1);
            this._barGrey2.TabIndex = 35;
            // 
            // _barWhite2
            // 
            this._barWhite2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._barWhite2.BackColor = System.Drawing.Color.White;
            this._barWhite2.Location = new System.Drawing.Point(8, 499);
            this._barWhite2.Name = "_barWhite2";
            this._barWhite2.Size = new System.Drawing.Size(420, 1);
            this._barWhite2.TabIndex = 34;
            // 
            // _panFooter
            // 
            this._panFooter.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._panFooter.BackColor = System.Drawing.Color.Transparent;
            this._panFooter.Controls.Add(this._lblBuild);
            this._panFooter.Controls.Add(this._llTopMost);
            this._panFooter.Controls.Add(this._picTopMost);
            this._panFooter.Controls.Add(this._lblCopyright);
            this._panFooter.Location = new System.Drawing.Point(3, 507);
            this._panFooter.Name = "_panFooter";
            this._panFooter.Size = new System.Drawing.Size(433, 20);
            this._panFooter.TabIndex = 36;
            // 
            // _lblBuild
            // 
            this._lblBuild.AutoSize = true;
            this._lblBuild.Font = new System.Drawing.Font("Arial", 8F);
            this._lblBuild.Location = new System.Drawing.Point(175, 3);
            this._lblBuild.Name = "_lblBuild";
            this._lblBuild.Size = new System.Drawing.Size(30, 14);
            this._lblBuild.TabIndex = 39;
            this._lblBuild.Text = "Build";
            // 
            // _picTopMost
            // 
            this._picTopMost.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this._picTopMost.Image = global::CreateMCP.Properties.Resources.topmost;
            this._picTopMost.Location = new System.Drawing.Point(332, 3);
            this._picTopMost.Name = "_picTopMost";
            this._picTopMost.Size = new System.Drawing.Size(14, 14);
            this._picTopMost.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this._picTopMost.TabIndex = 38;
            this._picTopMost.TabStop = false;
            // 
            // _lblCopyright
            // 
            this._lblCopyright.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this._lblCopyright.AutoSize = true;
            this._lblCopyright.Font = new System.Drawing.Font("Arial", 8F);
            this._lblCopyright.ForeColor = System.Drawing.Color.Black;
            this._lblCopyright.Location = new System.Drawing.Point(0, 3);
            this._lblCopyright.Name = "_lblCopyright";
            this._lblCopyright.Size = new System.Drawing.Size(162, 14);
            this._lblCopyright.TabIndex = 34;
            this._lblCopyright.Text = "Copyright© 2009 SYVODEX Co.,LTD";
            // 
            // _lblWarning
            // 
            this._lblWarning.AutoSize = true;
            this._lblWarning.BackColor = System.Drawing.Color.Transparent;
            this._lblWarning.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblWarning.ForeColor = System.Drawing.Color.Black;
            this._lblWarning.Location = new System.Drawing.Point(43, 135);
            this._lblWarning.Name = "_lblWarning";
            this._lblWarning.Size = new System.Drawing.Size(76, 14);
            this._lblWarning.TabIndex = 24;
            this._lblWarning.Text = "주의하십시오.";
            // 
            // _tipWarning
            // 
            this._tipWarning.IsBalloon = true;
            this._tipWarning.ShowAlways = true;
            // 
            // imgLst
            // 
            this.imgLst.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imgLst.ImageStream")));
            this.imgLst.TransparentColor = System.Drawing.Color.Transparent;
            this.imgLst.Images.SetKeyName(0, "assy.gif");
            this.imgLst.Images.SetKeyName(1, "part.gif");
            this.imgLst.Images.SetKeyName(2, "valid.ico");
            this.imgLst.Images.SetKeyName(3, "check.gif");
            // 
            // _panButtom
            // 
            this._panButtom.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("_panButtom.BackgroundImage")));
            this._panButtom.Controls.Add(this._btnCreate);
            this._panButtom.Controls.Add(this.label2);
            this._panButtom.Controls.Add(this._lblMsgCaption);
            this._panButtom.Location = new System.Drawing.Point(148, 179);
            this._panButtom.Name = "_panButtom";
            this._panButtom.Size = new System.Drawing.Size(282, 33);
            this._panButtom.TabIndex = 10;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = System.Drawing.Color.Transparent;
            this.label2.Font = new System.Drawing.Font("Arial", 7.5F);
            this.label2.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.label2.Location = new System.Drawing.Point(3, 10);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(17, 13);
            this.label2.TabIndex = 23;
            this.label2.Text = "►";
            // 
            // _lblMsgCaption
            // 
            this._lblMsgCaption.AutoSize = true;
            this._lblMsgCaption.BackColor = System.Drawing.Color.Transparent;
            this._lblMsgCaption.Font = new System.Drawing.Font("Arial", 7.5F);
            this._lblMsgCaption.Location = new System.Drawing.Point(15, 10);
            this._lblMsgCaption.Name = "_lblMsgCaption";
            this._lblMsgCaption.Size = new System.Drawing.Size(191, 13);
            this._lblMsgCaption.TabIndex = 17;
            this._lblMsgCaption.Text = "1개의 Coordinate System이 생성됩니다.";
            // 
            // _picWarning
            // 
            this._picWarning.Enabled = false;
            this._picWarning.Image = global::CreateMCP.Properties.Resources.notice;
            this._picWarning.Location = new System.Drawing.Point(21, 133);
            this._picWarning.Name = "_picWarning";
            this._picWarning.Size = new System.Drawing.Size(16, 16);
            this._picWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this._picWarning.TabIndex = 23;
            this._picWarning.TabStop = false;
            // 
            // _opt3
            // 
            this._opt3.AutoSize = true;
            this._opt3.BackgroundImage = global::CreateMCP.Properties.Resources.bg_opt;
            this._opt3.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._opt3.Location = new System.Drawing.Point(383, 14);
            this._opt3.Name = "_opt3";
            this._opt3.Size = new System.Drawing.Size(41, 19);
            this._opt3.TabIndex = 6;
            this._opt3.Text = "3D";
            this._opt3.UseVisualStyleBackColor = false;
            this._opt3.CheckedChanged += new System.EventHandler(this._opt3_CheckedChanged);
            // 
            // _opt2
            // 
            this._opt2.AutoSize = true;
            this._opt2.BackColor = System.Drawing.Color.Transparent;
            this._opt2.BackgroundImage = global::CreateMCP.Properties.Resources.bg_opt;
            this._opt2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._opt2.Location = new System.Drawing.Point(340, 14);
            this._opt2.Name = "_opt2";
            this._opt2.Size = new System.Drawing.Size(41, 19);
            this._opt2.TabIndex = 5;
            this._opt2.Text = "2D";
            this._opt2.UseVisualStyleBackColor = false;
            this._opt2.CheckedChanged += new System.EventHandler(this._opt2_CheckedChanged);
            // 
            // _opt1
            // 
            this._opt1.AutoSize = true;
            this._opt1.BackgroundImage = global::CreateMCP.Properties.Resources.bg_opt;
            this._opt1.Enabled = false;
            this._opt1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._opt1.Location = new System.Drawing.Point(297, 14);
            this._opt1.Name = "_opt1";
            this._opt1.Size = new System.Drawing.Size(41, 19);
            this._opt1.TabIndex = 4;
            this._opt1.Text = "1D";
            this._opt1.UseVisualStyleBackColor = false;
            this._opt1.CheckedChanged += new System.EventHandler(this._opt1_CheckedChanged);
            // 
            // _bgDimension
            // 
            this._bgDimension.Image = ((System.Drawing.Image)(resources.GetObject("_bgDimension.Image")));
            this._bgDimension.Location = new System.Drawing.Point(148, 9);
            this._bgDimension.Name = "_bgDimension";
            this._bgDimension.Size = new System.Drawing.Size(282, 28);
            this._bgDimension.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this._bgDimension.TabIndex = 2;
            this._bgDimension.TabStop = false;
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundColor = System.Drawing.Color.FromArgb(((int)(((byte)(234)))), ((int)(((byte)(241)))), ((int)(((byte)(250)))));
            this.ClientSize = new System.Drawing.Size(437, 529);
            this.Controls.Add(this._panButtom);
            this.Controls.Add(this._panFooter);
            this.Controls.Add(this._barGrey2);
            this.Controls.Add(this._barWhite2);
            this.Controls.Add(this._btnAssy);
            this.Controls.Add(this._btnReload);
            this.Controls.Add(this._barGray);
            this.Controls.Add(this._barWhite);
            this.Controls.Add(this._lblWarning);
            this.Controls.Add(this._picWarning);
            this.Controls.Add(this._chkCreateRefPlane);
            this.Controls.Add(this._lblOpacity);
            this.Controls.Add(this._barVisible);
            this.Controls.Add(this._opt3);
            this.Controls.Add(this._opt2);
            this.Controls.Add(this._opt1);
            this.Controls.Add(this._bgDimension);
            this.Controls.Add(this._panFlex);
            this.Controls.Add(this._panAssy);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(445, 560);
            this.MinimumSize = new System.Drawing.Size(445, 241);
            this.Name = "frmMain";
            this.Text = "Create MCP";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmMain_FormClosed);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmMain_KeyDown);
            this.Resize += new System.EventHandler(this.frmMain_Resize);
            this._panFlex.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this._flexOffset)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this._flex)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this._barVisible)).EndInit();
            this._panAssy.ResumeLayout(false);
            this._panGrid.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this._flexAssy)).EndInit();
            this._panFooter.ResumeLayout(false);
            this._panFooter.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this._picTopMost)).EndInit();
            this._panButtom.ResumeLayout(false);
            this._panButtom.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this._picWarning)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this._bgDimension)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel _panFlex;
        private C1.Win.C1FlexGrid.C1FlexGrid _flex;
        private System.Windows.Forms.Button _btnCreate;
        private System.Windows.Forms.PictureBox _bgDimension;
        private System.Windows.Forms.RadioButton _opt1;
        private System.Windows.Forms.RadioButton _opt2;
        private System.Windows.Forms.RadioButton _opt3;
        private System.Windows.Forms.Panel _panButtom;
        private System.Windows.Forms.TrackBar _barVisible;
        private System.Windows.Forms.Label _lblOpacity;
        private System.Windows.Forms.Label _lblMsgCaption;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ToolTip _tip;
        private System.Windows.Forms.Button _btnReload;
        private System.Windows.Forms.CheckBox _chkCreateRefPlane;
        private System.Windows.Forms.PictureBox _picWarning;
        private System.Windows.Forms.Panel _barWhite;
        private System.Windows.Forms.Panel _barGray;
        private System.Windows.Forms.Button _btnAssy;
        private System.Windows.Forms.Panel _panAssy;
        private System.Windows.Forms.Panel _panGrid;
        private C1.Win.C1FlexGrid.C1FlexGrid _flexAssy;
        private System.Windows.Forms.ProgressBar _pgBar;
        private System.Windows.Forms.Panel _barGrey2;
        private System.Windows.Forms.Panel _barWhite2;
        private System.Windows.Forms.Panel _panFooter;
        private System.Windows.Forms.LinkLabel _llTopMost;
        private System.Windows.Forms.PictureBox _picTopMost;
        private System.Windows.Forms.Label _lblCopyright;
        private System.Windows.Forms.Label _lblWarning;
        private System.Windows.Forms.ToolTip _tipWarning;
        private C1.Win.C1FlexGrid.C1FlexGrid _flexOffset;
        private System.Windows.Forms.ImageList imgLst;
        private System.Windows.Forms.Button _btnAssyReload;
        private System.Windows.Forms.Button _btnFullReload;
        private System.Windows.Forms.Label _lblBuild;
    }
}
