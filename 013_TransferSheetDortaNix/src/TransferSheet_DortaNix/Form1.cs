/*
 * Lists the working sheets of every open Solid Edge draft in a tree grid, lets the user pick one,
 * and pastes its contents into a new sheet of each checked draft. The constructor attaches to a
 * running Solid Edge instance and fills both grids. A click in the sheet tree sets the shared
 * fields target_doc and copy_sheet. The paste button then reads those fields, checks its inputs,
 * and for each checked draft calls Copy_sheet and then Paste_sheet, so a sheet must be chosen
 * before pasting.
 */
using System;
using System.Collections.Generic;
using SolidEdgeDraft;
using SolidEdgeFrameworkSupport;
using System.Runtime.InteropServices;
using System.Linq;
using System.Windows.Forms;
using System.Diagnostics;
using SolidEdgeFramework;
using C1.Win.C1FlexGrid;
using System.Net;

namespace TransferSheet_DortaNix
{
    public partial class Form1 : C1.Win.C1Ribbon.C1RibbonForm
    {
        /// <summary>
        /// These command IDs are cast to SolidEdgeCommandConstants and passed to StartCommand in
        /// Copy_sheet, in the order select-all and then copy.
        /// </summary>
        private const int SelectAllCommandId = 10192;
        private const int EditCopyCommandId = 57634;

        private SolidEdgeFramework.Application application = null;
        private SolidEdgeFramework.Documents docs = null;

        /// <summary>
        /// Filled by Fill_Sheet_List and rebuilt on each refill; no other method reads it.
        /// </summary>
        private List<SolidEdgeDraft.DraftDocument> dft_doc_list = new List<SolidEdgeDraft.DraftDocument>();
        private List<SolidEdgeDraft.Sheet> dft_sheet_list = new List<SolidEdgeDraft.Sheet>();

        /// <summary>
        /// Set by Sheet_List_MouseClick and read by the paste path. copy_sheet is a sheet of
        /// target_doc, so both must come from the same click.
        /// </summary>
        private SolidEdgeDraft.Sheet copy_sheet = null;
        private SolidEdgeDraft.DraftDocument target_doc = null;
        
        private Process[] edgeProcess = null;

        /// <summary>
        /// Next free grid row; it starts at 1 because the grids begin with one fixed header row
        /// (Rows.Count = 1).
        /// </summary>
        private int Sheets_Row_Count = 1;
        /// <summary>
        /// Never reset, so Fill_Draft_List gives correct row indexes only on its first call, which
        /// comes from the constructor.
        /// </summary>
        private int Drafts_Row_Count = 1;

        public static string SEVersion = "";

        public Form1()
        {
            // Must run first: the grid properties set below need the controls that
            // InitializeComponent creates.
            InitializeComponent();

            edgeProcess = Process.GetProcessesByName("Edge");
            application = Get_App();

            // Get_App returns null when no process named "Edge" is found, when GetActiveObject
            // fails, or after the user chooses to kill the processes. The form exits at once in
            // each of these cases.
            if (application == null)
            {
                MessageBox.Show("SolidEdge가 실행 중이지 않습니다.");
                System.Environment.Exit(0);
            }

            docs = application.Documents;

            Sheet_List.ExtendLastCol = true;
            Draft_List.ExtendLastCol = true;

            // Tree symbols go in column 0 and names in column 1. Node.Level 0 marks a draft row
            // and level 1 a sheet row; Sheet_List_MouseClick depends on these levels.
            Sheet_List.Tree.Column = 0;
            Sheet_List.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols | C1.Win.C1FlexGrid.TreeStyleFlags.Lines;

            Sheet_List.AllowMerging = AllowMergingEnum.Nodes;

            Fill_Sheet_List();
            Fill_Draft_List();
        }

