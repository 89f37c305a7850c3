// Stands in for SQL Server's built-in functions and collation and for the benefit databases' own
// functions (ASFN_日付変換, ASFN_性別), registered on SQLite.
using System;
using System.Globalization;
using System.Text;
using Mono.Data.Sqlite;

namespace ADODB
{
    internal static class SqlFunctions
    {
        static bool registered;

        internal static void Register()
        {
            if (registered) return;
            registered = true;
            foreach (var t in new[] { typeof(CiCollation), typeof(GetDate), typeof(Len), typeof(Right), typeof(Left),
                                      typeof(ToDate), typeof(ToChar), typeof(DateConv), typeof(Sex), typeof(Like), typeof(LikeEscape) })
                SqliteFunction.RegisterFunction(t);
        }

        internal static bool Null(object o) => o == null || o is DBNull;

        /// <summary>SQL Server's default collation: case, width and kana kind are ignored, and so are trailing spaces.</summary>
        internal static string Fold(string s, bool trim = true)
        {
            var sb = new StringBuilder(trim ? s.Normalize(NormalizationForm.FormKC).TrimEnd(' ') : s.Normalize(NormalizationForm.FormKC));
            for (int i = 0; i < sb.Length; i++) if (sb[i] >= '\u3041' && sb[i] <= '\u3096') sb[i] = (char)(sb[i] + 0x60);
            return sb.ToString().ToUpperInvariant();
        }
    }

    [SqliteFunction(Name = TSql.Collation, FuncType = FunctionType.Collation)]
    internal sealed class CiCollation : SqliteFunction
    {
        public override int Compare(string a, string b) => string.CompareOrdinal(SqlFunctions.Fold(a), SqlFunctions.Fold(b));
    }

    [SqliteFunction(Name = "GETDATE", Arguments = 0, FuncType = FunctionType.Scalar)]
    internal sealed class GetDate : SqliteFunction
    {
        public override object Invoke(object[] args) => TSql.Canon(DateTime.Now);
    }

