/*
 * Converts draft files to PDF by driving a Solid Edge application object, and can merge the
 * results into one PDF. Files reach a check-box tree grid either from a recursive folder search or
 * by drag and drop. ExportBtn_Click opens each checked file through the application from Get_App,
 * saves a PDF beside it and writes a result into grid column 2. Export options are values under a
 * per-version registry key that Get_Reg opens from SEVersion: Set_Value reads them at start-up,
 * the check-box handlers write them back through ChangePdfReg, and Individual_Save narrows the
 * sheet range around each per-sheet save. When more than one PDF is written, Combine_Files copies
 * their pages into the file chosen with Set_Save_Path_Btn_Click.
 */
using C1.Win.C1Ribbon;
using Microsoft.Win32;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Windows.Forms;


namespace PDF_Exporter_DortaNix
{
    public partial class PDF_Exporter : C1RibbonForm
    {
        /// <summary>
        /// The constructor fills this with the installed major version, and Get_Reg puts it into
        /// the registry path, so it must be set before any registry access. If the lookup fails it
        /// stays "" and the path is built with an empty version.
        /// </summary>
        public static string SEVersion = "";

        /// <summary>
        /// Folder last picked with GetFilesBtn_Click; it is also shown in FolderPath.
        /// </summary>
        string filePath;

        /// <summary>
        /// Row index of the last file row in FileGrid. Row 0 is the header, so 0 means no files are
        /// listed. Both ways of adding files increment it before inserting, and RemoveBtn_Click
        /// resets it.
        /// </summary>
        int Last_Row = 0;
        /// <summary>
        /// Full path of the file being exported, minus its extension; it is the base for the PDF
        /// names.
        /// </summary>
        string FileName = "";
        string pdf_path = "";
        string save_pdf_path = "";

        /// <summary>
        /// Save_All_Value and All_Black_Value mirror the registry values PDF_PRINT_ALL_SHEETS and
        /// PDF_SAVE_ALL_COLORS_BLACK as 1 or 0. ChangePdfReg writes both together, so each handler
        /// must keep the other field current.
        /// </summary>
        int Save_All_Value = 1;
        int All_Black_Value = 1;

        SolidEdgeFramework.Documents documents = null;
        List<SolidEdgeDraft.DraftDocument> draftDocument_list = new List<SolidEdgeDraft.DraftDocument>();

        /// <summary>
        /// Result of the latest search for processes named "Edge"; the constructor, Get_App and the
        /// close handler each refresh it.
        /// </summary>
        System.Diagnostics.Process[] edgeProcess = null;
        SolidEdgeFramework.Application application = null;

        List<SolidEdgeDraft.Sheet> Sheet_List = new List<SolidEdgeDraft.Sheet>();
        /// <summary>
        /// PDFs written in the current export, in export order; Combine_Files merges exactly these
        /// paths.
        /// </summary>
        List<string> Pdf_Path_List = new List<string>();

        /// <summary>
        /// Import-mode readers for those PDFs; Combine_Files clears and refills it on each merge.
        /// </summary>
        List<PdfSharp.Pdf.PdfDocument> Pdf_File_List = new List<PdfDocument>();

        public PDF_Exporter()
        {
            InitializeComponent();

            // A failed version lookup only shows the exception, and start-up continues.
            try
            {
                SEInstallDataLib.ISEInstallData SEInstall = new SEInstallDataLib.SEInstallDataClass();
                SEVersion = Convert.ToString(SEInstall.GetMajorVersion());
            }
            catch (Exception e1)
            {
                MessageBox.Show(e1.ToString());
            }

            // Any running process named "Edge" stops the program here: the message has only an OK
            // button, so the exit branch is the one taken.
            edgeProcess = System.Diagnostics.Process.GetProcessesByName("Edge");
            if (edgeProcess.Length != 0)
            {
                DialogResult result = MessageBox.Show("Solid Edge 가 켜져 있습니다." + "\n" + "본 프로그램은 모든 Solid Edge 가 종료 되어야 실행 할 수 있습니다." + "\n" + "Solid Edge 를 종료 후 실행 해 주세요.", "Solid Edge를 종료 후 실행해 주세요.", MessageBoxButtons.OK, MessageBoxIcon.Error);

                if (result == DialogResult.OK)
                {
                    Environment.Exit(0);
                }
            }

            // With the simple tree style and merging by node, rows added by InsertNode show as
            // tree nodes, and Tree.Column = 1 draws the tree in the file-name column.
            FileGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Simple;

            FileGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes;
            FileGrid.Tree.Column = 1;

            // Must run after InitializeComponent, so the check boxes exist, and after SEVersion is
            // set, because it opens the version's registry key.
            Set_Value();
        }

