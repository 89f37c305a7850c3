// Stand-in for the ElTabelle grid (namespace GrapeCity.Win.ElTabelle) that 003 calls, written for
// this program: the Sheet control, a WinForms DataGridView inside a UserControl, with the members
// the program's forms use.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using GrapeCity.Win.ElTabelle.Editors;

namespace GrapeCity.Win.ElTabelle
{
    public class Sheet : UserControl, ISupportInitialize
    {
        // The colours the program's sheets were laid out with: the mode-0 entries of the palette
        // that 003's colour switch compares against before it recolours a sheet.
        internal static readonly Color DefaultHeaderColor = Color.FromArgb(0x24, 0x55, 0x9D);
        private static readonly Color DefaultGrayAreaColor = Color.FromArgb(0xC8, 0xE0, 0xFF);
        private static readonly Color DefaultHighlightColor = Color.FromArgb(0xAE, 0xEF, 0xA9);
        private static readonly object ExplicitHeader = new object();

        internal readonly DataGridView Grid;
        private readonly List<Range> merges = new List<Range>();
        internal readonly List<Range> HeaderMerges = new List<Range>();
        private SheetData data;
        private Range cellRange = new Range(0, 0, 0, 0);
        private bool redraw = true, settingValue;

        public event EventHandler<ValueChangedEventArgs> ValueChanged;
        public event EventHandler<LeaveCellEventArgs> LeaveCell;
        public event EventHandler<LeaveEditEventArgs> LeaveEdit;

        public Sheet()
        {
            Grid = new SheetGrid(this)
            {
                Dock = DockStyle.Fill,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                AllowUserToResizeRows = false,
                EnableHeadersVisualStyles = false,
                BackgroundColor = DefaultGrayAreaColor
            };
            Grid.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            Grid.DefaultCellStyle.SelectionBackColor = DefaultHighlightColor;
            Grid.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText;
            foreach (var style in new[] { Grid.ColumnHeadersDefaultCellStyle, Grid.RowHeadersDefaultCellStyle, Grid.TopLeftHeaderCell.Style })
            {
                style.BackColor = DefaultHeaderColor;
                style.ForeColor = Color.White;
                style.WrapMode = DataGridViewTriState.True;
            }
            Grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            Rows = new RowCollection(this);
            Columns = new ColumnCollection(this);
            ColumnHeaders = new ColumnHeaders(this);
            RowHeaders = new RowHeaders(this);
            CornerHeaders = new CornerHeaders(this);
            ColumnFooters = new Footers();
            RowFooters = new Footers();
            CornerFooters = new Footers();
            LeftFooters = new Footers();
            TopFooters = new Footers();

            Grid.CellBeginEdit += (s, e) => e.Cancel |= !EditAllowed || Grid[e.ColumnIndex, e.RowIndex].ReadOnly;
            Grid.CellValueChanged += (s, e) =>
            {
                if (!settingValue && e.ColumnIndex >= 0 && e.RowIndex >= 0) OnCellChanged(e.ColumnIndex, e.RowIndex);
            };
            Grid.CellPainting += OnCellPainting;
            Grid.ColumnHeaderMouseClick += (s, e) => ColumnHeaders.RaiseHeaderClick(e.ColumnIndex);
            Grid.Click += (s, e) => OnClick(e);
            Grid.DataError += (s, e) => e.ThrowException = false;
            Grid.CellLeave += (s, e) => LeaveCell?.Invoke(this, new LeaveCellEventArgs());
            Grid.CellEndEdit += (s, e) => LeaveEdit?.Invoke(this, new LeaveEditEventArgs());
            Grid.SelectionChanged += (s, e) => { if (merges.Count > 0) Grid.Invalidate(); };
            Grid.EditingControlShowing += (s, e) =>
            {
                var editor = (Grid.CurrentCell?.Tag as CellInfo)?.Editor;
                var combo = e.Control as ComboBox;
                if (editor != null && combo != null)
                    combo.DropDownStyle = editor.Editable ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            };
            Controls.Add(Grid);
        }

