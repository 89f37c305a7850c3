// Stands in for ADODB.Recordset, Fields and Field: the rows of one result, read in full.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace ADODB
{
    public class Recordset
    {
        readonly List<object[]> rows = new List<object[]>();
        int pos;
        bool open;

        public Fields Fields { get; }

        /// <summary>A closed, empty Recordset (what a statement without rows gives).</summary>
        public Recordset() { Fields = new Fields(this, new string[0]); }

        internal Recordset(IDataReader r, HashSet<string> dateAliases)
        {
            var names = new string[r.FieldCount];
            var isDate = new bool[names.Length];
            for (int i = 0; i < names.Length; i++)
            {
                names[i] = r.GetName(i);
                string decl = (r.GetDataTypeName(i) ?? "").ToUpperInvariant();
                isDate[i] = decl == "DATETIME" || decl == "DATE" || decl == "SMALLDATETIME" || decl == "DATETIME2"
                            || (decl.Length == 0 && dateAliases.Contains(TSql.Norm(names[i])));
            }
            while (r.Read())
            {
                var v = new object[names.Length];
                for (int i = 0; i < v.Length; i++)
                {
                    if (r.IsDBNull(i)) { v[i] = DBNull.Value; continue; }
                    if (isDate[i])
                    {
                        // dates are stored as text (yyyy/MM/dd[ HH:mm:ss[.fff]]); SQL Server hands out a date
                        object raw;
                        try { raw = r.GetString(i); } catch (InvalidCastException) { raw = r.GetValue(i); }
                        DateTime d;
                        v[i] = TSql.TryParseDate(Convert.ToString(raw), true, out d) ? (object)d : raw;
                        continue;
                    }
                    object o = r.GetValue(i);
                    if (o is long && r.GetDataTypeName(i) == "" && (long)o >= int.MinValue && (long)o <= int.MaxValue) o = (int)(long)o;
                    v[i] = o;
                }
                rows.Add(v);
            }
            Fields = new Fields(this, names);
            open = true;
        }

        internal object Value(int col)
        {
            if (!open || pos < 0 || pos >= rows.Count)
                throw Connection.Error("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            return rows[pos][col];
        }

        public int State => open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed;
        public bool EOF => !open || pos >= rows.Count;
        public bool BOF => !open || pos < 0 || rows.Count == 0;
        public int RecordCount => open ? rows.Count : -1;

        public Field this[object index] => Fields[index];

        public void MoveFirst() { pos = 0; }
        public void MoveLast() { pos = rows.Count - 1; }
        public void MoveNext()
        {
            if (EOF) throw Connection.Error("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            pos++;
        }
        public void Move(int numRecords) { pos = Math.Max(-1, Math.Min(rows.Count, pos + numRecords)); }
        public void Close() { open = false; }
    }

    public class Fields : IEnumerable
    {
        readonly Recordset rs;
        readonly Field[] items;

        internal Fields(Recordset rs, string[] names)
        {
            this.rs = rs;
            items = new Field[names.Length];
            for (int i = 0; i < names.Length; i++) items[i] = new Field(rs, i, names[i]);
        }

        public int Count => items.Length;

        /// <summary>By position, or by name ignoring case and width (キー1 = キー１).</summary>
        public Field this[object index]
        {
            get
            {
                if (index is string)
                {
                    string key = TSql.Norm((string)index);
                    foreach (var f in items) if (TSql.Norm(f.Name) == key) return f;
                }
                else
                {
                    int i = Convert.ToInt32(index);
                    if (i >= 0 && i < items.Length) return items[i];
                }
                throw Connection.Error("Item cannot be found in the collection corresponding to the requested name or ordinal. (" + index + ")");
            }
        }

        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class Field
    {
        readonly Recordset rs;
        readonly int col;

        internal Field(Recordset rs, int col, string name) { this.rs = rs; this.col = col; Name = name; }

        public string Name { get; }

        /// <summary>DBNull for NULL, a DateTime for date columns.</summary>
        public object Value => rs.Value(col);
    }
}
