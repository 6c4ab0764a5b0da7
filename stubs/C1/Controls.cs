// Stand-in for the ComponentOne WinForms controls (not served here): each is the nearest WinForms
// control with only the members the parts call.
using System.Windows.Forms;

namespace C1.Win.C1Ribbon
{
    public class C1RibbonForm : Form
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }
}

namespace C1.Win.C1Input
{
    public class C1Button : Button
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
        public bool UseVisualStyleBackColor { get; set; }
    }

    public class C1TextBox : TextBox
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }

    public class C1Label : Label
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }

    public class C1CheckBox : CheckBox
    {
        public C1.Win.C1FlexGrid.VisualStyle VisualStyle { get; set; }
    }

    public class C1PictureBox : PictureBox { }
}