        /// <summary>The layout from the form's .resx: columns, header texts, widths, rows, row height.</summary>
        public SheetData Data
        {
            get { return data; }
            set
            {
                if (value == null) throw new ArgumentNullException(nameof(value));
                data = value;
                Grid.Rows.Clear();
                Grid.Columns.Clear();
                merges.Clear();
                HeaderMerges.Clear();
                for (int i = 0; i < value.Columns; i++)
                {
                    var column = new DataGridViewTextBoxColumn
                    {
                        SortMode = DataGridViewColumnSortMode.NotSortable,
                        MinimumWidth = 2,
                        HeaderText = i < value.Headers.Length ? value.Headers[i] : ""
                    };
                    if (i < value.Widths.Length) column.Width = Math.Max(value.Widths[i], 2);
                    Grid.Columns.Add(column);
                }
                if (value.RowHeight > 0) Grid.RowTemplate.Height = value.RowHeight;
                MaxRows = value.Rows;
            }
        }

        public Cell this[int column, int row] => new Cell(this, column, row);

        public int MaxColumns => Grid.ColumnCount;

        public int MaxRows
        {
            get { return Grid.RowCount; }
            set
            {
                if (value < 0) throw new ArgumentOutOfRangeException(nameof(value));
                int count = Grid.RowCount;
                if (value > count)
                {
                    Grid.Rows.Add(value - count);
                    NumberRowHeaders(count);
                    if (Grid.CurrentCell == null) Grid.CurrentCell = Grid[0, 0];
                }
                else if (value == 0) Grid.Rows.Clear();
                else for (int i = count - 1; i >= value; i--) Grid.Rows.RemoveAt(i);
                merges.RemoveAll(m => m.Bottom >= value);
                HeaderMerges.RemoveAll(m => m.Bottom >= value);
            }
        }

        public RowCollection Rows { get; }
        public ColumnCollection Columns { get; }
        public ColumnHeaders ColumnHeaders { get; }
        public RowHeaders RowHeaders { get; }
        public CornerHeaders CornerHeaders { get; }

        // The sheets of this program show no footers; their colours are kept for the colour switch.
        public Footers ColumnFooters { get; }
        public Footers RowFooters { get; }
        public Footers CornerFooters { get; }
        public Footers LeftFooters { get; }
        public Footers TopFooters { get; }

        /// <summary>The active cell; Row is -1 while the sheet has no rows.</summary>
        public Position ActivePosition
        {
            get
            {
                var p = Grid.CurrentCellAddress;
                return new Position(p.X, p.Y);
            }
            set { Grid.CurrentCell = Grid[value.Column, value.Row]; }
        }

        /// <summary>The cell shown at the top left of the scrolled area.</summary>
        public Position TopLeft
        {
            get { return new Position(Grid.FirstDisplayedScrollingColumnIndex, Grid.FirstDisplayedScrollingRowIndex); }
            set { PlaceCell(value, CellLocation.TopLeft); }
        }

        /// <summary>Scrolls so that the cell is shown at the given place (top left).</summary>
        public void PlaceCell(Position position, CellLocation location)
        {
            // The location argument is ignored in this stub, so the cell always ends up at the top
            // left, unlike ElTabelle, which places it where the location asks.
            Grid.FirstDisplayedScrollingRowIndex = position.Row;
            Grid.FirstDisplayedScrollingColumnIndex = position.Column;
        }

        /// <summary>False stops painting until it is set back to True.</summary>
        public bool Redraw
        {
            get { return redraw; }
            set
            {
                redraw = value;
                if (value) Grid.Invalidate();
            }
        }

        public EditType EditType { get; set; } = EditType.許可しない;

        private bool EditAllowed => EditType == EditType.Text || EditType == EditType.Update || EditType == EditType.TableEdit;

        /// <summary>The cursor over the cells; Nothing gives the usual one back.</summary>
        public Cursor CrossCursor
        {
            get { return Grid.Cursor; }
            set { Grid.Cursor = value ?? Cursors.Default; }
        }

        public Color GrayAreaColor
        {
            get { return Grid.BackgroundColor; }
            set { Grid.BackgroundColor = value; }
        }

        /// <summary>Back colour of selected cells.</summary>
        public Color HighlightColor
        {
            get { return Grid.DefaultCellStyle.SelectionBackColor; }
            set { Grid.DefaultCellStyle.SelectionBackColor = value; }
        }

        /// <summary>The block that the Cell* properties below apply to.</summary>
        public Range CellRange
        {
            get { return cellRange; }
            set { cellRange = value ?? throw new ArgumentNullException(nameof(value)); }
        }

        public Color CellBackColor { set { ForRange(cellRange, c => c.Style.BackColor = value); } }

        public Color CellForeColor { set { ForRange(cellRange, c => c.Style.ForeColor = value); } }

