// Stand-in for the ElTabelle grid (namespace GrapeCity.Win.ElTabelle) that 003 calls, written for
// this program: the positions, ranges, cells, enums and event arguments its code uses.
using System;
using System.Drawing;
using System.Globalization;

namespace GrapeCity.Win.ElTabelle
{
    /// <summary>A cell address: column and row, both 0-based.</summary>
    public class Position
    {
        public Position(int column, int row)
        {
            Column = column;
            Row = row;
        }

        /// <summary>A spreadsheet address such as "A1" or "AB12": column letters, 1-based row number.</summary>
        public Position(string address)
        {
            int i = 0, col = 0;
            string s = (address ?? "").Trim().ToUpperInvariant();
            while (i < s.Length && s[i] >= 'A' && s[i] <= 'Z') col = col * 26 + (s[i++] - 'A' + 1);
            int row;
            if (i == 0 || !int.TryParse(s.Substring(i), NumberStyles.None, CultureInfo.InvariantCulture, out row) || row < 1)
                throw new FormatException("Not a cell address: " + address);
            Column = col - 1;
            Row = row - 1;
        }

        public int Column { get; }
        public int Row { get; }
    }

    /// <summary>A block of cells from (column1, row1) to (column2, row2), corners in either order.</summary>
    public class Range
    {
        public Range(int column1, int row1, int column2, int row2)
        {
            Left = Math.Min(column1, column2);
            Right = Math.Max(column1, column2);
            Top = Math.Min(row1, row2);
            Bottom = Math.Max(row1, row2);
        }

        internal int Left { get; }
        internal int Top { get; }
        internal int Right { get; }
        internal int Bottom { get; }

        internal bool Contains(int column, int row) => column >= Left && column <= Right && row >= Top && row <= Bottom;

        internal bool Intersects(Range other) =>
            other.Left <= Right && other.Right >= Left && other.Top <= Bottom && other.Bottom >= Top;
    }

    public enum SortOrder
    {
        /// <summary>The key takes no part in the sort.</summary>
        None = 0,
        Ascending = 1,
        Descending = 2,
        Asc = Ascending,
        /// <summary>Same as None: the column keeps no order of its own.</summary>
        Default = None
    }

    /// <summary>One key of Sheet.Sort: the column, whether case counts, and the order.</summary>
    public class SortItem
    {
        public SortItem(int column, bool caseSensitive, SortOrder order)
        {
            Column = column;
            CaseSensitive = caseSensitive;
            Order = order;
        }

        internal int Column { get; }
        internal bool CaseSensitive { get; }
        internal SortOrder Order { get; }
    }

    /// <summary>What the user may edit. 許可しない and CustomEdit: nothing (cells change only by code);
    /// Text, Update and TableEdit: every cell that is not locked.</summary>
    public enum EditType
    {
        許可しない,
        Text,
        Update,
        TableEdit,
        CustomEdit
    }

    /// <summary>What Sheet.Clear resets: All = values, colours, border lines, locks and merges; Color = back and fore colours.</summary>
    public enum DataTransferMode
    {
        All = 0,
        Color = 1
    }

    public enum BorderLineStyle
    {
        細線,
        LargeDotted
    }

    /// <summary>Which edges SetBorder draws; both values draw every edge of every cell in the range.</summary>
    public enum Borders
    {
        All,
        AllCellBorders
    }

    public enum CellLocation
    {
        TopLeft
    }

    public class BorderLine
    {
        public BorderLine(Color color, BorderLineStyle style)
        {
            Color = color;
            Style = style;
        }

        internal Color Color { get; }
        internal BorderLineStyle Style { get; }
    }

    /// <summary>One cell of a Sheet; reads and writes go straight to the grid.</summary>
    public class Cell
    {
        private readonly Sheet sheet;
        private readonly int column, row;

        internal Cell(Sheet sheet, int column, int row)
        {
            if (column < 0 || column >= sheet.MaxColumns) throw new ArgumentOutOfRangeException(nameof(column));
            if (row < 0 || row >= sheet.MaxRows) throw new ArgumentOutOfRangeException(nameof(row));
            this.sheet = sheet;
            this.column = column;
            this.row = row;
        }

        public object Value
        {
            get { return sheet.Grid[column, row].Value; }
            set { sheet.SetValue(column, row, value); }
        }

        /// <summary>The value as text; an empty cell gives "".</summary>
        public string Text
        {
            get { return Convert.ToString(Value, CultureInfo.CurrentCulture) ?? ""; }
            set { sheet.SetValue(column, row, value); }
        }

        public Color BackColor
        {
            get { return sheet.Grid[column, row].Style.BackColor; }
            set { sheet.Grid[column, row].Style.BackColor = value; }
        }

        /// <summary>A locked cell cannot be edited by the user.</summary>
        public bool Lock
        {
            get { return sheet.Grid[column, row].ReadOnly; }
            set { sheet.Grid[column, row].ReadOnly = value; }
        }
    }

    public class ClickEventArgs : EventArgs
    {
        public ClickEventArgs(int column) { Column = column; }
        public int Column { get; }
    }

    public class ValueChangedEventArgs : EventArgs
    {
        public ValueChangedEventArgs(Position position) { Position = position; }
        public Position Position { get; }
    }

    public class LeaveCellEventArgs : EventArgs
    {
    }

    public class LeaveEditEventArgs : EventArgs
    {
    }
}
