/*
 * Start tests for two programs on a machine with no licence. Each program's licence entry is
 * removed under the current user and its Main is run through reflection. Every window it opens is
 * recorded, and the licence dialog is cancelled. The program must have opened that dialog alone
 * and left no form open.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;
using static CSharpTests.DialogDriver;

namespace CSharpTests
{
    /// <summary>The programs' starts on a machine with no licence: the licence dialog, then the end.</summary>
    public class StartTests
    {
        static List<string> StartCancellingTheLicence(string assembly, string program, string product)
        {
            // false means a missing licence key is not an error.
            Registry.CurrentUser.DeleteSubKeyTree(@"SYVODEX\LicenseManager\" + product, false);
            var windows = new List<string>();
            RunWithUser(() => RunMain(assembly, program), form =>
            {
                windows.Add(form.Name);
                // Only the licence dialog is answered, through its cmdCancle button.
                if (form.Name == "LicenseDialog") Find<Button>(form, "cmdCancle").PerformClick();
            });
            return windows;
        }

        [Fact]
        public void TransferSheetEndsAfterTheLicenceDialog()
        {
            Assert.Equal(new[] { "LicenseDialog" }, StartCancellingTheLicence("TransferSheet_DortaNix", "TransferSheet_DortaNix.Program", "DORRINO_Utility"));
            // Cancelling ends the program without any form left open.
            Assert.Empty(Application.OpenForms.Cast<Form>());
        }

        [Fact]
        public void CreateMcpEndsWhenTheLicenceIsNotRegistered()
        {
            Assert.Equal(new[] { "LicenseDialog" }, StartCancellingTheLicence("CreateMCP", "CreateMCP.Program", "YOUR-PRODUCT-LICENSE-ID"));
            Assert.Empty(Application.OpenForms.Cast<Form>());
        }
    }
}