        public bool CellLock { set { ForRange(cellRange, c => c.ReadOnly = value); } }

        public string CellText { set { ForRange(cellRange, c => SetValue(c.ColumnIndex, c.RowIndex, value)); } }

        /// <summary>Gives every cell of CellRange a drop-down list of the editor's items (Nothing: plain text cells).</summary>
        public ComboBoxEditor CellEditor
        {
            set
            {
                Quietly(() => ForRange(cellRange, old =>
                {
                    DataGridViewCell cell = new DataGridViewTextBoxCell();
                    if (value != null)
                    {
                        var combo = new DataGridViewComboBoxCell();
                        combo.Items.AddRange(value.Items.ToArray());
                        cell = combo;
                    }
                    var info = old.Tag as CellInfo ?? new CellInfo();
                    info.Editor = value;
                    int column = old.ColumnIndex, row = old.RowIndex;
                    object oldValue = old.Value;
                    var style = new DataGridViewCellStyle(old.Style);
                    bool locked = old.ReadOnly;
                    var cells = Grid.Rows[row].Cells;
                    cells[column] = cell;
                    // Mono inserts here instead of replacing; drop the old cell it pushed right.
                    if (cells.Count > Grid.ColumnCount) cells.RemoveAt(column + 1);
                    cell.Tag = info;
                    cell.Style = style;
                    cell.Value = oldValue;
                    cell.ReadOnly = locked;
                }));
            }
        }

        /// <summary>Shows the block as one cell holding the value of its top left cell.</summary>
        public void Merge(Range range) => AddMerge(merges, range);

        /// <summary>
        /// The borders argument is ignored in this stub. Every cell of the range keeps the line and
        /// is drawn with it on its bottom and right edges, and on its left or top edge only where
        /// the neighbouring cell has no line. ElTabelle, by contrast, draws the line only on the
        /// edges that borders names.
        /// </summary>
        public void SetBorder(Range range, BorderLine line, Borders borders)
        {
            ForRange(range, c => (c.Tag as CellInfo ?? (CellInfo)(c.Tag = new CellInfo())).Border = line);
            Grid.Invalidate();
        }

        public void Clear(Range range, DataTransferMode mode)
        {
            Quietly(() => ForRange(range, c =>
            {
                c.Style.BackColor = Color.Empty;
                c.Style.ForeColor = Color.Empty;
                if (mode != DataTransferMode.All) return;
                c.Value = null;
                c.ReadOnly = false;
                var info = c.Tag as CellInfo;
                if (info != null) info.Border = null;
            }));
            if (mode == DataTransferMode.All) merges.RemoveAll(m => m.Intersects(range));
            Grid.Invalidate();
        }

        /// <summary>Sorts all rows by the keys in turn (None/Default keys are skipped). Numbers compare as
        /// numbers, other text as text; empty cells go last in either order; equal rows keep their order.</summary>
        public void Sort(SortItem[] items)
        {
            var keys = items.Where(k => k != null && k.Order != SortOrder.None).ToArray();
            int count = Grid.RowCount;
            if (keys.Length == 0 || count < 2) return;
            Grid.EndEdit();
            var rows = Enumerable.Range(0, count).Select(i => new RowContent(Grid.Rows[i])).ToArray();
            var order = Enumerable.Range(0, count).OrderBy(i => i, Comparer<int>.Create((a, b) =>
            {
                foreach (var key in keys)
                {
                    int result = CompareCells(rows[a].Values[key.Column], rows[b].Values[key.Column], key);
                    if (result != 0) return result;
                }
                return 0;
            })).ToArray();
            Quietly(() =>
            {
                for (int i = 0; i < count; i++) rows[order[i]].WriteTo(Grid.Rows[i]);
            });
            NumberRowHeaders(0);
            Grid.Invalidate();
        }

        public new bool Focus() => Grid.Focus();

        void ISupportInitialize.BeginInit() => SuspendLayout();

        void ISupportInitialize.EndInit() => ResumeLayout();

        internal void SetValue(int column, int row, object value)
        {
            var cell = Grid[column, row];
            bool changed = AsText(cell.Value) != AsText(value);
            Quietly(() => cell.Value = value);
            if (changed) OnCellChanged(column, row);
        }

        internal void AddMerge(List<Range> list, Range range)
        {
            list.RemoveAll(m => m.Intersects(range));
            list.Add(range);
            Grid.Invalidate();
        }

