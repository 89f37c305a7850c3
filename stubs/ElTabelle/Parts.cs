// Stand-in for the ElTabelle grid (namespace GrapeCity.Win.ElTabelle) that 003 calls, written for
// this program: the rows, columns, headers and footers of a Sheet.
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace GrapeCity.Win.ElTabelle
{
    public class RowCollection
    {
        private readonly Sheet sheet;
        internal RowCollection(Sheet sheet) { this.sheet = sheet; }
        public Row this[int row] => new Row(sheet, row);
        public int Count => sheet.MaxRows;
    }

    public class Row
    {
        private readonly Sheet sheet;
        private readonly int index;
        internal Row(Sheet sheet, int index) { this.sheet = sheet; this.index = index; }

        /// <summary>Height in pixels; a row not yet added reports the height new rows get.</summary>
        public int Height
        {
            get { return index < sheet.MaxRows ? sheet.Grid.Rows[index].Height : sheet.Grid.RowTemplate.Height; }
            set { sheet.Grid.Rows[index].Height = value; }
        }

        /// <summary>True when the whole row or any of its cells is selected.</summary>
        public bool Selected =>
            index < sheet.MaxRows && (sheet.Grid.Rows[index].Selected
                                      || sheet.Grid.SelectedCells.Cast<DataGridViewCell>().Any(c => c.RowIndex == index));

        public object Tag
        {
            get { return sheet.Grid.Rows[index].Tag; }
            set { sheet.Grid.Rows[index].Tag = value; }
        }
    }

    public class ColumnCollection
    {
        private readonly Sheet sheet;
        internal ColumnCollection(Sheet sheet) { this.sheet = sheet; }
        public Column this[int column] => new Column(sheet.Grid.Columns[column]);
        public int Count => sheet.MaxColumns;
    }

    public class Column
    {
        private readonly DataGridViewColumn column;
        internal Column(DataGridViewColumn column) { this.column = column; }

        /// <summary>Width in pixels; the narrowest shown is 2.</summary>
        public int Width
        {
            get { return column.Width; }
            set { column.Width = Math.Max(value, column.MinimumWidth); }
        }

        public Font Font
        {
            get { return column.DefaultCellStyle.Font ?? column.DataGridView.DefaultCellStyle.Font ?? column.DataGridView.Font; }
            set { column.DefaultCellStyle.Font = value; }
        }
    }

    public class ColumnHeaders
    {
        private readonly Sheet sheet;
        internal ColumnHeaders(Sheet sheet) { this.sheet = sheet; }

        /// <summary>Raised when the user clicks a column header.</summary>
        public event EventHandler<ClickEventArgs> HeaderClick;

        public Color BackColor
        {
            get { return sheet.Grid.ColumnHeadersDefaultCellStyle.BackColor; }
            set { sheet.Grid.ColumnHeadersDefaultCellStyle.BackColor = value; }
        }

        internal void RaiseHeaderClick(int column)
        {
            if (column >= 0) HeaderClick?.Invoke(sheet, new ClickEventArgs(column));
        }
    }

    public class RowHeaders
    {
        private readonly Sheet sheet;
        internal RowHeaders(Sheet sheet) { this.sheet = sheet; }

        public RowHeader this[int row] => new RowHeader(sheet, row);

        /// <summary>Shows the row headers of the range's rows as one header holding the first one's value.</summary>
        public void Merge(Range range) => sheet.AddMerge(sheet.HeaderMerges, range);

        public Color BackColor
        {
            get { return sheet.Grid.RowHeadersDefaultCellStyle.BackColor; }
            set { sheet.Grid.RowHeadersDefaultCellStyle.BackColor = value; }
        }
    }

    public class RowHeader
    {
        private readonly Sheet sheet;
        private readonly int row;
        internal RowHeader(Sheet sheet, int row) { this.sheet = sheet; this.row = row; }

        /// <summary>The header text of the row (rows never given one show their number); the headers widen to fit it.</summary>
        public object Value
        {
            get { return sheet.Grid.Rows[row].HeaderCell.Value; }
            set { sheet.MarkRowHeader(row, value); }
        }
    }

    public class CornerHeaders
    {
        private readonly Sheet sheet;
        internal CornerHeaders(Sheet sheet) { this.sheet = sheet; }

        public Color BackColor
        {
            get { return sheet.Grid.TopLeftHeaderCell.Style.BackColor; }
            set { sheet.Grid.TopLeftHeaderCell.Style.BackColor = value; }
        }
    }

    /// <summary>A footer area; the program's sheets show none, so only its colour is kept.</summary>
    public class Footers
    {
        public Color BackColor { get; set; } = Sheet.DefaultHeaderColor;
    }
}
