// Stand-in for ComponentOne's C1FlexGrid (not served here): a grid control that keeps its cells,
// rows and columns, tree nodes, check boxes, user data and named styles, reads the ColumnInfo and
// StyleInfo texts of the forms' resources, and raises the events the parts handle. It draws plain
// text only.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue }
    public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    public enum ImageAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, Scale, Stretch, Tile, Hide }
    public enum CheckEnum { None, Checked, Unchecked, TSChecked, TSUnchecked, TSGrayed }
    public enum KeyActionEnum { None, MoveDown, MoveAcross, MoveAcrossOut }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn }
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum AllowFreezingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, Fixed, Spill, Nodes }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
    public enum HighLightEnum { Never, Always, WithFocus }
    public enum DropModeEnum { None, Manual }
    public enum ShowButtonsEnum { WithFocus, Always, WhenEditing }
    /// <summary>
    /// ComponentOne's HitTestTypeEnum has further kinds, such as ColumnResize and Checkbox; this
    /// stub has only these four.
    /// </summary>
    public enum HitTestTypeEnum { None, Cell, ColumnHeader, RowHeader }
    [Flags] public enum TreeStyleFlags { None = 0, Lines = 1, Symbols = 2, ButtonBar = 4, Leaf = 8, Simple = Lines | Symbols, Complete = Lines | Symbols | ButtonBar }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }

    public class RangeEventArgs : EventArgs
    {
        public RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
        public CellRange OldRange { get; }
        public CellRange NewRange { get; }
        public bool Cancel { get; set; }
    }

    public class HitTestInfo
    {
        internal HitTestInfo(int row, int column, HitTestTypeEnum type) { Row = row; Column = column; Type = type; }
        public int Row { get; }
        public int Column { get; }
        public HitTestTypeEnum Type { get; }
    }

    public class CellStyle
    {
        internal CellStyle(string name) { Name = name; }
        public string Name { get; }
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        public TextAlignEnum TextAlign { get; set; }
        public ImageAlignEnum ImageAlign { get; set; }
        public Type DataType { get; set; }
    }

    public class CellStyleCollection
    {
        readonly Dictionary<string, CellStyle> styles = new Dictionary<string, CellStyle>();
        /// <summary>
        /// Only styles already added are found. Normal, Fixed and Frozen exist here only once their
        /// property is first read, whereas ComponentOne's grid always holds its built-in styles, so
        /// Styles["Normal"] can give null in this stub.
        /// </summary>
        public CellStyle this[string name] => styles.TryGetValue(name, out var s) ? s : null;
        public CellStyle Add(string name) => styles.TryGetValue(name, out var s) ? s : styles[name] = new CellStyle(name);
        public CellStyle Normal => Add("Normal");
        public CellStyle Fixed => Add("Fixed");
        public CellStyle Frozen => Add("Frozen");
    }

    public struct CellRange
    {
        readonly C1FlexGrid grid;
        internal CellRange(C1FlexGrid grid, int r1, int c1, int r2, int c2) { this.grid = grid; r1_ = r1; c1_ = c1; r2_ = r2; c2_ = c2; }
        readonly int r1_, c1_, r2_, c2_;
        public int r1 => r1_;
        public int c1 => c1_;
        public int r2 => r2_;
        public int c2 => c2_;
        public int TopRow => Math.Min(r1_, r2_);
        public int BottomRow => Math.Max(r1_, r2_);
        public int LeftCol => Math.Min(c1_, c2_);
        public int RightCol => Math.Max(c1_, c2_);
        public object Data
        {
            get => grid[r1_, c1_];
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) grid[r, c] = value; }
        }
        public CellStyle Style
        {
            get => grid.GetCellStyle(r1_, c1_);
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) grid.SetCellStyle(r, c, value); }
        }
    }
}
