Namespace CarLine
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PB_Information As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Minimum As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Close As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_Notice As System.Windows.Forms.Label
    Friend WithEvents CB_DropDownItem As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDropDown As System.Windows.Forms.TextBox
    Friend WithEvents cmdOptionLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOptionExtend As System.Windows.Forms.CheckBox
    Friend WithEvents CB_cmdExtend_3 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_cmdExtend_2 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_cmdExtend_1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboOffset As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdOffset2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOffset1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOptionBalloon As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gb_LineLimit As System.Windows.Forms.GroupBox
    Friend WithEvents tb_V_Right As System.Windows.Forms.TextBox
    Friend WithEvents tb_V_Left As System.Windows.Forms.TextBox
    Friend WithEvents tb_H_Down As System.Windows.Forms.TextBox
    Friend WithEvents tb_H_Up As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents cboExtendLenLimit As System.Windows.Forms.CheckBox
    Private WithEvents _picTopMost As System.Windows.Forms.PictureBox
    Private WithEvents llTopMost As System.Windows.Forms.LinkLabel
    Friend WithEvents PB_Balloon As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Offset As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Extend As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Line As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Option As System.Windows.Forms.PictureBox
    Friend WithEvents pan_Line As System.Windows.Forms.Panel
    Friend WithEvents pan_Extend As System.Windows.Forms.Panel
    Friend WithEvents pan_Offset As System.Windows.Forms.Panel
    Friend WithEvents pan_Balloon As System.Windows.Forms.Panel
    Friend WithEvents pan_Option As System.Windows.Forms.Panel
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents cboLineColor As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtLineWidth As System.Windows.Forms.TextBox
End Class
End Namespace
