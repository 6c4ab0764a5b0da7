Imports System.Runtime.InteropServices

Imports SolidEdgeCommunity.Extensions
Imports SolidEdgeFramework
Imports SolidEdgeDraft
Imports SolidEdgeCommunity
Imports SolidEdgePart
Imports SolidEdgeAssembly

Imports SolidEdgeFrameworkSupport
Imports DFTLibrary

Imports SELNETOR.DFTLibrary
Imports SELNETOR.DFTLibrary.Models
Imports SELNETOR.LED.EncryptDecrypt

Namespace CarLine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Parameter"
    ''' <summary>
    ''' Integer fields start at zero, so until code assigns them this origin reads as zero on both
    ''' axes. Because they are Integer, any fractional value converted into them is rounded to a
    ''' whole number.
    ''' </summary>
    Private OXPan As Integer                                            'OriginPositionX
    Private OYPan As Integer                                            'OriginPositionY

    ''' <summary>
    ''' This field is public, so code outside this form can change it without any check.
    ''' </summary>
    Public intSelectedOptionTab As Integer                      'the Option tab selected

    ''' <summary>
    ''' Until assigned, both dates hold the minimum Date value, so comparing them then gives equal.
    ''' </summary>
    Private limitDate As Date
    Private nowDate As Date
#End Region

    ''' <summary>
    ''' Disposing this container also disposes every component that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from this
    ''' form. WithEvents lets methods declared with Handles on a field receive that control's
    ''' events. Assigning a different object to the field moves those handlers to the new object,
    ''' and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents txtLengthFactor As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtMinLength As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The font type uses FontCombo.FontComboBox rather than the standard ComboBox used for the
    ''' font colour, so code that reads the chosen font depends on that type's own members.
    ''' </summary>
    Friend WithEvents cboFontType As FontCombo.FontComboBox
    Friend WithEvents chkFontSizeAuto As System.Windows.Forms.CheckBox
    Friend WithEvents cboFontColor As System.Windows.Forms.ComboBox
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBalloonSize As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so any code that treats the tb_ boxes as numbers must parse
    ''' them and decide what empty or non-numeric input means.
    ''' </summary>
    Friend WithEvents tb_H As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents tb_L As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tb_T As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its cbo prefix this is a CheckBox, so its state is read through Checked or
    ''' CheckState, not through a selected item or index.
    ''' </summary>
    Friend WithEvents cbo100 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The fields ending in _Offset form their own group of settings: a check box, a colour list
    ''' and a width box. The width arrives as text, and the colour comes from the ComboBox's
    ''' selected item or index.
    ''' </summary>
    Friend WithEvents chkLineSelected_Offset As System.Windows.Forms.CheckBox
    Friend WithEvents cboLineColor_Offset As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtLinewidth_Offset As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share one parent container uncheck one another automatically, so the two
    ''' print-type options exclude each other only while both stay children of the same container.
    ''' </summary>
    Friend WithEvents gb_BalloonPrintType As System.Windows.Forms.GroupBox
    Friend WithEvents rb_balloonPrintType_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_balloonPrintType_1 As System.Windows.Forms.RadioButton
    Friend WithEvents CB_1DCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' The significant-figures value must be parsed from this text wherever it is read, and that
    ''' code has to settle what happens when the box is empty or holds something other than a whole
    ''' number.
    ''' </summary>
    Friend WithEvents txtSignificantFigures As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label

#Region "Api - Functions"
    ''' <summary>
    ''' Declare defaults to the ANSI character set. This function takes no string arguments, so that
    ''' setting does not change how it is called.
    ''' </summary>
    Private Declare Function GetWindowRect Lib "user32" (ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
#End Region

End Class
End Namespace
