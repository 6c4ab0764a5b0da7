// Stand-in for ComponentOne's C1FlexGrid: the control itself.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public class C1FlexGrid : Control, ISupportInitialize
    {
        public C1FlexGrid()
        {
            Rows = new RowCollection(this);
            Cols = new ColumnCollection(this);
            Rows.Count = 1;
            Rows.Fixed = 1;
            Cols.Count = 1;
            Cols.Fixed = 1;
        }

        public RowCollection Rows { get; }
        public ColumnCollection Cols { get; }
        public CellStyleCollection Styles { get; } = new CellStyleCollection();
        public GridTree Tree { get; } = new GridTree();
        internal int TreeColumn => Tree.Column < 0 ? Cols.Fixed : Tree.Column;

        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowSortingEnum AllowSorting { get; set; }
        public AllowResizingEnum AllowResizing { get; set; }
        public AllowFreezingEnum AllowFreezing { get; set; }
        public AllowMergingEnum AllowMerging { get; set; }
        public bool AllowEditing { get; set; } = true;
        public KeyActionEnum KeyActionEnter { get; set; }
        public KeyActionEnum KeyActionTab { get; set; }
        public SelectionModeEnum SelectionMode { get; set; }
        public HighLightEnum HighLight { get; set; }
        public DropModeEnum DropMode { get; set; }
        public ShowButtonsEnum ShowButtons { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public Util.BaseControls.BorderStyleEnum BorderStyle { get; set; }
        public bool ExtendLastCol { get; set; }
        public ScrollBars ScrollBars { get; set; }

        public event RowColEventHandler AfterEdit, BeforeEdit, StartEdit, CellChanged, CellChecked;
        public event RangeEventHandler AfterSelChange, BeforeSelChange, BeforeRowColChange;

        Cell CellAt(int row, int col, bool create)
        {
            var r = Rows[row];
            var c = Cols[col];
            if (!r.cells.TryGetValue(c, out var cell) && create) r.cells[c] = cell = new Cell();
            return cell;
        }

        public object this[int row, int col]
        {
            get => CellAt(row, col, false)?.Data;
            set
            {
                CellAt(row, col, true).Data = value;
                CellChanged?.Invoke(this, new RowColEventArgs(row, col));
                Invalidate();
            }
        }

        public object this[int row, string col]
        {
            get => this[row, Cols[col].Index];
            set => this[row, Cols[col].Index] = value;
        }

        /// <summary>
        /// Display text here is the value passed through Convert.ToString alone, so a null value
        /// gives an empty string. The real grid applies the column's Format and data map to build
        /// the display text.
        /// </summary>
        public string GetDataDisplay(int row, int col) => Convert.ToString(this[row, col]);

        public void SetCellCheck(int row, int col, CheckEnum check) { CellAt(row, col, true).Check = check; Invalidate(); }
        public CheckEnum GetCellCheck(int row, int col) => CellAt(row, col, false)?.Check ?? CheckEnum.None;
        public void SetUserData(int row, int col, object data) => CellAt(row, col, true).UserData = data;
        public object GetUserData(int row, int col) => CellAt(row, col, false)?.UserData;
        public void SetCellImage(int row, int col, Image image) { CellAt(row, col, true).Image = image; Invalidate(); }
        public Image GetCellImage(int row, int col) => CellAt(row, col, false)?.Image;
        public void SetCellStyle(int row, int col, CellStyle style) => CellAt(row, col, true).Style = style;
        public void SetCellStyle(int row, int col, string style) => SetCellStyle(row, col, Styles.Add(style));
        public CellStyle GetCellStyle(int row, int col) => CellAt(row, col, false)?.Style;
        public CellRange GetCellRange(int row, int col) => new CellRange(this, row, col, row, col);
        public CellRange GetCellRange(int row1, int col1, int row2, int col2) => new CellRange(this, row1, col1, row2, col2);

        /// <summary>Raises CellChecked as a user's click on a check box does, after toggling it.</summary>
        protected virtual void OnCellChecked(int row, int col)
        {
            SetCellCheck(row, col, GetCellCheck(row, col) == CheckEnum.Checked ? CheckEnum.Unchecked : CheckEnum.Checked);
            CellChecked?.Invoke(this, new RowColEventArgs(row, col));
        }

        /// <summary>Raises AfterEdit as the end of a user's edit of a cell does.</summary>
        public void FinishEditing(int row, int col, object value)
        {
            var args = new RowColEventArgs(row, col);
            BeforeEdit?.Invoke(this, args);
            if (args.Cancel) return;
            StartEdit?.Invoke(this, args);
            if (args.Cancel) return;
            this[row, col] = value;
            AfterEdit?.Invoke(this, args);
        }

        int row = -1, col = -1, rowSel = -1, colSel = -1;
        public int Row { get => row; set => Select(value, col < 0 ? Cols.Fixed : col); }
        public int Col { get => col; set => Select(row < 0 ? Rows.Fixed : row, value); }
        public int RowSel { get => rowSel; set => Select(row, col, value, colSel); }
        public int ColSel { get => colSel; set => Select(row, col, rowSel, value); }
        public CellRange Selection => new CellRange(this, row, col, rowSel, colSel);

        public void Select(int row, int col) => Select(row, col, row, col);

        public void Select(int row1, int col1, int row2, int col2)
        {
            var oldRange = Selection;
            var newRange = new CellRange(this, row1, col1, row2, col2);
            var args = new RangeEventArgs(oldRange, newRange);
            BeforeSelChange?.Invoke(this, args);
            if (row1 != row || col1 != col) BeforeRowColChange?.Invoke(this, args);
            if (args.Cancel) return;
            row = row1; col = col1; rowSel = row2; colSel = col2;
            AfterSelChange?.Invoke(this, args);
            Invalidate();
        }

        public HitTestInfo HitTest(Point point) => HitTest(point.X, point.Y);

        /// <summary>
        /// Rows and columns are counted from the control's top-left corner, with no scroll offset.
        /// The real grid takes its scroll position into account. A point past the last visible row
        /// or column gives type None.
        /// </summary>
        public HitTestInfo HitTest(int x, int y)
        {
            int r = -1, c = -1;
            for (int i = 0, top = 0; i < Rows.Count; i++)
            {
                if (!Rows[i].Visible) continue;
                top += Rows[i].HeightDisplay;
                if (y < top) { r = i; break; }
            }
            for (int i = 0, left = 0; i < Cols.Count; i++)
            {
                if (!Cols[i].Visible) continue;
                left += Cols[i].WidthDisplay;
                if (x < left) { c = i; break; }
            }
            var type = r < 0 || c < 0 ? HitTestTypeEnum.None
                : r < Rows.Fixed ? HitTestTypeEnum.ColumnHeader
                : c < Cols.Fixed ? HitTestTypeEnum.RowHeader : HitTestTypeEnum.Cell;
            return new HitTestInfo(r, c, type);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var hit = HitTest(e.X, e.Y);
            if (hit.Type == HitTestTypeEnum.Cell)
            {
                Select(hit.Row, hit.Column);
                if (GetCellCheck(hit.Row, hit.Column) != CheckEnum.None) OnCellChecked(hit.Row, hit.Column);
            }
            base.OnMouseDown(e);
        }

        /// <summary>The first row from startRow whose text in col equals text; -1 if none.</summary>
        public int FindRow(string text, int startRow, int col, bool caseSensitive)
        {
            for (int r = Math.Max(startRow, 0); r < Rows.Count; r++)
                if (string.Equals(GetDataDisplay(r, col), text, caseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase)) return r;
            return -1;
        }

        public void Clear() { foreach (var r in Rows) r.cells.Clear(); Invalidate(); }
        public void AutoSizeCols() => AutoSizeCols(0, Cols.Count - 1, 0);

        /// <summary>Widens columns col1..col2 to their longest text, plus extra pixels.</summary>
        public void AutoSizeCols(int col1, int col2, int extraSpace)
        {
            for (int c = col1; c <= col2 && c < Cols.Count; c++)
                Cols[c].Width = Enumerable.Range(0, Rows.Count).Select(r => TextRenderer.MeasureText(GetDataDisplay(r, c), Font).Width).DefaultIfEmpty(0).Max() + extraSpace;
        }
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>
        /// The column layout as the forms' resources hold it: "count,fixed,...,Columns:" then each
        /// column as index{Name:"..";Caption:"..";Width:..;Visible:False;...} separated by tabs.
        /// </summary>
        public string ColumnInfo
        {
            // Reading gives only the column count and the fixed count, not the column layout that
            // the setter parses. The real grid's getter returns the full layout string.
            get => Cols.Count + "," + Cols.Fixed;
            set
            {
                var head = value.Split(new[] { "Columns:" }, 2, StringSplitOptions.None);
                var numbers = head[0].Split(',');
                if (int.TryParse(numbers[0], out int count)) Cols.Count = count;
                if (numbers.Length > 1 && int.TryParse(numbers[1], out int fixedCount)) Cols.Fixed = fixedCount;
                if (head.Length < 2) return;
                foreach (Match m in Regex.Matches(head[1], @"(\d+)\{([^}]*)\}"))
                {
                    int index = int.Parse(m.Groups[1].Value);
                    if (index >= Cols.Count) Cols.Count = index + 1;
                    var column = Cols[index];
                    foreach (Match p in Regex.Matches(m.Groups[2].Value, @"(\w+):(""[^""]*""|[^;]*);"))
                    {
                        string v = p.Groups[2].Value.Trim('"');
                        switch (p.Groups[1].Value)
                        {
                            case "Name": column.Name = v; break;
                            case "Caption": column.Caption = v; this[0, index] = v; break;
                            case "Width": column.Width = int.Parse(v); break;
                            case "Visible": column.Visible = !v.Equals("False", StringComparison.OrdinalIgnoreCase); break;
                            case "AllowEditing": column.AllowEditing = !v.Equals("False", StringComparison.OrdinalIgnoreCase); break;
                            case "Style": column.Style = Styles.Add(v); break;
                            case "DataType": column.DataType = Type.GetType(v); break;
                        }
                    }
                }
            }
        }

        /// <summary>The named styles as the forms' resources hold them: Name{...} separated by tabs.</summary>
        public string StyleInfo
        {
            // Reading always gives an empty string, unlike the real grid, which returns its styles
            // in this form. The setter keeps only each style's name and drops its settings.
            get => "";
            set
            {
                foreach (Match m in Regex.Matches(value, @"([\w.]+)\{([^}]*)\}"))
                    Styles.Add(m.Groups[1].Value);
            }
        }

        /// <summary>
        /// Only grid lines, check marks shown as text, and cell text in the control's font are
        /// drawn, from the top-left with no scrolling. Cell styles, images and alignment are not
        /// used, unlike the real grid.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            int top = 0;
            for (int r = 0; r < Rows.Count && top < Height; r++)
            {
                if (!Rows[r].Visible) continue;
                int left = 0;
                for (int c = 0; c < Cols.Count && left < Width; c++)
                {
                    if (!Cols[c].Visible) continue;
                    var rect = new Rectangle(left, top, Cols[c].WidthDisplay, Rows[r].HeightDisplay);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, rect);
                    string text = (GetCellCheck(r, c) == CheckEnum.Checked ? "[x] " : GetCellCheck(r, c) == CheckEnum.Unchecked ? "[ ] " : "") + GetDataDisplay(r, c);
                    TextRenderer.DrawText(e.Graphics, text, Font, rect, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    left += rect.Width;
                }
                top += Rows[r].HeightDisplay;
            }
            base.OnPaint(e);
        }
    }
}
