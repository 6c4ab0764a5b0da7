/*
 * Runs the PDF_Exporter form as the main window, on an STA thread.
 */
using System;
using System.Windows.Forms;

namespace PDF_Exporter_DortaNix
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new PDF_Exporter());
        }
    }
}
