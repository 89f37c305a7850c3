/*
 * Keeps PDF and printing state for the creator without rendering anything. The PDF properties only
 * store what callers assign, and the setup and teardown hooks accept their arguments and return.
 * XlsPDFOption holds only its creator. frmProgress is a fixed dialog with a bar and a cancel
 * button whose click is read by polling GetState.
 */
using System.IO;

namespace ExcelCreator6
{
	/// <summary>
	/// ブックを PDF に描く部分。描画部はここには無いので、ViewSavePDF は PDF を書かずに
	/// errFunction を Error イベントで知らせる。PDF の設定は受け取って持つだけ。
	/// </summary>
	internal class XlsView
	{
		private XlsxCreator m_XlsxCreator;

		public XlsView(XlsxCreator creator)
		{
			m_XlsxCreator = creator;
		}

		internal string PDFTitle { get; set; }
		internal string PDFAuthor { get; set; }
		internal string PDFSubject { get; set; }
		internal string PDFCreator { get; set; }
		internal string PDFProducer { get; set; }
		internal xlImageType PDFImageType { get; set; }
		internal string[] PDFEmbedFonts { get; set; }
		internal int PDFQuality { get; set; }
		internal bool PDFIsReplaceYenSign { get; set; }
		internal bool PDFIsRegacyFontStyle { get; set; }
		internal bool ApplyPrintArea { get; set; }
		internal string OwnerPassword { get; set; }
		internal string UserPassword { get; set; }
		internal xlPDFEncryptionType PDFEncryptionType { get; set; }
		internal xlPDFPermit PDFPermit { get; set; }
		internal LegacyDraw viewLegacyDraw { get; set; }

		/// <summary>
		/// 描画用に開いたものは無いので何もしない
		/// </summary>
		internal void AllClose()
		{
		}

		/// <summary>
		/// 作業ファイルは作らないので何もしない
		/// </summary>
		internal void DeleteWorkFile()
		{
		}

		/// <summary>
		/// 既定のプリンタ名(無いときは空文字列)
		/// </summary>
		internal string GetSelectedPrinter()
		{
			try
			{
				// A new PrinterSettings reads the default printer. Both the null check and the
				// catch fall back to an empty string, so callers never see an exception or null.
				return new System.Drawing.Printing.PrinterSettings().PrinterName ?? "";
			}
			catch
			{
				return "";
			}
		}

		internal void InitViewData(bool book)
		{
		}

		internal void InitData()
		{
		}

		internal void SetData(string strFileName, string strPassword, int nSheetNo, string strSheetName, ulong uiID, bool bFlag)
		{
		}

		internal void TermData(bool bFlag)
		{
		}

		internal void ViewSavePDF(Stream strm, int nSheetCount)
		{
			m_XlsxCreator.SetError(xlErrorNo.errFunction);
		}
	}

	/// <summary>
	/// PDF に関する設定
	/// </summary>
	public class XlsPDFOption
	{
		private XlsxCreator m_XlsxCreator;

		internal XlsPDFOption(XlsxCreator creator)
		{
			m_XlsxCreator = creator;
		}
	}

	/// <summary>
	/// 処理の進み具合を示し、中止を受け付けるダイアログ
	/// </summary>
	internal class frmProgress : System.Windows.Forms.Form
	{
		private System.Windows.Forms.ProgressBar m_Bar;
		private bool m_bStop;

		public frmProgress()
		{
			m_Bar = new System.Windows.Forms.ProgressBar();
			m_Bar.SetBounds(12, 12, 260, 20);
			System.Windows.Forms.Button cancel = new System.Windows.Forms.Button();
			cancel.Text = "中止";
			cancel.SetBounds(197, 44, 75, 23);
			// The click only sets a flag and does not close the form or stop any work, so the
			// caller must poll GetState between steps.
			cancel.Click += (s, e) => m_bStop = true;
			Controls.Add(m_Bar);
			Controls.Add(cancel);
			ClientSize = new System.Drawing.Size(284, 79);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			// With ControlBox off there is no close box, so the cancel button is the only way for
			// the user to signal.
			ControlBox = false;
		}

		/// <summary>
		/// nTotal 中 nCount まで進んだことを示す
		/// </summary>
		internal void SetPage(int nTotal, int nCount)
		{
			// Maximum is kept at least 1 so that a zero or negative total still gives a usable
			// bar. Value is clamped into 0 to Maximum because ProgressBar throws on out-of-range
			// values. For example, SetPage(0, 5) gives Maximum 1 and Value 1.
			m_Bar.Maximum = System.Math.Max(nTotal, 1);
			m_Bar.Value = System.Math.Min(System.Math.Max(nCount, 0), m_Bar.Maximum);
		}

		/// <summary>
		/// 中止が押されていれば true
		/// </summary>
		internal bool GetState()
		{
			// The flag is never reset, so once cancel is pressed every later call on this form
			// returns true.
			return m_bStop;
		}
	}
}