        private void TimeCheck()
        {
            DateTime date = DateTime.MinValue;
            DateTime limited_time = new DateTime(2020, 12, 31, 0, 0, 0);

            try
            {
                TimeSpan timeSpan;

                using (var response = WebRequest.Create("http://www.google.com").GetResponse()) // Sends requests to Google.
                    date = DateTime.ParseExact(response.Headers["date"],
                        "ddd, dd MMM yyyy HH:mm:ss 'GMT'",
                        CultureInfo.InvariantCulture.DateTimeFormat,
                        DateTimeStyles.AssumeUniversal);

                if (date > limited_time)
                {
                    MessageBox.Show("사용 가능 기간이 만료 되었습니다." + "\n" + "사용 가능 기간 : " + limited_time);
                    Application.ExitThread();
                    Environment.Exit(0);
                }
                else
                {
                    timeSpan = limited_time - date;
                    if (timeSpan.Days < 4)
                    {
                        MessageBox.Show(limited_time.ToString("yyyy-MM-dd") + " 까지 사용이 가능합니다.");
                    }
                }
            }
            catch (Exception)
            {
                MessageBox.Show("인터넷 연결이 필요합니다.");
                Application.ExitThread();
                Environment.Exit(0);
            }
        }

        /// <summary>
        /// Returns the Global key for SEVersion under r, opened writable; callers always pass
        /// SEVersion as ver. The "109" case uses an older vendor path and every other value uses
        /// the same path. OpenSubKey returns null when the key is absent, and callers then throw on
        /// their first GetValue or SetValue.
        /// </summary>
        private Microsoft.Win32.RegistryKey Get_Reg(string ver, Microsoft.Win32.RegistryKey r)
        {
            switch (ver)
            {
                case "109":
                    r = r.OpenSubKey("Software\\Unigraphics Solutions\\Solid Edge\\Version " + SEVersion + "\\Global", true);
                    break;

                case "110":
                    r = r.OpenSubKey("Software\\Siemens\\Solid Edge\\Version " + SEVersion + "\\Global", true);
                    break;

                case "219":
                    r = r.OpenSubKey("Software\\Siemens\\Solid Edge\\Version " + SEVersion + "\\Global", true);
                    break;
                default:
                    r = r.OpenSubKey("Software\\Siemens\\Solid Edge\\Version " + SEVersion + "\\Global", true);
                    break;
            }
            return r;
        }

