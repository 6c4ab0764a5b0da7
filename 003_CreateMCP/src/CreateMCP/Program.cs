/*
 * Starts the tool: after a license check, it attaches to a running Solid Edge instance through
 * COM. It stores the application, its active document and that document's type in static fields,
 * then runs the main form, which reads these fields and may replace them. Any failure while
 * attaching shows a message and ends the program before the form opens.
 */
using System;
using System.Windows.Forms;

namespace CreateMCP
{
    static class Program
    {
        /// <summary>
        /// Shared COM handles read by frmMain. seDoc is typed Object, so its members are reached by
        /// late binding, and frmMain's SetActiveDocument replaces seDoc and seDocType when another
        /// document becomes active.
        /// </summary>
        public static SolidEdgeFramework.Application seApp;
        public static SolidEdgeConstants.DocumentTypeConstants seDocType;
        public static Object seDoc;

        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            // if SELNETOR product key is not valid
            if (!SELNETOR.LED.EncryptDecrypt.ProductLimitManager.GetInstance().IsRegisteredLicense("YOUR-PRODUCT-LICENSE-ID"))
                return;
            else
            {
                // A failure in GetActiveObject, in reading ActiveDocument or in reading the Type
                // property lands in the catch below, so every attach error is reported as a
                // missing instance.
                try
                {
                    SELNETOR.Windows.MessageFilter.Register();
                    seApp = (SolidEdgeFramework.Application)System.Runtime.InteropServices.Marshal.GetActiveObject("SolidEdge.Application");
                    seDoc = seApp.ActiveDocument;

                    if (seDoc == null)
                    {
                        MessageBox.Show("There is no active document.\nThis add-in must run with Solid Edge part or assembly opened",
                                        Application.ProductName,
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Exclamation);
                        return;
                    }
                    SELNETOR.Windows.MessageFilter.Register();

                    seDocType = (SolidEdgeConstants.DocumentTypeConstants)seDoc.GetType().InvokeMember(
                                                    "Type",
                                                    System.Reflection.BindingFlags.GetProperty,
                                                    null,
                                                    seDoc,
                                                    null);
                }
                catch
                {
                    MessageBox.Show("There is no Solid Edge instance.\nThis add-in must run with Solid Edge part or assembly opened",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation);
                    return;
                }

                Application.Run(new frmMain());
            }
        }
    }
}
