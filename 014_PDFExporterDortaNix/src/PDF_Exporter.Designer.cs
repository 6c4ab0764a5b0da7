namespace PDF_Exporter_DortaNix
{
    partial class PDF_Exporter
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PDF_Exporter));
            this.GetFilesBtn = new C1.Win.C1Input.C1Button();
            this.FolderPath = new C1.Win.C1Input.C1TextBox();
            this.FileGrid = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.Dft_File_Label = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.RemoveBtn = new C1.Win.C1Input.C1Button();
            this.Save_Pdf_Path = new C1.Win.C1Input.C1TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.Set_Save_Path_Btn = new C1.Win.C1Input.C1Button();
            this.label2 = new System.Windows.Forms.Label();
            this.Working_check = new System.Windows.Forms.CheckBox();
            this.black_check = new System.Windows.Forms.CheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.Individual_Check = new System.Windows.Forms.CheckBox();
            this.ProgressBar = new System.Windows.Forms.ProgressBar();
            this.label3 = new System.Windows.Forms.Label();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.ExportBtn = new C1.Win.C1Input.C1Button();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.label4 = new System.Windows.Forms.Label();
            this.c1PictureBox1 = new C1.Win.C1Input.C1PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.FolderPath)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.FileGrid)).BeginInit();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Save_Pdf_Path)).BeginInit();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // GetFilesBtn
            // 
            this.GetFilesBtn.Location = new System.Drawing.Point(505, 9);
            this.GetFilesBtn.Name = "GetFilesBtn";
            this.GetFilesBtn.Size = new System.Drawing.Size(75, 23);
            this.GetFilesBtn.TabIndex = 0;
            this.GetFilesBtn.Text = "폴더 선택";
            this.GetFilesBtn.UseVisualStyleBackColor = true;
            this.GetFilesBtn.Click += new System.EventHandler(this.GetFilesBtn_Click);
            // 
            // FolderPath
            // 
            this.FolderPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.FolderPath.Location = new System.Drawing.Point(75, 12);
            this.FolderPath.Name = "FolderPath";
            this.FolderPath.ReadOnly = true;
            this.FolderPath.Size = new System.Drawing.Size(424, 19);
            this.FolderPath.TabIndex = 1;
            this.FolderPath.Tag = null;
            // 
            // FileGrid
            // 
            this.FileGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None;
            this.FileGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None;
            this.FileGrid.ColumnInfo = "3,1,0,0,0,100,Columns:0{Style:\"TextAlign:GeneralCenter;ImageAlign:CenterCenter;\"" +
    ";}\t1{Width:421;Caption:\"Name\";}\t2{Width:104;Caption:\"Result\";}\t";
            this.FileGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FileGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual;
            this.FileGrid.ExtendLastCol = true;
            this.FileGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never;
            this.FileGrid.Location = new System.Drawing.Point(0, 0);
            this.FileGrid.Name = "FileGrid";
            this.FileGrid.Rows.Count = 1;
            this.FileGrid.Rows.DefaultSize = 20;
            this.FileGrid.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always;
            this.FileGrid.Size = new System.Drawing.Size(568, 231);
            this.FileGrid.TabIndex = 2;
            this.FileGrid.CellChecked += new C1.Win.C1FlexGrid.RowColEventHandler(this.FileGrid_CellChecked);
            this.FileGrid.DragDrop += new System.Windows.Forms.DragEventHandler(this.FileGrid_DragDrop);
            // 
            // Dft_File_Label
            // 
            this.Dft_File_Label.AutoSize = true;
            this.Dft_File_Label.Location = new System.Drawing.Point(12, 0);
            this.Dft_File_Label.Name = "Dft_File_Label";
            this.Dft_File_Label.Size = new System.Drawing.Size(57, 12);
            this.Dft_File_Label.TabIndex = 3;
            this.Dft_File_Label.Text = "파일 목록";
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel1.Controls.Add(this.FileGrid);
            this.panel1.Location = new System.Drawing.Point(12, 15);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(568, 231);
            this.panel1.TabIndex = 4;
            // 
            // RemoveBtn
            // 
            this.RemoveBtn.Location = new System.Drawing.Point(505, 68);
            this.RemoveBtn.Name = "RemoveBtn";
            this.RemoveBtn.Size = new System.Drawing.Size(75, 23);
            this.RemoveBtn.TabIndex = 0;
            this.RemoveBtn.Text = "모두 제거";
            this.RemoveBtn.UseVisualStyleBackColor = true;
            this.RemoveBtn.Click += new System.EventHandler(this.RemoveBtn_Click);
            // 
            // Save_Pdf_Path
            // 
            this.Save_Pdf_Path.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Save_Pdf_Path.Location = new System.Drawing.Point(75, 42);
            this.Save_Pdf_Path.Name = "Save_Pdf_Path";
            this.Save_Pdf_Path.ReadOnly = true;
            this.Save_Pdf_Path.Size = new System.Drawing.Size(424, 19);
            this.Save_Pdf_Path.TabIndex = 1;
            this.Save_Pdf_Path.Tag = null;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 44);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(57, 12);
            this.label1.TabIndex = 3;
            this.label1.Text = "저장 경로";
            // 
            // Set_Save_Path_Btn
            // 
            this.Set_Save_Path_Btn.Location = new System.Drawing.Point(505, 39);
            this.Set_Save_Path_Btn.Name = "Set_Save_Path_Btn";
            this.Set_Save_Path_Btn.Size = new System.Drawing.Size(75, 23);
            this.Set_Save_Path_Btn.TabIndex = 0;
            this.Set_Save_Path_Btn.Text = "폴더 선택";
            this.Set_Save_Path_Btn.UseVisualStyleBackColor = true;
            this.Set_Save_Path_Btn.Click += new System.EventHandler(this.Set_Save_Path_Btn_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(12, 14);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(57, 12);
            this.label2.TabIndex = 3;
            this.label2.Text = "대상 경로";
            // 
            // Working_check
            // 
            this.Working_check.AutoSize = true;
            this.Working_check.Location = new System.Drawing.Point(14, 20);
            this.Working_check.Name = "Working_check";
            this.Working_check.Size = new System.Drawing.Size(132, 16);
            this.Working_check.TabIndex = 8;
            this.Working_check.Text = "모든 워킹 시트 저장";
            this.Working_check.UseVisualStyleBackColor = true;
            this.Working_check.CheckedChanged += new System.EventHandler(this.Working_check_CheckedChanged);
            // 
            // black_check
            // 
            this.black_check.AutoSize = true;
            this.black_check.Location = new System.Drawing.Point(205, 20);
            this.black_check.Name = "black_check";
            this.black_check.Size = new System.Drawing.Size(100, 16);
            this.black_check.TabIndex = 9;
            this.black_check.Text = "흑백으로 저장";
            this.black_check.UseVisualStyleBackColor = true;
            this.black_check.CheckedChanged += new System.EventHandler(this.black_check_CheckedChanged);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.Individual_Check);
            this.groupBox1.Controls.Add(this.black_check);
            this.groupBox1.Controls.Add(this.Working_check);
            this.groupBox1.Location = new System.Drawing.Point(14, 71);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(485, 48);
            this.groupBox1.TabIndex = 13;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "변환 옵션";
            // 
            // Individual_Check
            // 
            this.Individual_Check.AutoSize = true;
            this.Individual_Check.Location = new System.Drawing.Point(375, 20);
            this.Individual_Check.Name = "Individual_Check";
            this.Individual_Check.Size = new System.Drawing.Size(104, 16);
            this.Individual_Check.TabIndex = 10;
            this.Individual_Check.Text = "시트 개별 저장";
            this.Individual_Check.UseVisualStyleBackColor = true;
            this.Individual_Check.CheckedChanged += new System.EventHandler(this.Individual_Check_CheckedChanged);
            // 
            // ProgressBar
            // 
            this.ProgressBar.Location = new System.Drawing.Point(12, 15);
            this.ProgressBar.Name = "ProgressBar";
            this.ProgressBar.Size = new System.Drawing.Size(568, 20);
            this.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.ProgressBar.TabIndex = 14;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(12, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(57, 12);
            this.label3.TabIndex = 15;
            this.label3.Text = "진행 상황";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.label2);
            this.splitContainer1.Panel1.Controls.Add(this.label1);
            this.splitContainer1.Panel1.Controls.Add(this.groupBox1);
            this.splitContainer1.Panel1.Controls.Add(this.Save_Pdf_Path);
            this.splitContainer1.Panel1.Controls.Add(this.FolderPath);
            this.splitContainer1.Panel1.Controls.Add(this.Set_Save_Path_Btn);
            this.splitContainer1.Panel1.Controls.Add(this.ExportBtn);
            this.splitContainer1.Panel1.Controls.Add(this.RemoveBtn);
            this.splitContainer1.Panel1.Controls.Add(this.GetFilesBtn);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer2);
            this.splitContainer1.Size = new System.Drawing.Size(592, 477);
            this.splitContainer1.SplitterDistance = 137;
            this.splitContainer1.TabIndex = 16;
            // 
            // ExportBtn
            // 
            this.ExportBtn.Location = new System.Drawing.Point(505, 97);
            this.ExportBtn.Name = "ExportBtn";
            this.ExportBtn.Size = new System.Drawing.Size(75, 23);
            this.ExportBtn.TabIndex = 0;
            this.ExportBtn.Text = "변환";
            this.ExportBtn.UseVisualStyleBackColor = true;
            this.ExportBtn.Click += new System.EventHandler(this.ExportBtn_Click);
            // 
            // splitContainer2
            // 
            this.splitContainer2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.panel1);
            this.splitContainer2.Panel1.Controls.Add(this.Dft_File_Label);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.label4);
            this.splitContainer2.Panel2.Controls.Add(this.c1PictureBox1);
            this.splitContainer2.Panel2.Controls.Add(this.label3);
            this.splitContainer2.Panel2.Controls.Add(this.ProgressBar);
            this.splitContainer2.Size = new System.Drawing.Size(592, 336);
            this.splitContainer2.SplitterDistance = 262;
            this.splitContainer2.TabIndex = 0;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(242, 49);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(207, 12);
            this.label4.TabIndex = 17;
            this.label4.Text = "ⓒ 2020. SYVODEX All Rights Reserved.";
            // 
            // c1PictureBox1
            // 
            this.c1PictureBox1.Image = global::VelleRa.Properties.Resources.SYVODEX_logo;
            this.c1PictureBox1.Location = new System.Drawing.Point(455, 41);
            this.c1PictureBox1.Name = "c1PictureBox1";
            this.c1PictureBox1.Size = new System.Drawing.Size(125, 25);
            this.c1PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.c1PictureBox1.TabIndex = 16;
            this.c1PictureBox1.TabStop = false;
            // 
            // PDF_Exporter
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(592, 479);
            this.Controls.Add(this.splitContainer1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PDF_Exporter";
            this.Text = "PDF Exporter";
            this.TopMost = true;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.ExportManager_FormClosed);
            ((System.ComponentModel.ISupportInitialize)(this.FolderPath)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.FileGrid)).EndInit();
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.Save_Pdf_Path)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel1.PerformLayout();
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
        private C1.Win.C1Input.C1Button GetFilesBtn;
        private C1.Win.C1Input.C1TextBox FolderPath;
        private C1.Win.C1FlexGrid.C1FlexGrid FileGrid;
        private System.Windows.Forms.Label Dft_File_Label;
        private System.Windows.Forms.Panel panel1;
        private C1.Win.C1Input.C1Button RemoveBtn;
        private C1.Win.C1Input.C1TextBox Save_Pdf_Path;
        private System.Windows.Forms.Label label1;
        private C1.Win.C1Input.C1Button Set_Save_Path_Btn;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.CheckBox Working_check;
        private System.Windows.Forms.CheckBox black_check;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.ProgressBar ProgressBar;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private System.Windows.Forms.CheckBox Individual_Check;
        private C1.Win.C1Input.C1PictureBox c1PictureBox1;
        private System.Windows.Forms.Label label4;
        private C1.Win.C1Input.C1Button ExportBtn;
    }
}
