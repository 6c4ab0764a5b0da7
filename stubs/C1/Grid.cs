// Stand-in for ComponentOne's C1FlexGrid: the grid control, its rows, columns and tree nodes.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    namespace Util.BaseControls
    {
        public enum BorderStyleEnum { None, FixedSingle, Fixed3D, Light3D, XpThemes }
    }

    /// <summary>What a row or column keeps per cell: value, check box, user data, style, image.</summary>
    internal class Cell
    {
        public object Data;
        public CheckEnum Check;
        public object UserData;
        public CellStyle Style;
        public Image Image;
    }

    public class RowCol
    {
        internal readonly C1FlexGrid grid;
        internal RowCol(C1FlexGrid grid) { this.grid = grid; }
        public object UserData { get; set; }
        public bool Visible { get; set; } = true;
        public CellStyle Style { get; set; }
        public bool AllowEditing { get; set; } = true;
        public string Name { get; set; }
        public string Caption { get; set; }
        public Type DataType { get; set; }
        /// <summary>
        /// Both alignments are only stored and nothing here reads them. The real grid places cell
        /// text and images by them.
        /// </summary>
        public TextAlignEnum TextAlign { get; set; }
        public ImageAlignEnum ImageAlign { get; set; }
    }

    public class Row : RowCol
    {
        internal readonly Dictionary<Column, Cell> cells = new Dictionary<Column, Cell>();
        internal int level = -1;
        internal Row(C1FlexGrid grid) : base(grid) { }
        public int Index => grid.Rows.IndexOf(this);
        public int Height { get; set; } = -1;
        public int HeightDisplay => Height < 0 ? grid.Rows.DefaultSize : Height;
        public bool IsNode { get => level >= 0; set => level = value ? Math.Max(level, 0) : -1; }
        public Node Node => IsNode ? new Node(this) : null;
        public object this[int col] { get => grid[Index, col]; set => grid[Index, col] = value; }
        public object this[string col] { get => grid[Index, col]; set => grid[Index, col] = value; }
    }

    public class Column : RowCol
    {
        internal Column(C1FlexGrid grid) : base(grid) { }
        public TextAlignEnum TextAlignFixed { get; set; }
        /// <summary>The choices an edit offers, separated by "|".</summary>
        public string ComboList { get; set; }
        public int Index => grid.Cols.IndexOf(this);
        public int Width { get; set; } = -1;
        public int WidthDisplay => Width < 0 ? grid.Cols.DefaultSize : Width;
    }

    /// <summary>A tree node: a row with a level; its parent is the nearest row above with a lower level.</summary>
    public class Node
    {
        internal Node(Row row) { Row = row; }
        public Row Row { get; }
        public int Level { get => Row.level; set => Row.level = value; }

        public Node Parent
        {
            get
            {
                for (int r = Row.Index - 1; r >= 0; r--)
                    if (Row.grid.Rows[r].IsNode && Row.grid.Rows[r].level < Level) return Row.grid.Rows[r].Node;
                return null;
            }
        }

        public override bool Equals(object obj) => obj is Node n && n.Row == Row;
        public override int GetHashCode() => Row.GetHashCode();
    }

    public abstract class RowColCollection<T> : IEnumerable<T> where T : RowCol
    {
        internal readonly C1FlexGrid grid;
        internal readonly List<T> items = new List<T>();
        int fixedCount;
        internal RowColCollection(C1FlexGrid grid) { this.grid = grid; }
        internal abstract T Create();

        public int Count
        {
            get => items.Count;
            set
            {
                while (items.Count < value) items.Add(Create());
                if (items.Count > value) items.RemoveRange(value, items.Count - value);
                grid.Invalidate();
            }
        }

        public int Fixed
        {
            get => fixedCount;
            set { fixedCount = value; if (Count < value) Count = value; }
        }

        public int DefaultSize { get; set; } = 20;
        public int MinSize { get; set; }
        public T this[int index] => items[index];
        public int IndexOf(T item) => items.IndexOf(item);
        public T Add() { var item = Create(); items.Add(item); grid.Invalidate(); return item; }
        public T Insert(int index) { var item = Create(); items.Insert(index, item); grid.Invalidate(); return item; }
        public void Remove(int index) { items.RemoveAt(index); grid.Invalidate(); }
        public IEnumerator<T> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 18; }
        internal override Row Create() => new Row(grid);

        /// <summary>Inserts a tree node row at index with the given level.</summary>
        public Node InsertNode(int index, int level)
        {
            var row = Insert(index);
            row.level = level;
            return row.Node;
        }
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 75; }
        internal override Column Create() => new Column(grid);
        public Column this[string name] => items.FirstOrDefault(c => c.Name == name);
    }

    public class GridTree
    {
        internal GridTree() { }
        public int Column { get; set; } = -1;
        /// <summary>
        /// The tree style is only stored, and no outline or expand buttons are drawn here, unlike
        /// the real grid.
        /// </summary>
        public TreeStyleFlags Style { get; set; }
    }
}