    [SqliteFunction(Name = "LEN", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class Len : SqliteFunction
    {
        public override object Invoke(object[] args) => SqlFunctions.Null(args[0]) ? (object)DBNull.Value : (long)Convert.ToString(args[0], CultureInfo.InvariantCulture).TrimEnd(' ').Length;
    }

    [SqliteFunction(Name = "TSQL_RIGHT", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal sealed class Right : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0]) || SqlFunctions.Null(args[1])) return DBNull.Value;
            string s = Convert.ToString(args[0], CultureInfo.InvariantCulture);
            // A negative length gives an empty string here, whereas SQL Server's RIGHT raises an
            // invalid length error.
            int n = Math.Max(0, Math.Min(s.Length, Convert.ToInt32(args[1], CultureInfo.InvariantCulture)));
            return s.Substring(s.Length - n);
        }
    }

    [SqliteFunction(Name = "TSQL_LEFT", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal sealed class Left : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0]) || SqlFunctions.Null(args[1])) return DBNull.Value;
            string s = Convert.ToString(args[0], CultureInfo.InvariantCulture);
            // A negative length gives an empty string here, whereas SQL Server's LEFT raises an
            // invalid length error.
            return s.Substring(0, Math.Max(0, Math.Min(s.Length, Convert.ToInt32(args[1], CultureInfo.InvariantCulture))));
        }
    }

    /// <summary>CONVERT(datetime, x[, style]): the date in the stored form, NULL when x is no date.</summary>
    [SqliteFunction(Name = "TSQL_TODATE", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class ToDate : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            DateTime d;
            // Text that is not a date gives NULL here, whereas SQL Server's CONVERT raises a
            // conversion error; only TRY_CONVERT gives NULL there.
            return !SqlFunctions.Null(args[0]) && TSql.TryParseDate(Convert.ToString(args[0], CultureInfo.InvariantCulture), true, out d) ? (object)TSql.Canon(d) : DBNull.Value;
        }
    }

    /// <summary>CONVERT(varchar, date, style) with SQL Server's style numbers.</summary>
    [SqliteFunction(Name = "TSQL_TOCHAR", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal sealed class ToChar : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0])) return DBNull.Value;
            string s = Convert.ToString(args[0], CultureInfo.InvariantCulture);
            DateTime d;
            if (!TSql.TryParseDate(s, false, out d)) return s;
            string f;
            switch (Convert.ToInt32(args[1], CultureInfo.InvariantCulture))
            {
                case 111: f = "yyyy/MM/dd"; break;
                case 112: f = "yyyyMMdd"; break;
                case 108: case 8: f = "HH:mm:ss"; break;
                case 120: case 20: f = "yyyy-MM-dd HH:mm:ss"; break;
                case 121: case 21: f = "yyyy-MM-dd HH:mm:ss.fff"; break;
                case 23: f = "yyyy-MM-dd"; break;
                // Every other style, such as 101 or 103, returns the stored form here, while SQL
                // Server writes each style in its own layout, for example 101 as mm/dd/yyyy.
                default: return TSql.Canon(d);
            }
            return d.ToString(f, CultureInfo.InvariantCulture);
        }
    }

    /// <summary>
    /// ASFN_日付変換(value, format, option): the yyyyMMdd birth date in 個人情報 written out in a
    /// pattern. ggg = era name (平成), gg = its first letter (平), g = its initial (H); yy/y = the
    /// era year when the pattern names an era, else the year; yyyy = the year; MM/M, dd/d = month
    /// and day. Option 2 pads two-digit fields with a space instead of a zero. NULL stays NULL and
    /// text that is no date comes back unchanged.
    /// </summary>
    [SqliteFunction(Name = "ASFN_日付変換", Arguments = 3, FuncType = FunctionType.Scalar)]
    internal sealed class DateConv : SqliteFunction
    {
        static readonly string[] EraName = { "明治", "大正", "昭和", "平成", "令和" };
        static readonly string[] EraInitial = { "M", "T", "S", "H", "R" };
        static readonly DateTime[] EraStart = { new DateTime(1868, 9, 8), new DateTime(1912, 7, 30), new DateTime(1926, 12, 25), new DateTime(1989, 1, 8), new DateTime(2019, 5, 1) };

        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0])) return DBNull.Value;
            string v = Convert.ToString(args[0], CultureInfo.InvariantCulture);
            DateTime d;
            if (!TSql.TryParseDate(v, true, out d) || d < EraStart[0]) return v;
            string fmt = SqlFunctions.Null(args[1]) ? "" : Convert.ToString(args[1], CultureInfo.InvariantCulture);
            bool space = !SqlFunctions.Null(args[2]) && Convert.ToInt32(args[2], CultureInfo.InvariantCulture) == 2;
            int era = EraStart.Length - 1;
            while (d < EraStart[era]) era--;
            int eraYear = d.Year - EraStart[era].Year + 1;
            bool useEra = fmt.IndexOf('g') >= 0;
            var sb = new StringBuilder();
            for (int i = 0; i < fmt.Length;)
            {
                char c = fmt[i];
                int n = 1;
                while (i + n < fmt.Length && fmt[i + n] == c) n++;
                switch (c)
                {
                    case 'g': sb.Append(n >= 3 ? EraName[era] : n == 2 ? EraName[era].Substring(0, 1) : EraInitial[era]); break;
                    case 'y': sb.Append(n >= 4 ? d.Year.ToString("0000") : Two(useEra ? eraYear : d.Year % 100, n, space)); break;
                    case 'M': sb.Append(Two(d.Month, n, space)); break;
                    case 'd': sb.Append(Two(d.Day, n, space)); break;
                    default: sb.Append(c, n); break;
                }
                i += n;
            }
            return sb.ToString();
        }

        static string Two(int v, int n, bool space) => n == 1 ? v.ToString(CultureInfo.InvariantCulture) : v.ToString(CultureInfo.InvariantCulture).PadLeft(2, space ? ' ' : '0');
    }

    /// <summary>LIKE compares as the collation does (case, width and kana kind ignored); % and _ as usual.</summary>
    [SqliteFunction(Name = "LIKE", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal class Like : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0]) || SqlFunctions.Null(args[1])) return DBNull.Value;
            string esc = args.Length > 2 && !SqlFunctions.Null(args[2]) ? Convert.ToString(args[2], CultureInfo.InvariantCulture) : "";
            string p = Convert.ToString(args[0], CultureInfo.InvariantCulture);
            var rx = new StringBuilder("^");
            var lit = new StringBuilder();
            for (int i = 0; i <= p.Length; i++)
            {
                // Only % and _ act as wildcards. Bracket ranges such as [a-c], which SQL Server's
                // LIKE supports, match as plain text here.
                bool wild = i < p.Length && (p[i] == '%' || p[i] == '_');
                if (i < p.Length && !wild)
                {
                    lit.Append(esc.Length > 0 && p[i] == esc[0] && i + 1 < p.Length ? p[++i] : p[i]);
                    continue;
                }
                rx.Append(System.Text.RegularExpressions.Regex.Escape(SqlFunctions.Fold(lit.ToString(), false)));
                lit.Clear();
                if (wild) rx.Append(p[i] == '%' ? "[\\s\\S]*" : "[\\s\\S]");
            }
            return System.Text.RegularExpressions.Regex.IsMatch(SqlFunctions.Fold(Convert.ToString(args[1], CultureInfo.InvariantCulture)), rx.Append("$").ToString()) ? 1L : 0L;
        }
    }

    [SqliteFunction(Name = "LIKE", Arguments = 3, FuncType = FunctionType.Scalar)]
    internal sealed class LikeEscape : Like { }

    /// <summary>ASFN_性別(code): 1 男, 2 女, anything else empty.</summary>
    [SqliteFunction(Name = "ASFN_性別", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class Sex : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            if (SqlFunctions.Null(args[0])) return DBNull.Value;
            switch (Convert.ToString(args[0], CultureInfo.InvariantCulture).Trim())
            {
                case "1": return "男";
                case "2": return "女";
                default: return "";
            }
        }
    }
}
