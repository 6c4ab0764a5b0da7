namespace Tolerance_DortaNix
{
	partial class Form1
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
			this.Preview_Panel = new System.Windows.Forms.Panel();
			this.M_Sign_Btn = new C1.Win.C1Input.C1Button();
			this.P_Sign_Btn = new C1.Win.C1Input.C1Button();
			this.Lately_Btn = new C1.Win.C1Input.C1Button();
			this.Lately_ComboBox = new System.Windows.Forms.ComboBox();
			this.Lately_Lable = new System.Windows.Forms.Label();
			this.Add_Btn = new C1.Win.C1Input.C1Button();
			this.Clear_Btn = new C1.Win.C1Input.C1Button();
			this.Plus_TextBox = new System.Windows.Forms.TextBox();
			this.Minus_TextBox = new System.Windows.Forms.TextBox();
			this.Preview_Item_TablePanel = new System.Windows.Forms.TableLayoutPanel();
			this.PM01_Btn = new C1.Win.C1Input.C1Button();
			this.M01_Btn = new C1.Win.C1Input.C1Button();
			this.P01_Btn = new C1.Win.C1Input.C1Button();
			this.P02M01_Btn = new C1.Win.C1Input.C1Button();
			this.P02P01_Btn = new C1.Win.C1Input.C1Button();
			this.PM002_Btn = new C1.Win.C1Input.C1Button();
			this.PM005_Btn = new C1.Win.C1Input.C1Button();
			this.PM02_Btn = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_1 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_2 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_3 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_4 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_5 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_6 = new C1.Win.C1Input.C1Button();
			this.Xtr_Btn_7 = new C1.Win.C1Input.C1Button();
			this.label1 = new System.Windows.Forms.Label();
			this.c1PictureBox1 = new C1.Win.C1Input.C1PictureBox();
			this.Preview_Panel.SuspendLayout();
			this.Preview_Item_TablePanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).BeginInit();
			this.SuspendLayout();
			// 
			// Preview_Panel
			// 
			this.Preview_Panel.BackColor = System.Drawing.SystemColors.Window;
			this.Preview_Panel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Preview_Panel.Controls.Add(this.M_Sign_Btn);
			this.Preview_Panel.Controls.Add(this.P_Sign_Btn);
			this.Preview_Panel.Controls.Add(this.Lately_Btn);
			this.Preview_Panel.Controls.Add(this.Lately_ComboBox);
			this.Preview_Panel.Controls.Add(this.Lately_Lable);
			this.Preview_Panel.Controls.Add(this.Add_Btn);
			this.Preview_Panel.Controls.Add(this.Clear_Btn);
			this.Preview_Panel.Controls.Add(this.Plus_TextBox);
			this.Preview_Panel.Controls.Add(this.Minus_TextBox);
			this.Preview_Panel.Controls.Add(this.Preview_Item_TablePanel);
			this.Preview_Panel.Location = new System.Drawing.Point(12, 12);
			this.Preview_Panel.Name = "Preview_Panel";
			this.Preview_Panel.Size = new System.Drawing.Size(335, 437);
			this.Preview_Panel.TabIndex = 3;
			// 
			// M_Sign_Btn
			// 
			this.M_Sign_Btn.Location = new System.Drawing.Point(62, 276);
			this.M_Sign_Btn.Name = "M_Sign_Btn";
			this.M_Sign_Btn.Size = new System.Drawing.Size(20, 20);
			this.M_Sign_Btn.TabIndex = 6;
			this.M_Sign_Btn.Text = "-";
			this.M_Sign_Btn.UseVisualStyleBackColor = true;
			this.M_Sign_Btn.Click += new System.EventHandler(this.M_Sign_Btn_Click);
			// 
			// P_Sign_Btn
			// 
			this.P_Sign_Btn.Location = new System.Drawing.Point(62, 245);
			this.P_Sign_Btn.Name = "P_Sign_Btn";
			this.P_Sign_Btn.Size = new System.Drawing.Size(20, 20);
			this.P_Sign_Btn.TabIndex = 6;
			this.P_Sign_Btn.Text = "+";
			this.P_Sign_Btn.UseVisualStyleBackColor = true;
			this.P_Sign_Btn.Click += new System.EventHandler(this.P_Sign_Btn_Click);
			// 
			// Lately_Btn
			// 
			this.Lately_Btn.Location = new System.Drawing.Point(120, 386);
			this.Lately_Btn.Name = "Lately_Btn";
			this.Lately_Btn.Size = new System.Drawing.Size(75, 23);
			this.Lately_Btn.TabIndex = 5;
			this.Lately_Btn.Text = "적용";
			this.Lately_Btn.UseVisualStyleBackColor = true;
			this.Lately_Btn.Click += new System.EventHandler(this.Lately_Btn_Click);
			// 
			// Lately_ComboBox
			// 
			this.Lately_ComboBox.FormattingEnabled = true;
			this.Lately_ComboBox.Location = new System.Drawing.Point(17, 335);
			this.Lately_ComboBox.Name = "Lately_ComboBox";
			this.Lately_ComboBox.Size = new System.Drawing.Size(284, 20);
			this.Lately_ComboBox.TabIndex = 4;
			this.Lately_ComboBox.SelectedIndexChanged += new System.EventHandler(this.Lately_ComboBox_SelectedIndexChanged);
			// 
			// Lately_Lable
			// 
			this.Lately_Lable.AutoSize = true;
			this.Lately_Lable.Location = new System.Drawing.Point(15, 320);
			this.Lately_Lable.Name = "Lately_Lable";
			this.Lately_Lable.Size = new System.Drawing.Size(163, 12);
			this.Lately_Lable.TabIndex = 3;
			this.Lately_Lable.Text = "* 최근 등록한 공차(최대 7개)";
			// 
			// Add_Btn
			// 
			this.Add_Btn.Location = new System.Drawing.Point(226, 275);
			this.Add_Btn.Name = "Add_Btn";
			this.Add_Btn.Size = new System.Drawing.Size(75, 23);
			this.Add_Btn.TabIndex = 2;
			this.Add_Btn.Text = "추가";
			this.Add_Btn.UseVisualStyleBackColor = true;
			this.Add_Btn.Click += new System.EventHandler(this.Add_Btn_Click);
			// 
			// Clear_Btn
			// 
			this.Clear_Btn.Location = new System.Drawing.Point(226, 245);
			this.Clear_Btn.Name = "Clear_Btn";
			this.Clear_Btn.Size = new System.Drawing.Size(75, 23);
			this.Clear_Btn.TabIndex = 2;
			this.Clear_Btn.Text = "비우기";
			this.Clear_Btn.UseVisualStyleBackColor = true;
			this.Clear_Btn.Click += new System.EventHandler(this.Clear_Btn_Click);
			// 
			// Plus_TextBox
			// 
			this.Plus_TextBox.Location = new System.Drawing.Point(88, 245);
			this.Plus_TextBox.Name = "Plus_TextBox";
			this.Plus_TextBox.Size = new System.Drawing.Size(122, 21);
			this.Plus_TextBox.TabIndex = 0;
			// 
			// Minus_TextBox
			// 
			this.Minus_TextBox.Location = new System.Drawing.Point(88, 275);
			this.Minus_TextBox.Name = "Minus_TextBox";
			this.Minus_TextBox.Size = new System.Drawing.Size(122, 21);
			this.Minus_TextBox.TabIndex = 0;
			// 
			// Preview_Item_TablePanel
			// 
			this.Preview_Item_TablePanel.ColumnCount = 5;
			this.Preview_Item_TablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Preview_Item_TablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Preview_Item_TablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Preview_Item_TablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Preview_Item_TablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Preview_Item_TablePanel.Controls.Add(this.PM01_Btn, 0, 0);
			this.Preview_Item_TablePanel.Controls.Add(this.M01_Btn, 1, 0);
			this.Preview_Item_TablePanel.Controls.Add(this.P01_Btn, 2, 0);
			this.Preview_Item_TablePanel.Controls.Add(this.P02M01_Btn, 3, 0);
			this.Preview_Item_TablePanel.Controls.Add(this.P02P01_Btn, 4, 0);
			this.Preview_Item_TablePanel.Controls.Add(this.PM002_Btn, 0, 1);
			this.Preview_Item_TablePanel.Controls.Add(this.PM005_Btn, 1, 1);
			this.Preview_Item_TablePanel.Controls.Add(this.PM02_Btn, 2, 1);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_1, 3, 1);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_2, 4, 1);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_3, 0, 2);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_4, 1, 2);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_5, 2, 2);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_6, 3, 2);
			this.Preview_Item_TablePanel.Controls.Add(this.Xtr_Btn_7, 4, 2);
			this.Preview_Item_TablePanel.Location = new System.Drawing.Point(0, 0);
			this.Preview_Item_TablePanel.Name = "Preview_Item_TablePanel";
			this.Preview_Item_TablePanel.RowCount = 3;
			this.Preview_Item_TablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Preview_Item_TablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Preview_Item_TablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Preview_Item_TablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Preview_Item_TablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Preview_Item_TablePanel.Size = new System.Drawing.Size(330, 215);
			this.Preview_Item_TablePanel.TabIndex = 0;
			// 
			// PM01_Btn
			// 
			this.PM01_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.PM01_Btn.FlatAppearance.BorderSize = 2;
			this.PM01_Btn.Location = new System.Drawing.Point(3, 3);
			this.PM01_Btn.Name = "PM01_Btn";
			this.PM01_Btn.Size = new System.Drawing.Size(60, 60);
			this.PM01_Btn.TabIndex = 0;
			this.PM01_Btn.Text = "+0.1\r\n-0.1";
			this.PM01_Btn.UseVisualStyleBackColor = true;
			this.PM01_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// M01_Btn
			// 
			this.M01_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.M01_Btn.Location = new System.Drawing.Point(69, 3);
			this.M01_Btn.Name = "M01_Btn";
			this.M01_Btn.Size = new System.Drawing.Size(60, 60);
			this.M01_Btn.TabIndex = 1;
			this.M01_Btn.Text = " 0.0\n-0.1";
			this.M01_Btn.UseVisualStyleBackColor = true;
			this.M01_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// P01_Btn
			// 
			this.P01_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.P01_Btn.Location = new System.Drawing.Point(135, 3);
			this.P01_Btn.Name = "P01_Btn";
			this.P01_Btn.Size = new System.Drawing.Size(60, 60);
			this.P01_Btn.TabIndex = 2;
			this.P01_Btn.Text = "+0.1\n 0.0";
			this.P01_Btn.UseVisualStyleBackColor = true;
			this.P01_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// P02M01_Btn
			// 
			this.P02M01_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.P02M01_Btn.Location = new System.Drawing.Point(201, 3);
			this.P02M01_Btn.Name = "P02M01_Btn";
			this.P02M01_Btn.Size = new System.Drawing.Size(60, 60);
			this.P02M01_Btn.TabIndex = 3;
			this.P02M01_Btn.Text = "+0.2\n-0.1";
			this.P02M01_Btn.UseVisualStyleBackColor = true;
			this.P02M01_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// P02P01_Btn
			// 
			this.P02P01_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.P02P01_Btn.Location = new System.Drawing.Point(267, 3);
			this.P02P01_Btn.Name = "P02P01_Btn";
			this.P02P01_Btn.Size = new System.Drawing.Size(60, 60);
			this.P02P01_Btn.TabIndex = 4;
			this.P02P01_Btn.Text = "+0.2\n+0.1";
			this.P02P01_Btn.UseVisualStyleBackColor = true;
			this.P02P01_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// PM002_Btn
			// 
			this.PM002_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.PM002_Btn.Location = new System.Drawing.Point(3, 69);
			this.PM002_Btn.Name = "PM002_Btn";
			this.PM002_Btn.Size = new System.Drawing.Size(60, 60);
			this.PM002_Btn.TabIndex = 5;
			this.PM002_Btn.Text = "+0.02\n-0.02";
			this.PM002_Btn.UseVisualStyleBackColor = true;
			this.PM002_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// PM005_Btn
			// 
			this.PM005_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.PM005_Btn.Location = new System.Drawing.Point(69, 69);
			this.PM005_Btn.Name = "PM005_Btn";
			this.PM005_Btn.Size = new System.Drawing.Size(60, 60);
			this.PM005_Btn.TabIndex = 6;
			this.PM005_Btn.Text = "+0.05\n-0.05";
			this.PM005_Btn.UseVisualStyleBackColor = true;
			this.PM005_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// PM02_Btn
			// 
			this.PM02_Btn.FlatAppearance.BorderColor = System.Drawing.Color.Black;
			this.PM02_Btn.Location = new System.Drawing.Point(135, 69);
			this.PM02_Btn.Name = "PM02_Btn";
			this.PM02_Btn.Size = new System.Drawing.Size(60, 60);
			this.PM02_Btn.TabIndex = 7;
			this.PM02_Btn.Text = "+0.2\n-0.2";
			this.PM02_Btn.UseVisualStyleBackColor = true;
			this.PM02_Btn.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_1
			// 
			this.Xtr_Btn_1.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_1.Location = new System.Drawing.Point(201, 69);
			this.Xtr_Btn_1.Name = "Xtr_Btn_1";
			this.Xtr_Btn_1.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_1.TabIndex = 8;
			this.Xtr_Btn_1.UseVisualStyleBackColor = true;
			this.Xtr_Btn_1.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_2
			// 
			this.Xtr_Btn_2.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_2.Location = new System.Drawing.Point(267, 69);
			this.Xtr_Btn_2.Name = "Xtr_Btn_2";
			this.Xtr_Btn_2.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_2.TabIndex = 9;
			this.Xtr_Btn_2.UseVisualStyleBackColor = true;
			this.Xtr_Btn_2.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_3
			// 
			this.Xtr_Btn_3.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_3.Location = new System.Drawing.Point(3, 135);
			this.Xtr_Btn_3.Name = "Xtr_Btn_3";
			this.Xtr_Btn_3.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_3.TabIndex = 10;
			this.Xtr_Btn_3.UseVisualStyleBackColor = true;
			this.Xtr_Btn_3.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_4
			// 
			this.Xtr_Btn_4.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_4.Location = new System.Drawing.Point(69, 135);
			this.Xtr_Btn_4.Name = "Xtr_Btn_4";
			this.Xtr_Btn_4.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_4.TabIndex = 11;
			this.Xtr_Btn_4.UseVisualStyleBackColor = true;
			this.Xtr_Btn_4.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_5
			// 
			this.Xtr_Btn_5.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_5.Location = new System.Drawing.Point(135, 135);
			this.Xtr_Btn_5.Name = "Xtr_Btn_5";
			this.Xtr_Btn_5.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_5.TabIndex = 12;
			this.Xtr_Btn_5.UseVisualStyleBackColor = true;
			this.Xtr_Btn_5.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_6
			// 
			this.Xtr_Btn_6.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_6.Location = new System.Drawing.Point(201, 135);
			this.Xtr_Btn_6.Name = "Xtr_Btn_6";
			this.Xtr_Btn_6.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_6.TabIndex = 13;
			this.Xtr_Btn_6.UseVisualStyleBackColor = true;
			this.Xtr_Btn_6.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// Xtr_Btn_7
			// 
			this.Xtr_Btn_7.FlatAppearance.BorderSize = 0;
			this.Xtr_Btn_7.Location = new System.Drawing.Point(267, 135);
			this.Xtr_Btn_7.Name = "Xtr_Btn_7";
			this.Xtr_Btn_7.Size = new System.Drawing.Size(60, 60);
			this.Xtr_Btn_7.TabIndex = 14;
			this.Xtr_Btn_7.UseVisualStyleBackColor = true;
			this.Xtr_Btn_7.Click += new System.EventHandler(this.Value_Btn_Click);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(10, 462);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(207, 12);
			this.label1.TabIndex = 5;
			this.label1.Text = "ⓒ 2020. SYVODEX All Rights Reserved.";
			// 
			// c1PictureBox1
			// 
			this.c1PictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("c1PictureBox1.Image")));
			this.c1PictureBox1.Location = new System.Drawing.Point(222, 455);
			this.c1PictureBox1.Name = "c1PictureBox1";
			this.c1PictureBox1.Size = new System.Drawing.Size(125, 25);
			this.c1PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.c1PictureBox1.TabIndex = 4;
			this.c1PictureBox1.TabStop = false;
			// 
			// Form1
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.AutoSize = true;
			this.ClientSize = new System.Drawing.Size(359, 486);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.c1PictureBox1);
			this.Controls.Add(this.Preview_Panel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "Form1";
			this.Text = "Tolerance Editor";
			this.TopMost = true;
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form1_FormClosed);
			this.Preview_Panel.ResumeLayout(false);
			this.Preview_Panel.PerformLayout();
			this.Preview_Item_TablePanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion
		private System.Windows.Forms.Panel Preview_Panel;
		private C1.Win.C1Input.C1PictureBox c1PictureBox1;
		private System.Windows.Forms.Label label1;
		private C1.Win.C1Input.C1Button Lately_Btn;
		private System.Windows.Forms.ComboBox Lately_ComboBox;
		private System.Windows.Forms.Label Lately_Lable;
		private C1.Win.C1Input.C1Button Add_Btn;
		private C1.Win.C1Input.C1Button Clear_Btn;
		private System.Windows.Forms.TextBox Plus_TextBox;
		private System.Windows.Forms.TextBox Minus_TextBox;
		private System.Windows.Forms.TableLayoutPanel Preview_Item_TablePanel;
		private C1.Win.C1Input.C1Button PM01_Btn;
		private C1.Win.C1Input.C1Button M01_Btn;
		private C1.Win.C1Input.C1Button P01_Btn;
		private C1.Win.C1Input.C1Button P02M01_Btn;
		private C1.Win.C1Input.C1Button P02P01_Btn;
		private C1.Win.C1Input.C1Button PM002_Btn;
		private C1.Win.C1Input.C1Button PM005_Btn;
		private C1.Win.C1Input.C1Button PM02_Btn;
		private C1.Win.C1Input.C1Button Xtr_Btn_1;
		private C1.Win.C1Input.C1Button Xtr_Btn_2;
		private C1.Win.C1Input.C1Button Xtr_Btn_3;
		private C1.Win.C1Input.C1Button Xtr_Btn_4;
		private C1.Win.C1Input.C1Button Xtr_Btn_5;
		private C1.Win.C1Input.C1Button Xtr_Btn_6;
		private C1.Win.C1Input.C1Button Xtr_Btn_7;
		private C1.Win.C1Input.C1Button M_Sign_Btn;
		private C1.Win.C1Input.C1Button P_Sign_Btn;
	}
}
