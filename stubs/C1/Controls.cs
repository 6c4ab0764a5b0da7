// Stand-in for the ComponentOne WinForms controls (not served here): each is the nearest WinForms
// control with only the members the parts call.
using System.Windows.Forms;

namespace C1.Win.C1Ribbon
{
    public class C1RibbonForm : Form
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
        public System.Drawing.Color BackgroundColor { get => BackColor; set => BackColor = value; }
    }
}

namespace C1.Win.C1Input
{
    public class C1Button : Button, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }

    public class C1TextBox : TextBox, System.ComponentModel.ISupportInitialize
    {
        /// <summary>The shown value; its text is the box's.</summary>
        public object Value { get => Text; set => Text = System.Convert.ToString(value); }
        public void BeginInit() { }
        public void EndInit() { }
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }

    public class C1Label : Label, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
        /// <summary>The shown value; its text is the label's.</summary>
        public object Value { get => Text; set => Text = System.Convert.ToString(value); }
    }

    public class C1CheckBox : CheckBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
        public System.Drawing.Color BorderColor { get; set; }
        public BorderStyle BorderStyle { get; set; }
        /// <summary>The check state as a value: true, false, or nothing (unchecked).</summary>
        public object Value { get => Checked; set => Checked = value is bool b && b; }
    }

    public class C1PictureBox : PictureBox { }
}