        /// <summary>
        /// Adds every .dft file found anywhere under the chosen folder as a checked row after
        /// Last_Row, skipping files already listed.
        /// </summary>
        private void GetFilesBtn_Click(object sender, EventArgs e)
        {
            FolderBrowserDialog fbd = new FolderBrowserDialog();
            if (fbd.ShowDialog() == DialogResult.OK)
            {
                filePath = fbd.SelectedPath;
                FolderPath.ReadOnly = false;
                FolderPath.Text = filePath;
                FolderPath.ReadOnly = true;

                if (Directory.Exists(filePath))
                {
                    Dft_File_List = File_Search(filePath);

                    // Drops from the search result each file whose full path is already in column
                    // 1 of a grid row, so picking the same folder twice adds nothing. Each path
                    // appears once in the result, so one removal per match is enough.
                    for (int i = 1; i < FileGrid.Rows.Count; i++)
                    {
                        for (int k = 0; k < Dft_File_List.Count; k++)
                        {
                            if (FileGrid[i, 1].ToString() == Dft_File_List[k].FullName)
                            {
                                Dft_File_List.RemoveAt(k);
                            }
                        }
                    }

                    for (int k = 0; k < Dft_File_List.Count; k++)
                    {
                        if (Dft_File_List[k].Extension.ToLower().CompareTo(".dft") == 0)
                        {
                            // Last_Row tracks the last data row. New rows are inserted right after it
                            // as tree nodes at level 1.
                            Last_Row++;
                            FileGrid.Rows.InsertNode(Last_Row, 1);
                            FileGrid[Last_Row, 1] = Dft_File_List[k].FullName;
                            FileGrid.SetCellCheck(Last_Row, 1, C1.Win.C1FlexGrid.CheckEnum.Checked);
                        }
                    }
                }
                FileGrid.ExtendLastCol = true;
                // Sizes the columns from the first non-fixed column to the last to fit their
                // contents, with 5 pixels of extra space.
                FileGrid.AutoSizeCols(FileGrid.Cols.Fixed, FileGrid.Cols.Count - 1, 5);
            }
        }

        /// <summary>
        /// Result of the latest folder search; it is null until GetFilesBtn_Click first runs.
        /// </summary>
        private List<FileInfo> Dft_File_List;
        /// <summary>
        /// Searches depth-first: every subdirectory is searched before the folder's own files, all
        /// into one shared list, so deeper files come first. Example: a root holding a.dft and
        /// sub\b.dft yields sub\b.dft, then a.dft. The extension test ignores case, so .DFT also
        /// matches.
        /// </summary>
        private List<FileInfo> File_Search(string path, List<FileInfo> file_list = null)
        {
            if (file_list == null)
                file_list = new List<FileInfo>();

            DirectoryInfo dir = new DirectoryInfo(path);

            string[] subDir = Directory.GetDirectories(path);
            foreach (string subdir in subDir)
                File_Search(subdir, file_list);

            FileInfo[] Files = dir.GetFiles();

            foreach (var file in Files)
            {
                if (file.Extension.ToLower().CompareTo(".dft") == 0)
                {
                    file_list.Add(file);
                }
            }
            return file_list;
        }

