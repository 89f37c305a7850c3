// Stand-in for the ElTabelle grid (namespace GrapeCity.Win.ElTabelle) that 003 calls, written for
// this program: the sheet layout that each form's .resx gives as a plain string, e.g.
//   cols=5;rows=0;headers=番号|氏名|…;widths=80|120|…;height=54
// cols is required; rows, headers (| separated), widths (| separated pixel widths) and height
// (pixel height of every row) are optional.
using System;
using System.ComponentModel;
using System.Globalization;

namespace GrapeCity.Win.ElTabelle
{
    [TypeConverter(typeof(SheetDataConverter))]
    public class SheetData
    {
        internal int Columns;
        internal int Rows;
        internal string[] Headers = new string[0];
        internal int[] Widths = new int[0];
        internal int RowHeight;

        internal static SheetData Parse(string text)
        {
            var data = new SheetData();
            bool hasCols = false;
            foreach (string part in text.Split(';'))
            {
                if (part.Trim().Length == 0) continue;
                int eq = part.IndexOf('=');
                if (eq < 0) throw new FormatException("Sheet data entry without '=': " + part);
                string key = part.Substring(0, eq).Trim(), value = part.Substring(eq + 1);
                switch (key)
                {
                    case "cols": data.Columns = Number(value); hasCols = true; break;
                    case "rows": data.Rows = Number(value); break;
                    case "headers": data.Headers = value.Split('|'); break;
                    case "widths": data.Widths = Array.ConvertAll(value.Split('|'), Number); break;
                    case "height": data.RowHeight = Number(value); break;
                    default: throw new FormatException("Unknown sheet data key: " + key);
                }
            }
            if (!hasCols) throw new FormatException("Sheet data lacks cols: " + text);
            if (data.Headers.Length > data.Columns || data.Widths.Length > data.Columns)
                throw new FormatException("More headers or widths than cols: " + text);
            return data;
        }

        private static int Number(string s) => int.Parse(s.Trim(), NumberStyles.None, CultureInfo.InvariantCulture);
    }

    /// <summary>Reads a SheetData from its string form (used by the resource reader for the .resx entries).</summary>
    public class SheetDataConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) =>
            sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            var s = value as string;
            return s != null ? SheetData.Parse(s) : base.ConvertFrom(context, culture, value);
        }
    }
}