        internal void MarkRowHeader(int row, object value)
        {
            var header = Grid.Rows[row].HeaderCell;
            header.Value = value;
            header.Tag = ExplicitHeader;
            FitRowHeaders(AsText(value));
        }

        internal static string AsText(object value) => Convert.ToString(value, CultureInfo.CurrentCulture) ?? "";

        private void OnCellChanged(int column, int row)
        {
            if (merges.Exists(m => m.Contains(column, row))) Grid.Invalidate();
            ValueChanged?.Invoke(this, new ValueChangedEventArgs(new Position(column, row)));
        }

        private void Quietly(Action action)
        {
            bool before = settingValue;
            settingValue = true;
            try { action(); }
            finally { settingValue = before; }
        }

        private void ForRange(Range range, Action<DataGridViewCell> action)
        {
            for (int r = Math.Max(range.Top, 0); r <= Math.Min(range.Bottom, Grid.RowCount - 1); r++)
                for (int c = Math.Max(range.Left, 0); c <= Math.Min(range.Right, Grid.ColumnCount - 1); c++)
                    action(Grid[c, r]);
        }

        // Rows whose header was not given a value by the program show their 1-based number.
        private void NumberRowHeaders(int from)
        {
            for (int i = from; i < Grid.RowCount; i++)
            {
                var header = Grid.Rows[i].HeaderCell;
                if (header.Tag == null) header.Value = (i + 1).ToString(CultureInfo.InvariantCulture);
            }
            FitRowHeaders(Grid.RowCount.ToString(CultureInfo.InvariantCulture));
        }

        private void FitRowHeaders(string text)
        {
            int width = TextRenderer.MeasureText(text, Grid.RowHeadersDefaultCellStyle.Font ?? Grid.Font).Width + 24;
            if (width > Grid.RowHeadersWidth) Grid.RowHeadersWidth = width;
        }

        private static int CompareCells(object a, object b, SortItem key)
        {
            string sa = AsText(a).Trim(), sb = AsText(b).Trim();
            if (sa.Length == 0 || sb.Length == 0) return sa.Length == sb.Length ? 0 : sa.Length == 0 ? 1 : -1;
            double da, db;
            int result = double.TryParse(sa, NumberStyles.Float, CultureInfo.CurrentCulture, out da)
                         && double.TryParse(sb, NumberStyles.Float, CultureInfo.CurrentCulture, out db)
                ? da.CompareTo(db)
                : string.Compare(sa, sb, CultureInfo.CurrentCulture, key.CaseSensitive ? CompareOptions.None : CompareOptions.IgnoreCase);
            return key.Order == SortOrder.Descending ? -result : result;
        }

