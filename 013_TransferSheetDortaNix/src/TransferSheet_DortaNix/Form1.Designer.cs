namespace TransferSheet_DortaNix
{
    partial class Form1
    {
        /// <summary>
        /// 필수 디자이너 변수입니다.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 사용 중인 모든 리소스를 정리합니다.
        /// </summary>
        /// <param name="disposing">관리되는 리소스를 삭제해야 하면 true이고, 그렇지 않으면 false입니다.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form 디자이너에서 생성한 코드

        /// <summary>
        /// 디자이너 지원에 필요한 메서드입니다. 
        /// 이 메서드의 내용을 코드 편집기로 수정하지 마십시오.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.Sheet_List = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.label1 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.c1PictureBox1 = new C1.Win.C1Input.C1PictureBox();
            this.Paste_Button = new C1.Win.C1Input.C1Button();
            this.Draft_List = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.copied_name = new System.Windows.Forms.TextBox();
            this.Copy_Textbox = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Sheet_List)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Draft_List)).BeginInit();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.Sheet_List);
            this.splitContainer1.Panel1.Controls.Add(this.label1);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.label5);
            this.splitContainer1.Panel2.Controls.Add(this.c1PictureBox1);
            this.splitContainer1.Panel2.Controls.Add(this.Paste_Button);
            this.splitContainer1.Panel2.Controls.Add(this.Draft_List);
            this.splitContainer1.Panel2.Controls.Add(this.copied_name);
            this.splitContainer1.Panel2.Controls.Add(this.Copy_Textbox);
            this.splitContainer1.Panel2.Controls.Add(this.label3);
            this.splitContainer1.Panel2.Controls.Add(this.label4);
            this.splitContainer1.Panel2.Controls.Add(this.label2);
            this.splitContainer1.Size = new System.Drawing.Size(626, 377);
            this.splitContainer1.SplitterDistance = 208;
            this.splitContainer1.TabIndex = 0;
            // 
            // Sheet_List
            // 
            this.Sheet_List.ColumnInfo = "2,1,0,0,0,100,Columns:1{AllowSorting:False;AllowDragging:False;AllowResizing:False;" +
    "AllowEditing:False;}\t";
            this.Sheet_List.Location = new System.Drawing.Point(14, 24);
            this.Sheet_List.Name = "Sheet_List";
            this.Sheet_List.Rows.Count = 1;
            this.Sheet_List.Rows.DefaultSize = 20;
            this.Sheet_List.Size = new System.Drawing.Size(191, 350);
            this.Sheet_List.TabIndex = 1;
            this.Sheet_List.MouseClick += new System.Windows.Forms.MouseEventHandler(this.Sheet_List_MouseClick);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(109, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "복사할 시트 리스트";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(64, 351);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(207, 12);
            this.label5.TabIndex = 5;
            this.label5.Text = "ⓒ 2020. SYVODEX All Rights Reserved.";
            // 
            // c1PictureBox1
            // 
            this.c1PictureBox1.Image = global::TorraNix.Properties.Resources.SYVODEX_logo;
            this.c1PictureBox1.Location = new System.Drawing.Point(277, 343);
            this.c1PictureBox1.Name = "c1PictureBox1";
            this.c1PictureBox1.Size = new System.Drawing.Size(125, 25);
            this.c1PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.c1PictureBox1.TabIndex = 4;
            this.c1PictureBox1.TabStop = false;
            // 
            // Paste_Button
            // 
            this.Paste_Button.Location = new System.Drawing.Point(327, 314);
            this.Paste_Button.Name = "Paste_Button";
            this.Paste_Button.Size = new System.Drawing.Size(75, 23);
            this.Paste_Button.TabIndex = 3;
            this.Paste_Button.Text = "붙여넣기";
            this.Paste_Button.UseVisualStyleBackColor = true;
            this.Paste_Button.Click += new System.EventHandler(this.Paste_Button_Click);
            // 
            // Draft_List
            // 
            this.Draft_List.ColumnInfo = "2,1,0,0,0,100,Columns:1{AllowSorting:False;AllowDragging:False;AllowResizing:Fals" +
    "e;}\t";
            this.Draft_List.Location = new System.Drawing.Point(5, 73);
            this.Draft_List.Name = "Draft_List";
            this.Draft_List.Rows.Count = 1;
            this.Draft_List.Rows.DefaultSize = 20;
            this.Draft_List.Size = new System.Drawing.Size(397, 196);
            this.Draft_List.TabIndex = 2;
            // 
            // copied_name
            // 
            this.copied_name.Location = new System.Drawing.Point(5, 287);
            this.copied_name.Name = "copied_name";
            this.copied_name.Size = new System.Drawing.Size(397, 21);
            this.copied_name.TabIndex = 1;
            // 
            // Copy_Textbox
            // 
            this.Copy_Textbox.Location = new System.Drawing.Point(5, 24);
            this.Copy_Textbox.Name = "Copy_Textbox";
            this.Copy_Textbox.ReadOnly = true;
            this.Copy_Textbox.Size = new System.Drawing.Size(397, 21);
            this.Copy_Textbox.TabIndex = 1;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(3, 58);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(109, 12);
            this.label3.TabIndex = 0;
            this.label3.Text = "대상 드래프트 파일";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(3, 272);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(109, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "붙여넣을 시트 이름";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(3, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(69, 12);
            this.label2.TabIndex = 0;
            this.label2.Text = "복사할 시트";
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(626, 377);
            this.Controls.Add(this.splitContainer1);
            this.Name = "Form1";
            this.Text = "Copy sheet";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.TopMost = true;
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.Sheet_List)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.c1PictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Draft_List)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.SplitContainer splitContainer1;
        private C1.Win.C1FlexGrid.C1FlexGrid Sheet_List;
        private System.Windows.Forms.Label label1;
        private C1.Win.C1Input.C1Button Paste_Button;
        private C1.Win.C1FlexGrid.C1FlexGrid Draft_List;
        private System.Windows.Forms.TextBox Copy_Textbox;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox copied_name;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private C1.Win.C1Input.C1PictureBox c1PictureBox1;
    }
}
