/*
 * Carries event data from the creator to its handlers: an error number for error events, and a
 * count, total and type for progress events. Stop is the only member a handler can change, and it
 * is how a handler asks for the work to end.
 */
namespace ExcelCreator6
{
	/// <summary>
	/// Error イベントのデータ
	/// </summary>
	public class XlsxCreatorEventArgs : System.EventArgs
	{
		private xlErrorNo m_nErrorNo;

		public XlsxCreatorEventArgs(xlErrorNo nErrorNo)
		{
			m_nErrorNo = nErrorNo;
		}

		/// <summary>
		/// エラー番号
		/// </summary>
		public xlErrorNo ErrorNo
		{
			get
			{
				return m_nErrorNo;
			}
		}
	}

	/// <summary>
	/// Progress イベントのデータ。Stop を true にすると処理を中止する。
	/// </summary>
	public class XlsxCreatorProgressArgs : System.EventArgs
	{
		private xlProgressType m_nType;
		private int m_nCount;
		private int m_nTotal;

		public XlsxCreatorProgressArgs(xlProgressType nType, int nCount, int nTotal, bool bStop)
		{
			m_nType = nType;
			m_nCount = nCount;
			m_nTotal = nTotal;
			// Stop starts from the raiser's bStop value rather than false.
			Stop = bStop;
		}

		public xlProgressType Type
		{
			get
			{
				return m_nType;
			}
		}

		public int Count
		{
			get
			{
				return m_nCount;
			}
		}

		public int Total
		{
			get
			{
				return m_nTotal;
			}
		}

		public bool Stop { get; set; }
	}

	public delegate void XlsxCreatorEventHandler(object sender, XlsxCreatorEventArgs e);

	public delegate void XlsxCreatorProgressHandler(object sender, XlsxCreatorProgressArgs e);
}
