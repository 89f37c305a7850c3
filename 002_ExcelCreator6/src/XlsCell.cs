/*
 * Gives cell-level access to the XlsxCrt engine. XlsCell reads and writes the text, value, row
 * height, page break and clipboard of whatever range the creator last selected, and XlsAttr sets
 * formatting on that same range. Both reach the engine through the creator's XlsxCrt property, and
 * every call ends by copying the engine's ErrorNo into the creator with SetError. Callers
 * therefore select a cell on the creator first and check its error state after each step.
 */
using System.Drawing;

namespace ExcelCreator6
{
	/// <summary>
	/// XlsxCreator の Cell / Pos で選んだセルに対する操作。いつも最後に選んだセルに働く。
	/// </summary>
	public class XlsCell
	{
		private XlsxCreator m_XlsxCreator;
		private XlsAttr m_Attr;

		internal XlsCell(XlsxCreator creator)
		{
			m_XlsxCreator = creator;
			// The attribute object is built once and returned on every Attr read; it goes through
			// the same creator, so it also acts on the current selection.
			m_Attr = new XlsAttr(creator);
		}

		/// <summary>
		/// The engine is read from the creator on every use instead of being kept in a field.
		/// </summary>
		private global::XlsxCrt.XlsxCrt Crt
		{
			get
			{
				return m_XlsxCreator.XlsxCrt;
			}
		}

		/// <summary>
		/// セルの文字列
		/// </summary>
		public string Str
		{
			get
			{
				string str = Crt.Str;
				// The value is taken before SetError, so the creator's error number reflects this
				// read.
				m_XlsxCreator.SetError(Crt.ErrorNo);
				return str;
			}
			set
			{
				Crt.Str = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// セルの値(数値・日付・論理値・文字列)
		/// </summary>
		public object Value
		{
			set
			{
				Crt.Value = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// セルの属性
		/// </summary>
		public XlsAttr Attr
		{
			get
			{
				return m_Attr;
			}
		}

		/// <summary>
		/// 行の高さ(ポイント)
		/// </summary>
		public double RowHeight2
		{
			get
			{
				double height = Crt.RowHeight;
				m_XlsxCreator.SetError(Crt.ErrorNo);
				return height;
			}
		}

		/// <summary>
		/// true でセルの位置の前に改ページを入れる
		/// </summary>
		public bool Break
		{
			set
			{
				Crt.Break = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// セルをコピーする
		/// </summary>
		public void Copy()
		{
			Crt.Copy();
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}

		/// <summary>
		/// コピーしたセルを貼り付ける
		/// </summary>
		public void Paste()
		{
			Crt.Paste();
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}

		/// <summary>
		/// セルの値と書式を消す
		/// </summary>
		public void Clear()
		{
			// Clear always uses the engine's clAll mode; there is no way here to clear only values
			// or only formats.
			Crt.Clear(global::XlsxCrt.xlClearMode.clAll);
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}
	}

	/// <summary>
	/// 選んだセルの属性
	/// </summary>
	public class XlsAttr
	{
		private XlsxCreator m_XlsxCreator;

		internal XlsAttr(XlsxCreator creator)
		{
			m_XlsxCreator = creator;
		}

		private global::XlsxCrt.XlsxCrt Crt
		{
			get
			{
				return m_XlsxCreator.XlsxCrt;
			}
		}

		/// <summary>
		/// 縮小して全体を表示する
		/// </summary>
		public bool Fit
		{
			set
			{
				Crt.Fit = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// セルを結合する
		/// </summary>
		public bool Joint
		{
			set
			{
				Crt.Joint = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// 折り返して全体を表示する
		/// </summary>
		public bool OverReturn
		{
			set
			{
				Crt.OverReturn = value;
				m_XlsxCreator.SetError(Crt.ErrorNo);
			}
		}

		/// <summary>
		/// 各セルの左に罫線を引く
		/// </summary>
		public void LineLeft(xlBorderStyle line, Color clr)
		{
			// The wrapper's border value is cast straight to the engine's enum, so thin is passed
			// as 0x01000000 on both sides.
			Crt.set_LineLeft((global::XlsxCrt.xlBorderStyle)line, clr);
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}

		/// <summary>
		/// 各セルの右に罫線を引く
		/// </summary>
		public void LineRight(xlBorderStyle line, Color clr)
		{
			Crt.set_LineRight((global::XlsxCrt.xlBorderStyle)line, clr);
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}

		/// <summary>
		/// 各セルの下に罫線を引く
		/// </summary>
		public void LineBottom(xlBorderStyle line, Color clr)
		{
			Crt.set_LineBottom((global::XlsxCrt.xlBorderStyle)line, clr);
			m_XlsxCreator.SetError(Crt.ErrorNo);
		}
	}
}
