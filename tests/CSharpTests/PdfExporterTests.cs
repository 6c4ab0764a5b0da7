/*
 * Tests for the PDF export form against a prepared registry and folder. The constructor writes
 * Solid Edge's two PDF settings under the current user. It builds a temporary folder holding two
 * drafts, one of them in a subfolder with an upper-case extension, and a text file. It then
 * creates the form inside RunWithUser, so the message box shown at start is answered and its text
 * kept. Tests invoke private handlers through User and answer folder, save and message windows
 * with DialogDriver. Dispose removes the registry tree and the folder.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using Microsoft.Win32;
using PDF_Exporter_DortaNix;
using Xunit;
using static CSharpTests.DialogDriver;

namespace CSharpTests
{
    /// <summary>
    /// xUnit builds a new instance for each test, so every test starts from the same settings,
    /// files and form.
    /// </summary>
    public class PdfExporterTests : IDisposable
    {
        // Solid Edge's own PDF settings; with no install data here the version part is empty.
        const string Global = @"Software\Siemens\Solid Edge\Version \Global";
        readonly string folder = Path.Combine(Path.GetTempPath(), "pdf-exporter-test");
        readonly List<string> messages = new List<string>();
        /// <summary>
        /// Assigned inside the RunWithUser lambda, so it cannot be readonly.
        /// </summary>
        PDF_Exporter form;

        public PdfExporterTests()
        {
            var key = Registry.CurrentUser.CreateSubKey(Global);
            // These are the starting values the options test expects the form to read at start and
            // leave unchanged.
            key.SetValue("PDF_PRINT_ALL_SHEETS", 2);
            key.SetValue("PDF_SAVE_ALL_COLORS_BLACK", 0);
            // Leftovers from an earlier run are removed before the files are written.
            if (Directory.Exists(folder)) Directory.Delete(folder, true);
            Directory.CreateDirectory(Path.Combine(folder, "sub"));
            // The files are empty, because only their names and extensions matter to the
            // gathering.
            foreach (var f in new[] { "a.dft", "note.txt", "sub/b.DFT" }) File.WriteAllText(Path.Combine(folder, f), "");
            // The start reports the missing install data in a message box.
            RunWithUser(() => form = new PDF_Exporter(), w => messages.Add(CloseMessageBox(w)));
        }

        public void Dispose()
        {
            form.Dispose();
            // false means a missing key is not an error. Deleting the parent key also removes
            // Global beneath it.
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\Siemens\Solid Edge\Version ", false);
            Directory.Delete(folder, true);
        }

        C1FlexGrid Grid => (C1FlexGrid)form.Controls.Find("FileGrid", true)[0];

        /// <summary>
        /// A null args calls a handler that takes no parameters, such as Combine_Files. Otherwise
        /// the handler gets a null sender and the given event args.
        /// </summary>
        void User(string handler, object args, Action<Form> onWindow) =>
            RunWithUser(() => Invoke(form, handler, args == null ? new object[0] : new[] { null, args }), onWindow);

        [Fact]
        public void GathersDraftsOnceFromAFolderAndFromDroppedFiles()
        {
            // The first message, from the start, names ole32.dll.
            Assert.Contains("ole32.dll", messages[0]);
            // The folder is gathered twice, yet its drafts are listed once.
            for (int run = 0; run < 2; run++)
                User("GetFilesBtn_Click", EventArgs.Empty, w => ChooseFolder(w, folder));
            // The header row plus two drafts. note.txt is left out, while b.DFT from the subfolder
            // is taken despite its upper-case extension.
            Assert.Equal(3, Grid.Rows.Count);
            Assert.Equal(Path.Combine(folder, "sub", "b.DFT"), Grid[1, 1]);
            Assert.Equal(Path.Combine(folder, "a.dft"), Grid[2, 1]);
            // The gathered file's cell in column 1 is checked.
            Assert.Equal(CheckEnum.Checked, Grid.GetCellCheck(2, 1));

            // One file already listed, one new draft and one text file.
            var drop = new DataObject(DataFormats.FileDrop, new[] { Path.Combine(folder, "a.dft"), "/elsewhere/c.dft", "/elsewhere/d.txt" });
            User("FileGrid_DragDrop", new DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy), w => CloseMessageBox(w));
            // Only c.dft is added, bringing the grid to four rows.
            Assert.Equal(4, Grid.Rows.Count);
            Assert.Equal("/elsewhere/c.dft", Grid[3, 1]);

            Invoke(form, "RemoveBtn_Click", null, EventArgs.Empty);
            // The remove handler leaves only the header row.
            Assert.Equal(1, Grid.Rows.Count);
        }

        [Fact]
        public void ExportOptionsLiveInSolidEdgesSettings()
        {
            var working = (CheckBox)form.Controls.Find("Working_check", true)[0];
            var black = (CheckBox)form.Controls.Find("black_check", true)[0];
            var individual = (CheckBox)form.Controls.Find("Individual_Check", true)[0];
            // Read at start (one file per sheet, in colour) and left as they were.
            Assert.True(working.Checked && !black.Checked && individual.Checked);
            // Reading the options at start rewrites neither setting.
            Assert.Equal(2, Registry.CurrentUser.OpenSubKey(Global).GetValue("PDF_PRINT_ALL_SHEETS"));
            Assert.Equal(0, Registry.CurrentUser.OpenSubKey(Global).GetValue("PDF_SAVE_ALL_COLORS_BLACK"));

            black.Checked = true;
            // Each checkbox change is written to Solid Edge's settings at once.
            Assert.Equal(1, Registry.CurrentUser.OpenSubKey(Global).GetValue("PDF_SAVE_ALL_COLORS_BLACK"));
            working.Checked = false;
            Assert.Equal(0, Registry.CurrentUser.OpenSubKey(Global).GetValue("PDF_PRINT_ALL_SHEETS"));

            // One PDF per sheet needs all working sheets: refused with a message.
            string refusal = null;
            // The working-sheets option was just turned off. Turning on individual files is
            // therefore refused with a message and unchecked again.
            RunWithUser(() => individual.Checked = true, w => refusal = CloseMessageBox(w));
            Assert.False(individual.Checked);
            Assert.Contains("워킹 시트", refusal);
        }

        [Fact]
        public void MergesTheExportedPdfsIntoTheChosenFile()
        {
            string merged = Path.Combine(folder, "all.pdf");
            // The chosen path lands in the save-path text box.
            User("Set_Save_Path_Btn_Click", EventArgs.Empty, w => ChooseFile(w, merged));
            Assert.Equal(merged, ((TextBox)form.Controls.Find("Save_Pdf_Path", true)[0]).Text);

            // Two drafts' PDFs as Solid Edge's SaveAs leaves them: two pages, then one.
            var paths = (List<string>)typeof(PDF_Exporter).GetField("Pdf_Path_List", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);
            for (int i = 0; i < 2; i++)
            {
                var pdf = new PdfSharp.Pdf.PdfDocument();
                // 2 - i pages: file 0 gets two pages and file 1 gets one.
                for (int p = 0; p < 2 - i; p++) pdf.AddPage();
                paths.Add(Path.Combine(folder, i + ".pdf"));
                pdf.Save(paths[i]);
            }
            User("Combine_Files", null, w => messages.Add(CloseMessageBox(w)));
            // The merged file holds 2 + 1 = 3 pages.
            Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(merged, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount);
        }
    }
}
