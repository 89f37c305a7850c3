// Stands in for ADODB.Connection and ADODB.Command on SQL Server: each database name is one
// SQLite file <Data Source>\<name>.db, all attached to one SQLite connection, so one
// transaction spans the databases.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }

    public class Connection : ICatalog
    {
        SqliteConnection db;
        string folder, initialCatalog;
        readonly Dictionary<string, string> attached = new Dictionary<string, string>();   // Norm(database) -> attach name
        Dictionary<string, string> names, tableSchema;                                      // catalog: Norm(name) -> spelling / schema
        bool inTrans;

        public string ConnectionString { get; set; }

        public int State => db == null ? (int)ObjectStateEnum.adStateClosed : (int)ObjectStateEnum.adStateOpen;

        /// <summary>Keys: Data Source = the folder holding one .db file per database (or, without
        /// Initial Catalog, the database file itself); Initial Catalog = the main database's name.</summary>
        public void Open(string connectionString = null)
        {
            if (db != null) throw Error("Operation is not allowed when the object is open.");
            if (connectionString != null) ConnectionString = connectionString;
            string source = null;
            initialCatalog = null;
            foreach (string part in (ConnectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq < 0) continue;
                string key = part.Substring(0, eq).Trim(), val = part.Substring(eq + 1).Trim().Trim('"', '\'');
                // Only Data Source and Initial Catalog are read here; Provider, User ID, Password
                // and every other key are ignored, whereas ADO uses Provider to choose the OLE DB
                // provider and hands the other keys to it.
                if (key.Equals("Data Source", StringComparison.OrdinalIgnoreCase)) source = val;
                else if (key.Equals("Initial Catalog", StringComparison.OrdinalIgnoreCase)) initialCatalog = val;
            }
            if (string.IsNullOrEmpty(source)) throw Error("The connection string names no Data Source.");
            if (Path.DirectorySeparatorChar == '/') source = source.Replace('\\', '/');   // SQLite opens the path as given
            string file;
            if (string.IsNullOrEmpty(initialCatalog))
            {
                file = source;
                folder = Path.GetDirectoryName(Path.GetFullPath(source));
            }
            else
            {
                folder = source;
                Directory.CreateDirectory(folder);
                file = Path.Combine(folder, initialCatalog + ".db");
            }
            SqlFunctions.Register();
            var c = new SqliteConnection("Data Source=" + file + ";Version=3;");
            try
            {
                c.Open();
            }
            catch (Exception ex)
            {
                c.Dispose();
                throw Error(ex.Message + " (" + file + ")");
            }
            db = c;
            NonQuery("PRAGMA journal_mode=DELETE");
            if (!string.IsNullOrEmpty(initialCatalog))
            {
                attached[TSql.Norm(initialCatalog)] = "main";
                foreach (string f in Directory.GetFiles(folder, "*.db"))
                {
                    string name = Path.GetFileNameWithoutExtension(f);
                    // At most ten databases are opened here, the main one included, and the rest
                    // are attached on first use; SQL Server reaches every database on the server
                    // with no such cap.
                    if (!attached.ContainsKey(TSql.Norm(name)) && attached.Count < 10) Attach(name, f);
                }
            }
        }

        public void Close()
        {
            // Closing a connection that is already closed simply returns here, whereas ADO raises
            // error 3704, "Operation is not allowed when the object is closed."
            if (db == null) return;
            db.Dispose();
            db = null;
            inTrans = false;
            attached.Clear();
            names = null;
        }

        public int BeginTrans()
        {
            CheckOpen();
            if (inTrans) throw Error("Cannot start more transactions on this session.");
            NonQuery("BEGIN");
            inTrans = true;
            return 1;
        }

        public void CommitTrans()
        {
            CheckOpen();
            if (!inTrans) throw Error("No transaction is active.");
            NonQuery("COMMIT");
            inTrans = false;
        }

        public void RollbackTrans()
        {
            CheckOpen();
            if (!inTrans) throw Error("No transaction is active.");
            try { NonQuery("ROLLBACK"); } catch (SqliteException) { }   // SQLite may have ended it already
            inTrans = false;
        }

        public Recordset Execute(string commandText)
        {
            object n;
            return Execute(commandText, out n);
        }

        /// <summary>Runs every statement of the batch; returns the first row set (or a closed
        /// Recordset) and, in recordsAffected, the rows changed.</summary>
        public Recordset Execute(string commandText, out object recordsAffected)
        {
            return Run(commandText, null, out recordsAffected);
        }

        internal Recordset Run(string sql, IList<object> parameters, out object recordsAffected)
        {
            CheckOpen();
            Recordset first = null;
            int affected = 0, paramNo = 0;
            foreach (var stmt in TSql.Split(sql ?? ""))
            {
                var s = stmt;
                int f = TSql.NextSig(s, -1);
                if (s[f].Is("IF"))
                {
                    s = IfExists(s, f, ref paramNo, parameters);
                    if (s == null) continue;
                    f = TSql.NextSig(s, -1);
                }
                var dates = new HashSet<string>();
                string text;
                try
                {
                    text = TSql.Rewrite(s, this, dates, ref paramNo);
                }
                catch (COMException) { throw; }
                catch (Exception ex) { throw Error(ex.Message + " [SQL: " + TSql.Join(stmt) + "]"); }
                bool ddl = s[f].Is("CREATE") || s[f].Is("DROP") || s[f].Is("ALTER");
                try
                {
                    using (var cmd = Command(text, parameters))
                    using (var r = cmd.ExecuteReader())
                    {
                        if (r.FieldCount > 0)
                        {
                            var rs = new Recordset(r, dates);
                            if (first == null) first = rs;
                        }
                        r.Close();
                        if (r.RecordsAffected > 0) affected += r.RecordsAffected;
                    }
                }
                catch (SqliteException ex) { throw Error(ex, stmt); }
                if (ddl) names = null;
            }
            recordsAffected = affected;
            return first ?? new Recordset();
        }

        // IF [NOT] EXISTS (query) statement  -> the statement when the test holds, else null
        List<Tok> IfExists(List<Tok> s, int f, ref int paramNo, IList<object> parameters)
        {
            int k = TSql.NextSig(s, f);
            bool not = k >= 0 && s[k].Is("NOT");
            if (not) k = TSql.NextSig(s, k);
            int open = k < 0 || !s[k].Is("EXISTS") ? -1 : TSql.NextSig(s, k);
            int close = open >= 0 && s[open].Is("(") ? TSql.MatchParen(s, open) : -1;
            // Any other IF form is rejected here, while T-SQL's IF takes any Boolean condition and
            // an optional ELSE branch.
            if (close < 0) throw Error("Only IF [NOT] EXISTS (...) is understood. [SQL: " + TSql.Join(s) + "]");
            var test = TSql.Tokenize("SELECT EXISTS");
            test.AddRange(s.GetRange(open, close - open + 1));
            var dates = new HashSet<string>();
            object result;
            try
            {
                using (var cmd = Command(TSql.Rewrite(test, this, dates, ref paramNo), parameters))
                    result = cmd.ExecuteScalar();
            }
            catch (SqliteException ex) { throw Error(ex, s); }
            bool exists = Convert.ToInt64(result) != 0;
            return exists != not ? s.GetRange(close + 1, s.Count - close - 1) : null;
        }

        SqliteCommand Command(string text, IList<object> parameters)
        {
            var cmd = db.CreateCommand();
            cmd.CommandText = text;
            if (parameters != null)
                for (int i = 0; i < parameters.Count; i++)
                {
                    if (!System.Text.RegularExpressions.Regex.IsMatch(text, "@p" + (i + 1) + "(?![0-9])")) continue;
                    object v = parameters[i];
                    if (v is DateTime) v = TSql.Canon((DateTime)v);
                    else if (v is bool) v = (bool)v ? 1 : 0;
                    cmd.Parameters.Add(new SqliteParameter("@p" + (i + 1), v ?? DBNull.Value));
                }
            return cmd;
        }

        void NonQuery(string text)
        {
            using (var cmd = db.CreateCommand())
            {
                cmd.CommandText = text;
                cmd.ExecuteNonQuery();
            }
        }

        void Attach(string name, string file)
        {
            using (var cmd = db.CreateCommand())
            {
                cmd.CommandText = "ATTACH DATABASE @f AS [" + name.Replace("]", "]]") + "]";
                cmd.Parameters.Add(new SqliteParameter("@f", file));
                cmd.ExecuteNonQuery();
            }
            attached[TSql.Norm(name)] = name;
            names = null;
        }

        void CheckOpen()
        {
            if (db == null) throw Error("Operation is not allowed when the object is closed.");
        }

        internal static COMException Error(string message) => new COMException(message);

        static COMException Error(SqliteException ex, List<Tok> stmt) =>
            Error(ex.Message.Replace("\r", "").Replace("\n", " ") + " [SQL: " + TSql.Join(stmt).Trim() + "]");

        // ---------- ICatalog ----------

        string ICatalog.SchemaFor(string database)
        {
            string key = TSql.Norm(database), name;
            if (attached.TryGetValue(key, out name)) return name;
            // A database that was not attached before BEGIN cannot be reached inside the
            // transaction and throws here, while SQL Server lets a transaction use any database.
            if (inTrans) throw Error("Database '" + database + "' was not open when the transaction began.");
            try
            {
                Attach(database, Path.Combine(folder, database + ".db"));
            }
            catch (SqliteException ex) { throw Error(ex.Message + " (" + database + ")"); }
            return database;
        }

        string ICatalog.DeclaredName(string name)
        {
            LoadCatalog();
            string decl;
            return names.TryGetValue(TSql.Norm(name), out decl) ? decl : null;
        }

        string ICatalog.SchemaOfTable(string table)
        {
            LoadCatalog();
            string schema;
            return tableSchema.TryGetValue(TSql.Norm(table), out schema) ? schema : null;
        }

        void LoadCatalog()
        {
            if (names != null) return;
            var n = new Dictionary<string, string>();
            var ts = new Dictionary<string, string>();
            var schemas = new List<string>();
            foreach (var row in Rows("PRAGMA database_list")) schemas.Add(Convert.ToString(row[1]));
            foreach (string sc in schemas)
            {
                string q = "[" + sc.Replace("]", "]]") + "]";
                foreach (var t in Rows("SELECT name FROM " + q + ".sqlite_master WHERE type IN ('table','view')"))
                {
                    string table = Convert.ToString(t[0]), key = TSql.Norm(table);
                    if (!n.ContainsKey(key)) n[key] = table;
                    if (!ts.ContainsKey(key)) ts[key] = sc;
                    foreach (var col in Rows("PRAGMA " + q + ".table_info([" + table.Replace("]", "]]") + "])"))
                    {
                        string cn = Convert.ToString(col[1]);
                        if (!n.ContainsKey(TSql.Norm(cn))) n[TSql.Norm(cn)] = cn;
                    }
                }
            }
            names = n;
            tableSchema = ts;
        }

        List<object[]> Rows(string text)
        {
            var res = new List<object[]>();
            using (var cmd = db.CreateCommand())
            {
                cmd.CommandText = text;
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        var v = new object[r.FieldCount];
                        for (int i = 0; i < v.Length; i++) v[i] = r.IsDBNull(i) ? null : r.GetValue(i);
                        res.Add(v);
                    }
            }
            return res;
        }
    }

    public enum DataTypeEnum
    {
        adEmpty = 0, adSmallInt = 2, adInteger = 3, adDouble = 5, adCurrency = 6, adDate = 7, adBoolean = 11,
        adTinyInt = 16, adBigInt = 20, adNumeric = 131, adDBDate = 133, adDBTimeStamp = 135,
        adChar = 129, adWChar = 130, adVarChar = 200, adVarWChar = 202, adLongVarChar = 201, adLongVarWChar = 203
    }

    public enum ParameterDirectionEnum { adParamUnknown = 0, adParamInput = 1 }

    /// <summary>A statement with ? placeholders, filled in order from Parameters.</summary>
    public class Command
    {
        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; }
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty,
            ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
            => new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value };

        public Recordset Execute()
        {
            object n;
            return Execute(out n);
        }

        public Recordset Execute(out object recordsAffected)
        {
            if (ActiveConnection == null) throw Connection.Error("The command has no ActiveConnection.");
            var values = new List<object>();
            // Each parameter passes only its Value, by position. Name, Type, Direction and Size
            // are ignored, whereas ADO sends each value as its declared Type and Size.
            foreach (Parameter p in Parameters) values.Add(p.Value);
            return ActiveConnection.Run(CommandText, values, out recordsAffected);
        }
    }

    public class Parameter
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; }
        public int Size { get; set; }
        public object Value { get; set; }
    }

    public class Parameters : IEnumerable
    {
        readonly List<Parameter> items = new List<Parameter>();
        public void Append(Parameter p) => items.Add(p);
        public int Count => items.Count;
        public Parameter this[object index]
        {
            get
            {
                if (index is string)
                {
                    foreach (var p in items) if (string.Equals(p.Name, (string)index, StringComparison.OrdinalIgnoreCase)) return p;
                    throw Connection.Error("Item cannot be found in the collection corresponding to the requested name or ordinal. (" + index + ")");
                }
                // An ordinal out of range throws List's ArgumentOutOfRangeException here, not the
                // COMException (error 3265) that ADO raises.
                return items[Convert.ToInt32(index)];
            }
        }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }
}