        private void ExportBtn_Click(object sender, EventArgs e)
        {
            // Maps each checked file path to its grid row, so the loop below can write each result
            // back to the right row.
            Dictionary<string, int> Check_Dictionary = new Dictionary<string, int>();

            int checkedCount = 0;

            if (Save_Pdf_Path.Text == string.Empty || Save_Pdf_Path.Text == null)
            {
                MessageBox.Show("저장 경로를 먼저 지정 해 주십시요.");
            }
            else
            {
                // Get_App may show dialogs, and it may start a hidden instance.
                application = Get_App();
                documents = application.Documents;

                FileName = "";
                pdf_path = "";

                Pdf_Path_List.Clear();
                draftDocument_list.Clear();

                // Starts at 1 to skip the header row.
                for (int i = 1; i < FileGrid.Rows.Count; i++)
                {
                    C1.Win.C1FlexGrid.CheckEnum Check_Value = FileGrid.GetCellCheck(i, 1);
                    if (Check_Value == C1.Win.C1FlexGrid.CheckEnum.Checked)
                    {
                        Check_Dictionary.Add(FileGrid[i, 1].ToString(), i);
                        checkedCount++;
                    }
                }

                if (checkedCount == 0)
                {
                    MessageBox.Show("선택 된 파일이 없습니다.");
                }
                else
                {
                    // Maximum is the number of checked files. Value advances only on success, so
                    // its final value is the success count in the summary message.
                    ProgressBar.Style = ProgressBarStyle.Continuous;
                    ProgressBar.Minimum = 0;
                    ProgressBar.Maximum = Check_Dictionary.Keys.Count;
                    ProgressBar.Value = 0;

                    // Turns off the application's alerts so its message boxes do not stop the
                    // automated opens and saves.
                    application.DisplayAlerts = false;
                    SolidEdgeDraft.DraftDocument draftDocument;

                    foreach (string path in Check_Dictionary.Keys)
                    {
                        try
                        {
                            draftDocument = (SolidEdgeDraft.DraftDocument)documents.Open(path);

                            // Example: "D:\dwg\part.dft" gives FileName "D:\dwg\part" and pdf_path
                            // "D:\dwg\part.pdf", so each PDF lands beside its source file.
                            FileName = path.Substring(0, path.LastIndexOf("."));

                            pdf_path = FileName + ".pdf";
                            // This list drives Combine_Files. A path is added before SaveAs; a
                            // file that fails later in this block is taken out again below.
                            Pdf_Path_List.Add(pdf_path);

                            System.Threading.Thread.Sleep(500);

                            draftDocument.Activate();

                            // Makes the working section the active one, with the background
                            // section deactivated, before SaveAs writes the PDF.
                            draftDocument.Sections.WorkingSection.Activate();
                            draftDocument.Sections.BackgroundSection.Deactivate();

                            draftDocument.SaveAs(pdf_path);

                            if (Individual_Check.Checked)
                            {
                                // Runs after the whole-file PDF is written; its per-sheet files
                                // are not added to Pdf_Path_List, so they are never merged.
                                Individual_Save(draftDocument, FileName);
                            }
                            ProgressBar.Value++;
                            FileGrid[Check_Dictionary[path], 2] = "변환 완료";

                            // Only a successful file reaches this close; each document is opened,
                            // saved and closed before the next one is opened.
                            draftDocument.Close(false);
                        }
                        catch (Exception e1)
                        {
                            MessageBox.Show(e1.ToString());
                            FileGrid[Check_Dictionary[path], 2] = "변환 실패";
                            // Rebuilds the same path that was added as pdf_path, so a failed file
                            // stays out of the merge. If the failure came before the Add, Remove
                            // finds nothing.
                            Pdf_Path_List.Remove(path.Substring(0, path.LastIndexOf(".")) + ".pdf");
                        }
                        finally
                        {
                            GC.Collect();
                        }
                    }

                    // Checked rows always get a result above, so empty cells belong to unchecked
                    // rows and are marked as skipped. Rows that hold a result from an earlier
                    // export keep it.
                    for (int k = 1; k < FileGrid.Rows.Count; k++)
                    {
                        if (FileGrid[k, 2] == null)
                        {
                            FileGrid[k, 2] = "대상 제외";
                        }
                    }
                    MessageBox.Show(Check_Dictionary.Keys.Count.ToString() + " 개 중 " + ProgressBar.Value.ToString() + " 개 Pdf 생성 완료");
                    ProgressBar.Value = 0;

                    // The merge runs only when at least two PDFs exist; with one PDF, nothing is
                    // written to save_pdf_path.
                    if (Pdf_Path_List.Count > 1)
                    {
                        Combine_Files();
                    }
                }
            }
        }

