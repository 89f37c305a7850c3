/*
 * Describes a rectangular cell range by zero-based column and row indexes, and converts it to and
 * from A1-style text. A range can be built from numbers, where -1 as an end repeats the start. It
 * can also be parsed from "A1" or "A1:B2", and CellAddress turns the numbers back into that text.
 * CellPositionCollection groups ranges, and DataValidation pairs such a collection with rule
 * settings and values.
 */
using System;

namespace ExcelCreator6
{
	/// <summary>
	/// セル範囲の位置(列・行は 0 から)
	/// </summary>
	public class CellPosition
	{
		private string m_strName;
		private int m_nStartX;
		private int m_nStartY;
		private int m_nEndX;
		private int m_nEndY;

		/// <summary>
		/// 終了位置の -1 は開始位置と同じセル
		/// </summary>
		public CellPosition(int sx, int sy, int ex, int ey) : this("", sx, sy, ex, ey)
		{
		}

		public CellPosition(string name, int sx, int sy, int ex, int ey)
		{
			m_strName = name;
			m_nStartX = sx;
			m_nStartY = sy;
			// An end of -1 collapses that axis onto the start, so (2, 3, -1, -1) is the single
			// cell C4.
			m_nEndX = ex == -1 ? sx : ex;
			m_nEndY = ey == -1 ? sy : ey;
		}

		/// <summary>
		/// "A1" または "A1:B2" の形のアドレス
		/// </summary>
		public CellPosition(string cellAddress)
		{
			m_strName = "";
			// Only the first two colon-separated parts are read; text after a second colon is not
			// used.
			string[] parts = cellAddress.Split(':');
			ParseCell(parts[0], out m_nStartX, out m_nStartY);
			if (parts.Length > 1)
			{
				ParseCell(parts[1], out m_nEndX, out m_nEndY);
			}
			else
			{
				m_nEndX = m_nStartX;
				m_nEndY = m_nStartY;
			}
		}

		public int StartX
		{
			get
			{
				return m_nStartX;
			}
		}

		public int StartY
		{
			get
			{
				return m_nStartY;
			}
		}

		public int EndX
		{
			get
			{
				return m_nEndX;
			}
		}

		public int EndY
		{
			get
			{
				return m_nEndY;
			}
		}

		/// <summary>
		/// "A1" または "A1:B2" の形のアドレス。位置が負数のときは空文字列。
		/// </summary>
		public string CellAddress
		{
			get
			{
				if (m_nStartX < 0 || m_nStartY < 0 || m_nEndX < 0 || m_nEndY < 0)
				{
					return "";
				}
				// Rows are stored zero-based, so row index 0 is written as 1.
				string start = ColumnName(m_nStartX) + (m_nStartY + 1);
				if (m_nStartX == m_nEndX && m_nStartY == m_nEndY)
				{
					return start;
				}
				return start + ":" + ColumnName(m_nEndX) + (m_nEndY + 1);
			}
		}

		private static string ColumnName(int x)
		{
			string name = "";
			// This is bijective base 26: x is made one-based, and each pass takes the lowest
			// letter and then divides what is left by 26. For example, index 27 becomes 28, which
			// gives 'B' and leaves 1, which gives 'A', so the result is "AB".
			for (x = x + 1; x > 0; x = (x - 1) / 26)
			{
				name = (char)('A' + (x - 1) % 26) + name;
			}
			return name;
		}

		private static void ParseCell(string cell, out int x, out int y)
		{
			x = 0;
			int i = 0;
			// Dollar signs are dropped and letters are upper-cased, so "$b$3" parses like "B3".
			string s = cell.Replace("$", "").ToUpperInvariant();
			for (; i < s.Length && s[i] >= 'A' && s[i] <= 'Z'; i++)
			{
				// Letters accumulate as base-26 digits with A worth 1, so "AB" gives 1 × 26 + 2 =
				// 28, which is stored as index 27 after the subtraction below.
				x = x * 26 + (s[i] - 'A' + 1);
			}
			x = x - 1;
			// Everything after the letters must be the row number; int.Parse throws on any other
			// text, including an empty remainder.
			y = int.Parse(s.Substring(i)) - 1;
		}
	}

	/// <summary>
	/// CellPosition のコレクション
	/// </summary>
	public class CellPositionCollection : System.Collections.ObjectModel.Collection<CellPosition>
	{
		private string m_strName;

		public CellPositionCollection()
		{
			m_strName = "";
		}

		/// <summary>
		/// 範囲名 name の位置のコレクション
		/// </summary>
		public CellPositionCollection(string name)
		{
			m_strName = name;
		}
	}

	/// <summary>
	/// データの入力規則
	/// </summary>
	public class DataValidation
	{
		public DataValidationType type;
		public DataValidationOperator _operator;
		public bool allowBlank;
		public bool showInputMessage;
		public bool showErrorMessage;
		public string min;
		public string max;
		public string promptTitle;
		public string prompt;
		public string errorTitle;
		public string error;
		/// <summary>
		/// 対象範囲
		/// </summary>
		public CellPositionCollection cellPositions;
		/// <summary>
		/// リストの値、または条件の値(一つか二つ)
		/// </summary>
		public string[] data;
	}
}