        private void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex < 0) return;
            Range merge = e.ColumnIndex < 0
                ? HeaderMerges.Find(m => m.Top <= e.RowIndex && e.RowIndex <= m.Bottom)
                : merges.Find(m => m.Contains(e.ColumnIndex, e.RowIndex));
            if (merge != null && (merge.Top != merge.Bottom || (e.ColumnIndex >= 0 && merge.Left != merge.Right)))
            {
                PaintMerged(e, merge);
                return;
            }
            var line = e.ColumnIndex < 0 ? null : BorderOf(e.ColumnIndex, e.RowIndex);
            if (line == null) return;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
            using (var pen = NewPen(line))
            {
                var b = e.CellBounds;
                e.Graphics.DrawLine(pen, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1);
                e.Graphics.DrawLine(pen, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1);
                if (e.ColumnIndex == 0 || BorderOf(e.ColumnIndex - 1, e.RowIndex) == null)
                    e.Graphics.DrawLine(pen, b.Left, b.Top, b.Left, b.Bottom - 1);
                if (e.RowIndex == 0 || BorderOf(e.ColumnIndex, e.RowIndex - 1) == null)
                    e.Graphics.DrawLine(pen, b.Left, b.Top, b.Right - 1, b.Top);
            }
            e.Handled = true;
        }

        private BorderLine BorderOf(int column, int row) => (Grid[column, row].Tag as CellInfo)?.Border;

        private static Pen NewPen(BorderLine line)
        {
            var pen = new Pen(line.Color);
            if (line.Style == BorderLineStyle.LargeDotted) pen.DashPattern = new float[] { 2, 2 };
            return pen;
        }

        // Each cell of a merged block paints its own slice of the whole block, so the block looks
        // like one cell whichever part of it is on screen.
        private void PaintMerged(DataGridViewCellPaintingEventArgs e, Range m)
        {
            bool header = e.ColumnIndex < 0;
            var bounds = e.CellBounds;
            int top = bounds.Top, height = 0, left = bounds.Left, width = bounds.Width;
            for (int r = m.Top; r <= Math.Min(m.Bottom, Grid.RowCount - 1); r++)
            {
                if (r < e.RowIndex) top -= Grid.Rows[r].Height;
                height += Grid.Rows[r].Height;
            }
            if (!header)
            {
                width = 0;
                for (int c = m.Left; c <= Math.Min(m.Right, Grid.ColumnCount - 1); c++)
                {
                    if (c < e.ColumnIndex) left -= Grid.Columns[c].Width;
                    width += Grid.Columns[c].Width;
                }
            }
            var block = new Rectangle(left, top, width, height);
            DataGridViewCellStyle style;
            object value;
            bool selected = false;
            if (header)
            {
                style = Grid.RowHeadersDefaultCellStyle;
                value = Grid.Rows[m.Top].HeaderCell.Value;
            }
            else
            {
                style = Grid[m.Left, m.Top].InheritedStyle;
                value = Grid[m.Left, m.Top].Value;
                for (int r = m.Top; r <= Math.Min(m.Bottom, Grid.RowCount - 1); r++)
                    for (int c = m.Left; c <= Math.Min(m.Right, Grid.ColumnCount - 1); c++)
                        selected |= Grid[c, r].Selected;
            }
            var g = e.Graphics;
            var state = g.Save();
            g.SetClip(bounds, CombineMode.Intersect);
            using (var back = new SolidBrush(selected ? style.SelectionBackColor : style.BackColor))
                g.FillRectangle(back, block);
            using (var pen = new Pen(Grid.GridColor))
            {
                g.DrawLine(pen, block.Left, block.Bottom - 1, block.Right - 1, block.Bottom - 1);
                g.DrawLine(pen, block.Right - 1, block.Top, block.Right - 1, block.Bottom - 1);
            }
            TextRenderer.DrawText(g, AsText(value), style.Font ?? Grid.Font, Rectangle.Inflate(block, -3, -2),
                selected ? style.SelectionForeColor : style.ForeColor,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak |
                TextFormatFlags.NoPrefix | TextFormatFlags.PreserveGraphicsClipping);
            g.Restore(state);
            e.Handled = true;
        }

        /// <summary>The DataGridView inside the sheet; it skips painting while Redraw is False.</summary>
        private sealed class SheetGrid : DataGridView
        {
            private readonly Sheet sheet;

            internal SheetGrid(Sheet sheet) { this.sheet = sheet; }

            protected override void OnPaint(PaintEventArgs e)
            {
                if (sheet.Redraw) base.OnPaint(e);
            }
        }

        /// <summary>What a grid cell carries besides its value and style.</summary>
        private sealed class CellInfo
        {
            internal BorderLine Border;
            internal ComboBoxEditor Editor;
        }

        /// <summary>A copy of one row's contents, for Sort.</summary>
        private sealed class RowContent
        {
            internal readonly object[] Values;
            private readonly DataGridViewCellStyle[] styles;
            private readonly bool[] locks;
            private readonly object[] tags;
            private readonly int height;
            private readonly object tag, headerValue, headerTag;

            internal RowContent(DataGridViewRow row)
            {
                var cells = row.Cells.Cast<DataGridViewCell>().ToArray();
                Values = cells.Select(c => c.Value).ToArray();
                styles = cells.Select(c => new DataGridViewCellStyle(c.Style)).ToArray();
                locks = cells.Select(c => c.ReadOnly).ToArray();
                tags = cells.Select(c => c.Tag).ToArray();
                height = row.Height;
                tag = row.Tag;
                headerValue = row.HeaderCell.Value;
                headerTag = row.HeaderCell.Tag;
            }

            internal void WriteTo(DataGridViewRow row)
            {
                for (int c = 0; c < Values.Length; c++)
                {
                    var cell = row.Cells[c];
                    cell.Value = Values[c];
                    cell.Style = styles[c];
                    cell.ReadOnly = locks[c];
                    cell.Tag = tags[c];
                }
                row.Height = height;
                row.Tag = tag;
                row.HeaderCell.Value = headerValue;
                row.HeaderCell.Tag = headerTag;
            }
        }
    }
}