        /// <summary>
        /// Writes one extra PDF per working sheet, named path_1.pdf, path_2.pdf and so on, by
        /// changing the registry sheet range before each SaveAs.
        /// </summary>
        private void Individual_Save(SolidEdgeDraft.DraftDocument doc, string path)
        {
            int k = 1;
            List<int> New_Sheet_List = new List<int>();
            Microsoft.Win32.RegistryKey regKey = Registry.CurrentUser;
            regKey = Get_Reg(SEVersion, regKey);

            string pdf_path = "";

            // Sheets are indexed from 1, and only sheets in the working section are counted.
            for (int i = 1; i <= doc.Sheets.Count; i++)
            {
                if (doc.Sheets.Item(i).SectionType == SolidEdgeDraft.SheetSectionTypeConstants.igWorkingSheetSectionType)
                {
                    New_Sheet_List.Add(i);
                }
            }

            // With exactly one working sheet, no extra file is written, since the whole-file PDF
            // already holds that sheet. With zero working sheets the else branch runs, but its
            // loop makes no saves.
            if (New_Sheet_List.Count == 1)
            {
            }
            else
            {
                // Value 2 makes the PDF export write only the sheet range held in
                // PDF_SHEET_TEXT_VALUE. The loop below moves that range one sheet at a time, and
                // the value goes back to 1 after the last sheet, or after a failed save.
                regKey.SetValue("PDF_PRINT_ALL_SHEETS", 2);
                try
                {
                for (int i = 0; i < New_Sheet_List.Count; i++)
                {
                    // "k,k" is a range of one sheet. For three working sheets and path
                    // "D:\dwg\part", the values are "1,1", "2,2" and "3,3", and the files are
                    // D:\dwg\part_1.pdf to D:\dwg\part_3.pdf.
                    regKey.SetValue("PDF_SHEET_TEXT_VALUE", k + "," + k);

                    pdf_path = path + "_" + k + ".pdf";
                    k++;

                    doc.Activate();
                    doc.SaveAs(pdf_path);
                }
                }
                finally
                {
                regKey.SetValue("PDF_PRINT_ALL_SHEETS", 1);
                }
            }
            regKey.Close();
        }

        /// <summary>
        /// Copies every page of each listed PDF into a new document in list order, then saves it to
        /// save_pdf_path. Example: files with 3 and 2 pages give a 5-page file, with the first
        /// file's pages first.
        /// </summary>
        private void Combine_Files()
        {
            FileName = "";

            PdfDocument TargetDoc = new PdfDocument();
            Pdf_File_List.Clear();

            for (int z = 0; z < Pdf_Path_List.Count; z++)
            {
                // PDFsharp copies pages from a document into another document only when the source
                // is opened in Import mode.
                Pdf_File_List.Add(PdfSharp.Pdf.IO.PdfReader.Open(Pdf_Path_List[z], PdfDocumentOpenMode.Import));
                for (int i = 0; i < Pdf_File_List[z].PageCount; i++)
                {
                    TargetDoc.AddPage(Pdf_File_List[z].Pages[i]);
                }
            }

            TargetDoc.Save(save_pdf_path);
            MessageBox.Show("Pdf 통합 완료");
        }

        /// <summary>
        /// Returns the application object: with one running instance it attaches and shows it; with
        /// none it creates a new hidden instance.
        /// </summary>
        private SolidEdgeFramework.Application Get_App()
        {
            edgeProcess.Initialize();
            edgeProcess = System.Diagnostics.Process.GetProcessesByName("Edge");
            SolidEdgeFramework.Application newApp = null;
            Type appType = Type.GetTypeFromProgID("SolidEdge.Application");

            if (edgeProcess.Length == 1)
            {
                try
                {
                    newApp = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
                    newApp.Visible = true;
                }
                catch (Exception e1)
                {
                    MessageBox.Show(e1.ToString());
                }
                return newApp;
            }

            else if (edgeProcess.Length > 1)
            {
                // With several instances running, the user chooses between killing every "Edge"
                // process and attaching to a running one.
                DialogResult result = MessageBox.Show("현재 SolidEdge Process가 " + edgeProcess.Length + "개가 실행 중입니다." + "\n" + "[확인]을 선택하시면 프로세스를 강제 종료 후 기능을 실행합니다." + "\n" + "[취소]를 선택하시면 프로세스 강제 종료 없이 기능을 실행합니다.", "Process 내 SolidEdge 실행여부 확인", MessageBoxButtons.OKCancel, MessageBoxIcon.Error);

                if (result == DialogResult.OK)
                {
                    edgeProcess = System.Diagnostics.Process.GetProcessesByName("Edge");

                    for (int i = 0; i < edgeProcess.Length; i++)
                    {
                        edgeProcess[i].Kill();
                    }
                }
                else
                {
                    try
                    {
                        // Cancel attaches to whichever instance GetActiveObject returns and keeps
                        // it hidden.
                        newApp = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
                        newApp.Visible = false;
                    }
                    catch (Exception e1)
                    {
                        MessageBox.Show(e1.ToString());
                    }
                    return newApp;
                }
            }
            else
            {
                try
                {
                    // Starts a new instance from the ProgID; a failure is shown and the method
                    // returns null.
                    newApp = (SolidEdgeFramework.Application)Activator.CreateInstance(Type.GetTypeFromProgID("SolidEdge.Application"));
                    newApp.Visible = false;
                }
                catch (Exception e1)
                {
                    MessageBox.Show(e1.ToString());
                }
                return newApp;
            }
            return newApp;
        }