        /// <summary>
        /// Rebuilds the tree. Each draft gets a level-0 row, followed by one level-1 row for each
        /// sheet in its working sections. Example: drafts A (two working sheets) and B (one) fill
        /// rows 1 to 5 as A, A's sheets, B, B's sheet.
        /// </summary>
        private void Fill_Sheet_List()
        {
            Sheet_List.Clear();
            Sheet_List.Rows.Count = 1;
            Sheets_Row_Count = 1;
            dft_doc_list.Clear();

            for (int i = 1; i <= docs.Count; i++)
            {
                // Solid Edge collections are 1-based. A document is kept when its Type renders as
                // "2".
                if (docs.Item(i).Type.ToString() == "2")
                {
                    dft_doc_list.Add(docs.Item(i));
                }
            }

            for (int i = 0; i < dft_doc_list.Count; i++)
            {
                Sheet_List.Rows.Add();
                Sheet_List[Sheets_Row_Count, 1] = dft_doc_list[i].Name;
                Sheet_List.Rows[Sheets_Row_Count].IsNode = true;
                Sheet_List.Rows[Sheets_Row_Count].Node.Level = 0;
                Sheets_Row_Count++;

                for (int j = 1; j <= dft_doc_list[i].Sections.Count; j++)
                {
                    // Sheets in sections of any other type are left out, so only working sheets
                    // can be chosen for copying.
                    if (dft_doc_list[i].Sections.Item(j).Type == SheetSectionTypeConstants.igWorkingSection)
                    {
                        for (int k = 1; k <= dft_doc_list[i].Sections.Item(j).Sheets.Count; k++)
                        {
                            Sheet_List.Rows.Add();
                            Sheet_List[Sheets_Row_Count, 1] = dft_doc_list[i].Sections.Item(j).Sheets.Item(k).Name;
                            Sheet_List.Rows[Sheets_Row_Count].IsNode = true;
                            Sheet_List.Rows[Sheets_Row_Count].Node.Level = 1;
                            Sheets_Row_Count++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds one row per open document with the same Type test as Fill_Sheet_List. Each row gets
        /// an unchecked checkbox in column 1, which Paste_Button_Click reads to choose paste
        /// targets.
        /// </summary>
        private void Fill_Draft_List()
        {
            for (int i = 1; i <= docs.Count; i++)
            {
                if (docs.Item(i).Type.ToString() == "2")
                {
                    Draft_List.Rows.Add();
                    Draft_List[Drafts_Row_Count, 1] = docs.Item(i).Name;
                    Draft_List.SetCellCheck(Drafts_Row_Count, 1, CheckEnum.Unchecked);
                    Drafts_Row_Count++;
                }
            }
        }

        /// <summary>
        /// Takes the "date" header of a web response, parses it as UTC, and compares it with a
        /// fixed deadline. It ends the process once the deadline has passed and warns when fewer
        /// than 4 whole days remain. Any failure, including no network, also ends the process.
        /// </summary>
        private void TimeCheck()
        {
            DateTime _internetTime = DateTime.MinValue;

            // test 만료일
            DateTime deadLine = new DateTime(2020, 01, 02);

            try
            {
                using (WebResponse _tResponse = WebRequest.Create("http://www.google.com").GetResponse())
                {
                    _internetTime = DateTime.ParseExact(_tResponse.Headers["date"], "ddd, dd MMM yyyy HH:mm:ss 'GMT'", System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat, System.Globalization.DateTimeStyles.AssumeUniversal);
                }

                if (_internetTime > deadLine)
                {
                    MessageBox.Show("사용 가능 기간이 만료 되었습니다.\n" + "사용 가능 기간 : " + deadLine.ToString());
                    System.Windows.Forms.Application.ExitThread();
                    System.Environment.Exit(0);
                }
                else
                {
                    TimeSpan tSpan = deadLine - _internetTime;
                    if (tSpan.Days < 4)
                    {
                        MessageBox.Show(deadLine.ToString("yyyy-MM-dd") + " 까지 사용이 가능합니다.");
                    }
                }
            }
            catch (Exception)
            {
                MessageBox.Show("인터넷 연결이 필요합니다.");
                System.Windows.Forms.Application.ExitThread();
                System.Environment.Exit(0);
            }
        }

        /// <summary>
        /// Counts processes named "Edge". With exactly one, it attaches to that process's running
        /// automation object. With more than one, the user either kills them all (and se_app stays
        /// null) or attaches anyway. With none, it returns null.
        /// </summary>
        private SolidEdgeFramework.Application Get_App()
        {
            edgeProcess.Initialize();
            edgeProcess = Process.GetProcessesByName("Edge");
            SolidEdgeFramework.Application se_app = null;
            Type type = Type.GetTypeFromProgID("SolidEdge.Application");

            if (edgeProcess.Length == 1)
            {
                try
                {
                    se_app = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
                    se_app.Visible = true;
                }
                catch (Exception e)
                {
                    MessageBox.Show(e.ToString());
                }

                return se_app;
            }
            else if (edgeProcess.Length > 1)
            {
                DialogResult result = MessageBox.Show("현재 SolidEdge Process가 " + edgeProcess.Length.ToString() + "개가 실행 중입니다.\n[확인]을 선택하시면 프로세스를 강제 종료 후 기능을 실행합니다.\n[취소]를 선택하시면 프로세스 강제 종료 없이 기능을 실행합니다.",
                                                                            "Process 내 SolidEdge 실행여부 확인",
                                                                            MessageBoxButtons.OKCancel,
                                                                            MessageBoxIcon.Error);
                // Takes a fresh process list before killing, so processes started while the dialog
                // was open are killed too.
                if (result == System.Windows.Forms.DialogResult.OK)
                {
                    edgeProcess = Process.GetProcessesByName("Edge");

                    for (int i = 0; i < edgeProcess.Length; i++)
                    {
                        edgeProcess[i].Kill();
                    }
                }
                else
                {
                    try
                    {
                        se_app = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
                        se_app.Visible = true;
                    }
                    catch (Exception e)
                    {
                        MessageBox.Show(e.ToString());
                    }

                    return se_app;
                }
            }

            return se_app;
        }

        /// <summary>
        /// A click on a level-1 (sheet) row resolves the draft name from the parent node's row,
        /// then looks up that document and sheet by name. With duplicate names the last match wins.
        /// Clicks on level-0 rows leave the previous selection in place.
        /// </summary>
        private void Sheet_List_MouseClick(object sender, MouseEventArgs e)
        {
            int _row = 0;
            int _col = 0;

            // Without mouse event data, _row and _col stay 0, which points at the header row,
            // whose column-0 cell is empty.
            if (e != null)
            {
                var hitTestInfo = Sheet_List.HitTest(e.Location);

                _row = hitTestInfo.Row;
                _col = hitTestInfo.Column;
            }

            if (_row >= 0 && _col >= 0 && Sheet_List[_row, _col] != null)
            {
                if (Sheet_List.Rows[_row].Node.Level == 1)
                {
                    // The box is unlocked only while its text is set and is always left read-only
                    // afterwards.
                    Copy_Textbox.ReadOnly = false;
                    Copy_Textbox.Text = "Draft : " + Sheet_List[Sheet_List.Rows[_row].Node.Parent.Row.Index, _col] + " / Sheet : " + Sheet_List[_row, _col];

                    for (int i = 1; i <= docs.Count; i++)
                    {
                        if (Sheet_List[Sheet_List.Rows[_row].Node.Parent.Row.Index, _col].ToString() == docs.Item(i).Name)
                        {
                            target_doc = docs.Item(i);
                        }
                    }

                    if (target_doc != null)
                    {
                        for (int i = 1; i <= target_doc.Sheets.Count; i++)
                        {
                            if (Sheet_List[_row, _col].ToString() == target_doc.Sheets.Item(i).Name)
                            {
                                copy_sheet = target_doc.Sheets.Item(i);
                            }
                        }
                    }

                    Copy_Textbox.ReadOnly = true;
                }
            }
        }

        /// <summary>
        /// Steps in order: a sheet must be chosen, at least one draft must be checked, a name must
        /// be entered, and the source sheet's background must be visible. The source draft must be
        /// saved, and no checked draft may already hold a sheet with that name. Only then does it
        /// paste into every target.
        /// </summary>
        private void Paste_Button_Click(object sender, EventArgs e)
        {
            List<SolidEdgeDraft.DraftDocument> paste_target_list = new List<SolidEdgeDraft.DraftDocument>();

            if (copy_sheet == null)
            {
                MessageBox.Show("복사할 대상 시트가 없습니다.");
                return;
            }
            else
            {
                // Row 0 is the header, so checkbox rows start at 1.
                for (int i = 1; i < Draft_List.Rows.Count; i++)
                {
                    var check = Draft_List.GetCellCheck(i, 1);

                    if (check == CheckEnum.Checked)
                    {
                        for (int j = 1; j <= docs.Count; j++)
                        {
                            if (Draft_List[i, 1].ToString() == docs.Item(j).Name)
                            {
                                paste_target_list.Add(docs.Item(j));
                            }
                        }
                    }
                }

                if (paste_target_list.Count == 0)
                {
                    MessageBox.Show("붙여넣을 대상 드래프트가 없습니다.");
                    return;
                }

                if (copied_name.Text == null || copied_name.Text == string.Empty)
                {
                    MessageBox.Show("붙여넣을 시트의 이름을 입력해 주십시요.");
                    copied_name.Select();
                    return;
                }
                else
                {
                    if (!copy_sheet.BackgroundVisible)
                    {
                        MessageBox.Show("복사할 시트에 배경 시트가 없거나 배경 표시 옵션이 꺼져있습니다.");
                        return;
                    }
                    else
                    {
                        // An unsaved document's FullName equals its bare Name, and Paste_sheet
                        // needs a real file path for ReplaceBackground.
                        if (target_doc.FullName == target_doc.Name)
                        {
                            MessageBox.Show("드래프트가 저장되어 있지 않습니다. 저장 후 사용하세요.");
                            return;
                        }
                        else
                        {
                            // All targets are checked before any paste, so one name clash stops
                            // the whole batch and nothing is pasted.
                            for (int i = 0; i < paste_target_list.Count; i++)
                            {
                                for (int j = 1; j <= paste_target_list[i].Sheets.Count; j++)
                                {
                                    if (copied_name.Text == paste_target_list[i].Sheets.Item(j).Name)
                                    {
                                        MessageBox.Show("이름이 같은 시트가 이미 존재합니다.");
                                        return;
                                    }
                                }
                            }

                            // Paste_sheet activates another document, so the source is copied
                            // again before each paste. A failure is shown and the loop moves on to
                            // the next target.
                            for (int i = 0; i < paste_target_list.Count; i++)
                            {
                                try
                                {
                                    Copy_sheet();
                                    System.Threading.Thread.Sleep(100);
                                    Paste_sheet(paste_target_list[i]);
                                }
                                catch (Exception _e)
                                {
                                    MessageBox.Show(_e.ToString());
                                }
                            }

                            MessageBox.Show("작업이 완료 되었습니다. 뷰와 3D 링크를 확인하여 주십시요.","주의",MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            // Refreshes the tree so the new sheets can be picked; the draft grid
                            // is not rebuilt.
                            Fill_Sheet_List();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Activates the source document and then its sheet, so the select and copy commands act on
        /// that sheet.
        /// </summary>
        private void Copy_sheet()
        {
            target_doc.Activate();
            copy_sheet.Activate();

            application.StartCommand((SolidEdgeCommandConstants)SelectAllCommandId);
            application.StartCommand((SolidEdgeCommandConstants)EditCopyCommandId);
            // Started after the copy.
            application.StartCommand(SolidEdgeCommandConstants.sePartSelectCommand);
        }

        /// <summary>
        /// Adds the named working sheet to doc and sizes it like the source background. The sheet
        /// is linked to a background sheet named after the source sheet plus "_Bg", which is reused
        /// if present. The copied content is then pasted through the first window of the active
        /// document.
        /// </summary>
        private void Paste_sheet(DraftDocument doc)
        {
            Sheet n_sheet = null;
            Sheet n_back_sheet = null;
            Sheet target_back_sheet = null;

            double sheetWidth = 0;
            double sheetHeight = 0;

            bool isExist = false;

            doc.Activate();
            // Activated before the paste so the pasted content lands on the new sheet.
            n_sheet = doc.Sheets.AddSheet(copied_name.Text, SheetSectionTypeConstants.igWorkingSection);
            n_sheet.Activate();
            
            target_back_sheet = copy_sheet.Background;

            sheetHeight = target_back_sheet.SheetSetup.SheetHeight;
            sheetWidth = target_back_sheet.SheetSetup.SheetWidth;

            for (int i = 1; i <= doc.Sheets.Count; i++)
            {
                System.Threading.Thread.Sleep(100);

                // Example: copying "Sheet1" into a draft that already has the background
                // "Sheet1_Bg" reuses it, so a later paste from that source sheet makes no second
                // background.
                if (doc.Sheets.Item(i).SectionType == SheetSectionTypeConstants.igBackgroundSection)
                {
                    if (doc.Sheets.Item(i).Name == copy_sheet.Name + "_Bg")
                    {
                        isExist = true;
                        n_back_sheet = doc.Sheets.Item(i);
                    }
                }
            }

            // Only a newly created background gets its content from the source file and its size
            // set; a reused one keeps its current setup.
            if (!isExist)
            {
                n_back_sheet = doc.Sheets.AddSheet(copy_sheet.Name + "_Bg", SheetSectionTypeConstants.igBackgroundSection);
                n_back_sheet.ReplaceBackground(target_doc.FullName, target_back_sheet.Name);
                n_back_sheet.SheetSetup.SheetWidth = sheetWidth;
                n_back_sheet.SheetSetup.SheetHeight = sheetHeight;
            }

            n_sheet.Background = n_back_sheet;
            n_sheet.SheetSetup.SheetWidth = sheetWidth;
            n_sheet.SheetSetup.SheetHeight = sheetHeight;

            // doc was activated above, so ActiveDocument is the paste target here.
            Windows wins = application.ActiveDocument.Windows;
            SheetWindow n_win = wins.Item(1);

            n_win.Paste();
            // Waits after the paste before the caller moves on to the next target.
            System.Threading.Thread.Sleep(1000);
        }
    }
}