        /// <summary>
        /// On close, if any "Edge" process is still running, the user is shown the count and the
        /// running instance is made visible.
        /// </summary>
        private void ExportManager_FormClosed(object sender, FormClosedEventArgs e)
        {
            edgeProcess = System.Diagnostics.Process.GetProcessesByName("Edge");
            SolidEdgeFramework.Application app;
            if (edgeProcess.Length != 0)
            {
                edgeProcess.Initialize();
                edgeProcess = System.Diagnostics.Process.GetProcessesByName("Edge");
                app = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
                DialogResult result = MessageBox.Show("현재 SolidEdge Process가 " + edgeProcess.Length + "개가 실행 중입니다." + "\n", "Process 내 SolidEdge 실행여부 확인", MessageBoxButtons.OK, MessageBoxIcon.Error);
                if (app.Visible != true)
                {
                    app.Visible = true;
                }
            }
            app = null;
            GC.Collect();
        }

        /// <summary>
        /// Writes both option values to the Global key; each argument is 1 unless it is passed.
        /// </summary>
        public void ChangePdfReg(int All_Sheet = 1, int All_Colore_Black = 1)
        {
            Microsoft.Win32.RegistryKey regKey = Registry.CurrentUser;
            regKey = Get_Reg(SEVersion, regKey);

            regKey.SetValue("PDF_PRINT_ALL_SHEETS", All_Sheet);
            regKey.SetValue("PDF_SAVE_ALL_COLORS_BLACK", All_Colore_Black);
            regKey.Close();
        }

        private void Set_Save_Path_Btn_Click(object sender, EventArgs e)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            // The filter is the label first and the pattern second; a name typed without an
            // extension gets ".pdf".
            sfd.Filter = "PDF|*.pdf";
            sfd.DefaultExt = "pdf";
            if (sfd.ShowDialog() == DialogResult.OK)
            {
                Save_Pdf_Path.ReadOnly = false;
                Save_Pdf_Path.Value = sfd.FileName;
                // Combine_Files writes to this field, while ExportBtn_Click checks only the text
                // box.
                save_pdf_path = sfd.FileName;
                Save_Pdf_Path.ReadOnly = true;
            }
        }

        private void FileGrid_CellChecked(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
        }

        private void Set_Value()
        {
            Microsoft.Win32.RegistryKey regKey = Registry.CurrentUser;
            regKey = Get_Reg(SEVersion, regKey);
            // The boxes only show what was read here; their handlers write the user's changes.
            Working_check.CheckedChanged -= Working_check_CheckedChanged;
            black_check.CheckedChanged -= black_check_CheckedChanged;

            try
            {
                // "1" and "2" both mean that all working sheets are saved; "2" also ticks
                // Individual_Check, the same value Individual_Save sets. A missing value makes
                // GetValue return null, ToString then throws, and the catch runs.
                if (regKey.GetValue("PDF_PRINT_ALL_SHEETS").ToString() == "1" || regKey.GetValue("PDF_PRINT_ALL_SHEETS").ToString() == "2")
                {
                    Save_All_Value = 1;
                    Working_check.Checked = true;
                    if (regKey.GetValue("PDF_PRINT_ALL_SHEETS").ToString() == "2")
                        Individual_Check.Checked = true;
                    else
                        Individual_Check.Checked = false;
                }
                else
                {
                    Save_All_Value = 0;
                    Working_check.Checked = false;
                }

                if (regKey.GetValue("PDF_SAVE_ALL_COLORS_BLACK").ToString() == "1")
                {
                    All_Black_Value = 1;
                    black_check.Checked = true;
                }
                else
                {
                    All_Black_Value = 0;
                    black_check.Checked = false;
                }
            }
            catch (Exception error1)
            {
                // The program cannot run without these values, so the catch exits after the
                // message.
                MessageBox.Show("레지스트리에 추가 되지 않은 속성 값이 있습니다. 최초 한 번 도면 파일을 PDF 파일로 저장 후 재 실행 해주세요.", "주의", MessageBoxButtons.OK, MessageBoxIcon.Error);

                Application.ExitThread();
                Environment.Exit(0);
            }
            // The handlers are attached again so that later user changes are written to the
            // registry.
            Working_check.CheckedChanged += Working_check_CheckedChanged;
            black_check.CheckedChanged += black_check_CheckedChanged;
        }

        /// <summary>
        /// Unchecking this box also unchecks Individual_Check, whose handler then does nothing
        /// because its box is unchecked.
        /// </summary>
        private void Working_check_CheckedChanged(object sender, EventArgs e)
        {
            if (Working_check.Checked)
            {
                Save_All_Value = 1;
            }
            else
            {
                Save_All_Value = 0;
                Individual_Check.Checked = false;
            }
            ChangePdfReg(Save_All_Value, All_Black_Value);
        }

        private void black_check_CheckedChanged(object sender, EventArgs e)
        {
            if (black_check.Checked)
            {
                All_Black_Value = 1;
            }
            else
            {
                All_Black_Value = 0;
            }
            ChangePdfReg(Save_All_Value, All_Black_Value);
        }

        /// <summary>
        /// Individual_Check may be on only while Working_check is on. Clearing it here runs this
        /// handler again, which does nothing because the box is now unchecked. This box writes no
        /// registry value and is read only at export time.
        /// </summary>
        private void Individual_Check_CheckedChanged(object sender, EventArgs e)
        {
            if (!Working_check.Checked)
            {
                if (Individual_Check.Checked)
                {
                    Individual_Check.Checked = false;
                    MessageBox.Show("모든 워킹 시트를 저장 할 경우에만 선택이 가능합니다.");
                }
            }
        }

        private void FileGrid_DragDrop(object sender, DragEventArgs e)
        {
            // Each dropped path goes through LoadDraftInGrid; the notice is shown after every
            // drop, even when every path was a draft.
            string[] files = (string[])e.Data.GetData(DataFormats.FileDrop);
            foreach (string file in files)
            {
                LoadDraftInGrid(file);
            }
            MessageBox.Show("드래프트 파일을 제외한 파일은 제외 됩니다.");
        }

        private void LoadDraftInGrid(string f)
        {
            bool listed = false;

            // EndsWith here is case-sensitive, so "X.DFT" is refused, unlike in File_Search. A
            // dropped folder is not searched.
            if (f.EndsWith(".dft"))
            {
                // A path is a duplicate only when it matches a listed path exactly, as a string.
                for (int i = 1; i < FileGrid.Rows.Count; i++)
                {
                    if (f == FileGrid[i, 1].ToString())
                    {
                        listed = true;
                        break;
                    }
                }
                if (!listed)
                {
                    Last_Row++;
                    FileGrid.Rows.InsertNode(Last_Row, 1);
                    FileGrid[Last_Row, 1] = f;
                    FileGrid.SetCellCheck(Last_Row, 1, C1.Win.C1FlexGrid.CheckEnum.Checked);
                }
            }
        }

        private void RemoveBtn_Click(object sender, EventArgs e)
        {
            draftDocument_list.Clear();
            // Setting the row count to 1 keeps only the header row. Last_Row returns to 0 so the next
            // insert lands at row 1.
            FileGrid.Rows.Count = 1;
            Last_Row = 0;
            // Dft_File_List stays null until the first folder search.
            if (Dft_File_List != null)
                Dft_File_List.Clear();
        }
    }
}
