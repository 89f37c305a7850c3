/*
 * Wraps a native workbook engine (m_XlsxCrt) as a designer-droppable component, so applications
 * can create, open, edit and close Excel books and export them to PDF. Most public members forward
 * straight to the engine and then copy the engine's ErrorNo through SetError, which records it and
 * raises the Error event for anything other than errNoError. Books are handled in two ways: a
 * single current book whose handle is kept in m_hBook, and the Ex family, which addresses books by
 * a ulong ID through SelectBook and leaves m_hBook untouched. Cell and Pos calls select a target
 * in the engine and return one shared XlsCell. PDF closes capture the book's file name, open mode
 * and sheet count, render the pages through m_XlsView in SavePDF, and only then close the book in
 * the engine.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Drawing;
using System.Security.Permissions;

namespace ExcelCreator6
{
	/// <summary>
	/// XlsxCreator クラスのインスタンスを使用すると、
	/// アプリケーションから Excel ファイルを作成・編集できます。
	/// </summary>
	[ToolboxBitmap(typeof(XlsxCreator))]
	public partial class XlsxCreator : System.ComponentModel.Component
	{
		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components;
        /// <summary>
        /// Progress window driven by SetProgress, but only while ProgressDialog is true; it must be
        /// assigned before that flag is set, because SetProgress calls it without a null check.
        /// </summary>
        internal frmProgress m_Progress;
        /// <summary>
        /// Backing delegate for the Error event; the event accessors add and remove handlers here
        /// and OnError invokes it.
        /// </summary>
        private ExcelCreator6.XlsxCreatorEventHandler OnErrorEvent;
        /// <summary>
        /// Backing delegate for the Progress event; SetProgress reaches it through OnProgress only
        /// when the progress dialog is off.
        /// </summary>
        private ExcelCreator6.XlsxCreatorProgressHandler OnProgressEvent;
        /// <summary>
        /// Native engine that does all workbook work; it is created only outside design mode, so in
        /// the designer it stays null and any member that touches it without a DesignMode guard
        /// would throw.
        /// </summary>
        private XlsxCrt.XlsxCrt m_XlsxCrt;
		/// <summary>
		/// XlsView クラス
		/// </summary>
		private ExcelCreator6.XlsView m_XlsView;
		/// <summary>
		/// XlsCell クラス
		/// </summary>
		private ExcelCreator6.XlsCell m_XlsCell;
		/// <summary>
		/// XlsPDFOption クラス
		/// </summary>
		private ExcelCreator6.XlsPDFOption m_XlsPDFOption;

		/// <summary>
		/// 両面モード
		/// </summary>
		private bool m_bDoubleMode;

		/// <summary>
		/// 切り捨てモード
		/// </summary>
		private bool m_bOverFit;

		/// <summary>
		/// 最後にセットされたエラー番号
		/// </summary>
		private ExcelCreator6.xlErrorNo m_nErrorNo;

		/// <summary>
		/// 最後にセットされたエラーメッセージを返す
		/// </summary>
		private string m_strErrorMessage;

		/// <summary>
		/// プログレスダイアログモード
		/// </summary>
		private bool m_bProgressDialog;

		/// <summary>
		/// 内部ブックハンドラ
		/// </summary>
		private int m_hBook;

		/// <summary>
		/// 尺度を取得または設定する
		/// </summary>
		private ExcelCreator6.xlScaleMode m_nScaleMode;

		/// <summary>
		/// テンポラリファイルを保存するフォルダ
		/// </summary>
		private string m_strTempPath;
		
		/// <summary>
		/// Runtime constructor: no container is involved, so Site is still null and DesignMode is
		/// false when Initialize runs, which means the engine is always created on this path.
		/// </summary>
		public XlsxCreator()
		{
			// Sets up the designer container first, so Dispose always has a components object to
			// release.
			InitializeComponent();

			// Creates the engine and the helper objects and sets the default modes; every public
			// member depends on this having run.
			Initialize();
		}

		/// <summary>
		/// デザイナサポートに必要なコンストラクタです。
		/// </summary>
		public XlsxCreator(System.ComponentModel.IContainer container)
		{
			// Adding to the container assigns the Site before Initialize runs, so DesignMode can
			// report true there and the engine is not created inside a designer.
			container.Add(this);
			InitializeComponent();

			Initialize();
		}

		/// <summary>
		/// Builds the engine and the three helpers and resets every mode flag to its default, so
		/// both constructors leave the component in the same state.
		/// </summary>
		private void Initialize()
		{
			// DesignMode is read from the Site, so this test only has an effect on the container
			// constructor path.
			if(!DesignMode)
			{
				// XlsxCrt を生成
				m_XlsxCrt = new XlsxCrt.XlsxCrt(800912677, typeof(XlsxCreator));
			}

			// XlsView を生成
			m_XlsView = new XlsView(this);
			// A single XlsCell instance is created here and returned by every Cell, CellOff, Pos
			// and PosOff call; it works on whatever target the engine last selected, not on a
			// private copy.
			m_XlsCell = new XlsCell(this);
			
			// PDF option helper handed out by the PDF property; it receives this instance so its
			// settings can flow into the internal PDF properties forwarded to m_XlsView.
			m_XlsPDFOption = new XlsPDFOption(this);

			// Default state: single-sided output, millimetre units, progress reported by event
			// rather than dialog, no truncation mode, and a cleared error.
			m_bDoubleMode = false;
			// Millimetre is the unit ConvertScale and ConvertScaleToPixel apply until ScaleMode is
			// changed.
			m_nScaleMode = xlScaleMode.xsmMillimeter;
			m_bProgressDialog = false;
			m_bOverFit = false;
			m_strErrorMessage = "";
			m_nErrorNo = xlErrorNo.errNoError;
			// A negative handle means no single-mode book is open; the CloseBook overloads that
			// check m_hBook return at once while it is below zero.
			m_hBook = -1;
			// TempPath returns this local copy, so an empty string means no folder has been set
			// through this component.
			m_strTempPath = "";
		}

		/// <summary> 
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Asks the view helper to close everything it holds before the engine is disposed,
			// since the view may still hold work data from a PDF export.
			m_XlsView.AllClose();

			if(!DesignMode)
			{
				// The engine exists only outside design mode, so the same DesignMode test that
				// guarded its creation guards its disposal.
				m_XlsxCrt.Dispose();
			}

			// Managed components are released only on an explicit Dispose call, not from a
			// finalizer path.
			if(disposing)
			{
				if(components != null) 
				{
					components.Dispose();
				}
			}
			// The base Component removes itself from its container and raises Disposed.
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナで生成されたコード 
		/// <summary>
		/// デザイナサポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
		#endregion


        #region イベントのコード
        /// <summary>
        /// Public error notification; handlers receive the error number set by SetError whenever a
        /// call ends with something other than errNoError.
        /// </summary>
        public event XlsxCreatorEventHandler Error
        {
            // Synchronized locks on this instance, so concurrent add and remove calls cannot lose
            // a handler while the delegate is being combined.
            [MethodImplAttribute(MethodImplOptions.Synchronized)] add { OnErrorEvent += value; }
            [MethodImplAttribute(MethodImplOptions.Synchronized)] remove { OnErrorEvent -= value; }
        }
        /// <summary>
        /// Public progress notification, raised from SetProgress while the progress dialog is off;
        /// a handler can set Stop on the arguments to ask for cancellation.
        /// </summary>
        public event XlsxCreatorProgressHandler Progress
        {
            [MethodImplAttribute(MethodImplOptions.Synchronized)] add { OnProgressEvent += value; }
            [MethodImplAttribute(MethodImplOptions.Synchronized)] remove { OnProgressEvent -= value; }
        }
        /// <summary>
        /// Protected and virtual so a subclass can intercept errors before subscribers see them.
        /// </summary>
        protected virtual void OnError(XlsxCreatorEventArgs e)
        {
            // Handlers run on the calling thread, inside whatever public method caused the error.
            if (OnErrorEvent != null) OnErrorEvent(this, e);
        }
        /// <summary>
        /// Raised from SetProgress; the args object is read back afterwards, so a handler's change
        /// to Stop is what gets returned.
        /// </summary>
        protected virtual void OnProgress(XlsxCreatorProgressArgs e)
        {
            if (OnProgressEvent != null) OnProgressEvent(this, e);
        }
        #endregion

		#region 公開メソッド

		//
		// ブック処理
		//

        /// <summary>
        /// 新しいブックファイルを生成する
        /// </summary>
        /// <param name="strFileName">作成するファイル名を指定する</param>
        /// <param name="sheetmax">ブック内の最大シート数</param>
        /// <param name="version">Excelのバージョン</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
		public int CreateBook(string strFileName, int sheetmax, xlVersion version)
		{
			// The result is stored in m_hBook even when it is a negative error value, so a later
			// CloseBook sees it below zero and does nothing.
			m_hBook = m_XlsxCrt.CreateBook(strFileName, sheetmax, (XlsxCrt.xlVersion)version);
			// Copies the engine's status so ErrorNo and the Error event reflect this call; on
			// success this clears any earlier error.
			SetError(m_XlsxCrt.ErrorNo);
			return m_hBook;
		}

        /// <summary>
        /// 指定ファイルをテンプレートに一括読み込みする
        /// </summary>
        /// <param name="strFileName">一括読み込みするファイル名を指定する</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int ReadBook(string strFileName)
        {
            // Same pattern as CreateBook: the returned handle or negative error becomes the
            // current single-mode book.
            m_hBook = m_XlsxCrt.ReadBook(strFileName);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="strOverlay">オーバーレイファイル名</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBook(string strFileName, string strOverlay)
        {
            // Opens with an overlay file; the result replaces m_hBook, so a book already open in
            // single mode is no longer tracked by this handle.
            m_hBook = m_XlsxCrt.OpenBook(strFileName, strOverlay);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="bytes">オーバーレイファイルデータのバイト配列</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbed(string strFileName, byte[] bytes)
        {
            // Overlay supplied as bytes instead of a file name; handle and error handling are the
            // same as OpenBook.
            m_hBook = m_XlsxCrt.OpenBookEmbed(strFileName, bytes);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="stream">オーバーレイファイルの入力ストリーム</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbed(string strFileName, System.IO.Stream stream)
        {
            // Overlay supplied as a stream; handle and error handling are the same as OpenBook.
            m_hBook = m_XlsxCrt.OpenBookEmbed(strFileName, stream);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// ブックの終了
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        public void CloseBook(bool mode)
		{
			// Guards against closing when nothing was opened or the last open failed; ErrorNo is
			// left unchanged in that case.
			if(m_hBook < 0)
			{
				return;
			}

			// The handle is cleared before the engine call, so a repeated CloseBook is a no-op
			// even if this close reports an error.
			m_hBook = -1;

            // Single-mode calls always address book ID 0; selecting it first makes sure a prior
            // SelectBook on an Ex book does not redirect this close.
            m_XlsxCrt.SelectBook(0);
            // mode true saves before closing, false discards changes.
            m_XlsxCrt.CloseBook(mode);

			SetError(m_XlsxCrt.ErrorNo);
		}

		//
		// ブック処理(ストリーム対応版)
		//

        /// <summary>
        /// 新しいブックを生成する(ストリーム対応版)
        /// </summary>
        /// <param name="sheetmax">ブック内の最大シート数</param>
        /// <param name="version">Excelのバージョン</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
		public int CreateBook(int sheetmax, xlVersion version)
		{
            // No file name is given, so the book's output is expected through CloseBook(mode,
            // ExcelStream) rather than a path.
            m_hBook = m_XlsxCrt.CreateBook(sheetmax, (XlsxCrt.xlVersion)version);
			SetError(m_XlsxCrt.ErrorNo);
			return m_hBook;
		}

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="strOverlay">オーバーレイファイル名</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBook(string strOverlay)
        {
            // Stream-mode overlay open; the result replaces m_hBook as in the file-name version.
            m_hBook = m_XlsxCrt.OpenBook(strOverlay);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="bytes">オーバーレイファイルデータのバイト配列</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbed(byte[] bytes)
        {
            // Stream-mode overlay open from bytes; handle handling matches the other single-mode
            // opens.
            m_hBook = m_XlsxCrt.OpenBookEmbed(bytes);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン
        /// </summary>
        /// <param name="stream">オーバーレイファイルの入力ストリーム</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbed(System.IO.Stream stream)
        {
            // Stream-mode overlay open from an input stream; handle handling matches the other
            // single-mode opens.
            m_hBook = m_XlsxCrt.OpenBookEmbed(stream);
            SetError(m_XlsxCrt.ErrorNo);
            return m_hBook;
        }

        /// <summary>
        /// ブックの終了(ストリーム対応版)
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        public void CloseBook(bool mode, System.IO.Stream ExcelStream)
		{
			// Same guard as the file-name CloseBook: no open single-mode book means an immediate
			// return.
			if(m_hBook < 0)
			{
				return;
			}

			// Cleared before the engine call for the same reason as in CloseBook(bool): a second
			// close must not reach the engine.
			m_hBook = -1;

            m_XlsxCrt.SelectBook(0);
            // The engine writes the saved book to the caller's stream; this method neither closes
            // nor disposes that stream.
            m_XlsxCrt.CloseBook(mode, ExcelStream);

			SetError(m_XlsxCrt.ErrorNo);
		}

		//
		// ブック処理(マルチスレッド対応版)
		//

        /// <summary>
        /// 新しいブックファイルを生成する(マルチスレッド対応版)
        /// </summary>
        /// <param name="strFileName">作成するファイル名</param>
        /// <param name="sheetmax">ブック内の最大シート数</param>
        /// <param name="version">Excelのバージョン</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
		public int CreateBookEx(string strFileName, int sheetmax, xlVersion version, ref ulong pID)
		{
			// Ex opens never touch m_hBook; the caller keeps the ID written to pID and must pass
			// it to SelectBook and CloseBookEx later.
			int hBook;
            // pID is passed by ref so the engine can hand back the newly assigned book ID
            // alongside the handle.
            hBook = m_XlsxCrt.CreateBookEx(strFileName, sheetmax, (XlsxCrt.xlVersion)version, ref pID);
			SetError(m_XlsxCrt.ErrorNo);
			return hBook;
		}

        /// <summary>
        /// 指定ファイルをテンプレートに一括読み込みする(マルチスレッド対応版)
        /// </summary>
        /// <param name="strFileName">一括読み込みするファイル名</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int ReadBookEx(string strFileName, ref ulong pID)
        {
            int hBook;
            // Reads a template into a new ID-addressed book; as with CreateBookEx, the handle is
            // returned but not stored.
            hBook = m_XlsxCrt.ReadBookEx(strFileName, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="strOverlay">オーバーレイファイル名</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEx(string strFileName, string strOverlay, ref ulong pID)
        {
            int hBook;
            // ID-addressed overlay open; pID receives the book's ID.
            hBook = m_XlsxCrt.OpenBookEx(strFileName, strOverlay, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="bytes">オーバーレイファイルデータのバイト配列</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbedEx(string strFileName, byte[] bytes, ref ulong pID)
        {
            int hBook;
            // ID-addressed overlay open from bytes; pID receives the book's ID.
            hBook = m_XlsxCrt.OpenBookEmbedEx(strFileName, bytes, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="strFileName">オープンするファイル名</param>
        /// <param name="stream">オーバーレイファイルの入力ストリーム</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbedEx(string strFileName, System.IO.Stream stream, ref ulong pID)
        {
            int hBook;
            // ID-addressed overlay open from a stream; pID receives the book's ID.
            hBook = m_XlsxCrt.OpenBookEmbedEx(strFileName, stream, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// ブックの終了(マルチスレッド対応版)
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象のブックＩＤ</param>
        public void CloseBookEx(bool mode, ulong uiID)
		{
            // Selects the book by ID before closing, since the engine acts on the selected book;
            // unlike the single-mode close, there is no local check that the book is open.
            m_XlsxCrt.SelectBook(uiID);
            m_XlsxCrt.CloseBookEx(mode, uiID);

			SetError(m_XlsxCrt.ErrorNo);
		}

		//
		// ブック処理(マルチスレッド対応版)
		//

        /// <summary>
        /// 新しいブックファイルを生成する(マルチスレッド対応版)
        /// </summary>
        /// <param name="sheetmax">ブック内の最大シート数</param>
        /// <param name="version">Excelのバージョン</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int CreateBookEx(int sheetmax, xlVersion version, ref ulong pID)
		{
			int hBook;
            // Stream-oriented ID-addressed create: no file name, so output goes through
            // CloseBookEx with an ExcelStream.
            hBook = m_XlsxCrt.CreateBookEx(sheetmax, (XlsxCrt.xlVersion)version, ref pID);
			SetError(m_XlsxCrt.ErrorNo);
			return hBook;
		}

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="strOverlay">オーバーレイファイル名</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEx(string strOverlay, ref ulong pID)
        {
            int hBook;
            // Stream-oriented ID-addressed overlay open; pID receives the ID.
            hBook = m_XlsxCrt.OpenBookEx(strOverlay, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="bytes">オーバーレイファイルデータのバイト配列</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbedEx(byte[] bytes, ref ulong pID)
        {
            int hBook;
            // Stream-oriented ID-addressed overlay open from bytes; pID receives the ID.
            hBook = m_XlsxCrt.OpenBookEmbedEx(bytes, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// オーバレイ(図形のみ)のオープン(マルチスレッド対応版)
        /// </summary>
        /// <param name="stream">オーバーレイファイルの入力ストリーム</param>
        /// <param name="pID">新規にセットされたブックＩＤ</param>
        /// <returns>正しく実行された場合はブックハンドルが、エラーの場合はエラー番号が加算された負数が返ります。</returns>
        public int OpenBookEmbedEx(System.IO.Stream stream, ref ulong pID)
        {
            int hBook;
            // Stream-oriented ID-addressed overlay open from a stream; pID receives the ID.
            hBook = m_XlsxCrt.OpenBookEmbedEx(stream, ref pID);
            SetError(m_XlsxCrt.ErrorNo);
            return hBook;
        }

        /// <summary>
        /// ブックの終了(マルチスレッド対応版)
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象のブックＩＤ</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        public void CloseBookEx(bool mode, ulong uiID, System.IO.Stream ExcelStream)
		{
            // Selection by ID precedes the close so the engine writes the right book into
            // ExcelStream.
            m_XlsxCrt.SelectBook(uiID);
            m_XlsxCrt.CloseBookEx(mode, uiID, ExcelStream);

			SetError(m_XlsxCrt.ErrorNo);
		}
		#endregion

		//
		// クローズ処理
		//

		#region ファイル名指定

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="strPDFName">PDF出力するファイル名</param>
        /// <param name="bDelete">xlsファイル削除フラグ(削除する場合はtrue、削除しない場合はfalse)</param>
        public void CloseBook(bool mode, string strPDFName, bool bDelete)
        {
            // Without an open single-mode book no PDF file is created at all, so no empty output
            // file is left behind.
            if (m_hBook < 0)
            {
                return;
            }

            System.IO.FileStream fs;
            try
            {
                // FileMode.Create makes a new file or truncates an existing one, so any earlier
                // PDF at that path is overwritten.
                fs = new System.IO.FileStream(strPDFName, System.IO.FileMode.Create);
            }
            catch (ArgumentException)
            {
                // ArgumentException comes from a path the FileStream constructor rejects, such as
                // an empty string, and is reported as an invalid file name.
                SetError(xlErrorNo.errInvalidFileName);
                return;
            }
            catch
            {
                // Any other failure while opening, such as a missing folder or denied access, is
                // reported as an aborted save, and the book stays open.
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            // The handle is reset once the PDF file is opened, so a failure to create that file
            // leaves the book open for a later close call.
            m_hBook = -1;

            // Closeメソッドを呼ぶとPDFStreamは閉じられてしまうので使わない
            _CloseBook(mode, bDelete, 0, false, fs);

            try
            {
                // _CloseBook only writes into the stream; closing it here flushes the PDF to disk,
                // and a failure then is reported as an aborted save.
                fs.Close();
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            // Runs only if the close of the file succeeded, and replaces any error _CloseBook
            // recorded with the engine's final status.
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="PDFStream">PDFファイルの出力ストリーム</param>
        /// <param name="bDelete">xlsファイル削除フラグ(削除する場合はtrue、削除しない場合はfalse)</param>
        public void CloseBook(bool mode, System.IO.Stream PDFStream, bool bDelete)
        {
            // The caller owns PDFStream: nothing is opened or closed here, and the stream is left
            // open after the PDF is written into it.
            _CloseBook(mode, bDelete, 0, false, PDFStream);

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象ブックのID</param>
        /// <param name="strPDFName">PDF出力するファイル名</param>
        /// <param name="bDelete">xlsファイル削除フラグ(削除する場合はtrue、削除しない場合はfalse)</param>
        public void CloseBookEx(bool mode, ulong uiID, string strPDFName, bool bDelete)
        {
            // Selects the target book first so that GetOpenMode, and later _CloseBook, inspect the
            // right book.
            m_XlsxCrt.SelectBook(uiID);
            // A negative open mode is treated as no open book, which plays the role m_hBook plays
            // in the single-mode overloads.
            if (m_XlsxCrt.GetOpenMode() < 0)
            {
                return;
            }

            System.IO.FileStream fs;
            try
            {
                // Opened only after the book is confirmed open, so a closed ID never creates an
                // empty PDF file.
                fs = new System.IO.FileStream(strPDFName, System.IO.FileMode.Create);
            }
            catch (ArgumentException)
            {
                SetError(xlErrorNo.errInvalidFileName);
                return;
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            // Closeメソッドを呼ぶとPDFStreamは閉じられてしまうので使わない
            _CloseBook(mode, bDelete, uiID, true, fs);

            try
            {
                // Flushes and releases the PDF file; errors here turn into an aborted-save status.
                fs.Close();
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象ブックのID</param>
        /// <param name="PDFStream">PDFファイルの出力ストリーム</param>
        /// <param name="bDelete">xlsファイル削除フラグ(true:削除する, false:削除しない)</param>
        public void CloseBookEx(bool mode, ulong uiID, System.IO.Stream PDFStream, bool bDelete)
        {
            // Stream version of the ID-addressed PDF close: select, check the open mode, then
            // render and close.
            m_XlsxCrt.SelectBook(uiID);
            if (m_XlsxCrt.GetOpenMode() < 0)
            {
                return;
            }

            // bID true makes _CloseBook use CloseBookEx with uiID instead of the single-mode
            // close.
            _CloseBook(mode, bDelete, uiID, true, PDFStream);

            SetError(m_XlsxCrt.ErrorNo);
        }

		#endregion

		#region ストリーム指定

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        /// <param name="strPDFName">PDF出力するファイル名</param>
        public void CloseBook(bool mode, System.IO.Stream ExcelStream, string strPDFName)
        {
            // Excel goes to ExcelStream and the PDF to a new file; both must wait until a
            // single-mode book is known to be open.
            if (m_hBook < 0)
            {
                return;
            }

            System.IO.FileStream fs;
            try
            {
                fs = new System.IO.FileStream(strPDFName, System.IO.FileMode.Create);
            }
            catch (ArgumentException)
            {
                SetError(xlErrorNo.errInvalidFileName);
                return;
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            // Cleared only after the PDF file opened, matching the file-name overload, so a failed
            // open keeps the book closable.
            m_hBook = -1;

            // Closeメソッドを呼ぶとExcelStream、PDFStreamは閉じられてしまうので使わない
            _CloseBook(mode, 0, false, ExcelStream, fs);

            try
            {
                fs.Close();
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        /// <param name="PDFStream">PDFファイルの出力ストリーム</param>
        public void CloseBook(bool mode, System.IO.Stream ExcelStream, System.IO.Stream PDFStream)
        {
            // Both outputs are caller-owned streams; neither is closed here.
            _CloseBook(mode, 0, false, ExcelStream, PDFStream);

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象ブックのID</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        /// <param name="strPDFName">PDF出力するファイル名</param>
        public void CloseBookEx(bool mode, ulong uiID, System.IO.Stream ExcelStream, string strPDFName)
        {
            // Select then check the open mode, as in the other ID-addressed PDF closes.
            m_XlsxCrt.SelectBook(uiID);
            if (m_XlsxCrt.GetOpenMode() < 0)
            {
                return;
            }

            System.IO.FileStream fs;
            try
            {
                fs = new System.IO.FileStream(strPDFName, System.IO.FileMode.Create);
            }
            catch (ArgumentException)
            {
                SetError(xlErrorNo.errInvalidFileName);
                return;
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            // Closeメソッドを呼ぶとExcelStream、PDFStreamは閉じられてしまうので使わない
            _CloseBook(mode, uiID, true, ExcelStream, fs);

            try
            {
                // Only the PDF file created above is closed here; ExcelStream stays with the
                // caller.
                fs.Close();
            }
            catch
            {
                SetError(xlErrorNo.errSaveAbort);
                return;
            }

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ブックの終了。PDF保存
        /// </summary>
        /// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
        /// <param name="uiID">操作対象ブックのID</param>
        /// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
        /// <param name="PDFStream">PDFファイルの出力ストリーム</param>
        public void CloseBookEx(bool mode, ulong uiID, System.IO.Stream ExcelStream, System.IO.Stream PDFStream)
        {
            // ID-addressed close with both outputs as caller streams.
            m_XlsxCrt.SelectBook(uiID);
            if (m_XlsxCrt.GetOpenMode() < 0)
            {
                return;
            }

            _CloseBook(mode, uiID, true, ExcelStream, PDFStream);

            SetError(m_XlsxCrt.ErrorNo);
        }
		#endregion

		//
		// シート処理
		//

        #region シート処理

        /// <summary>
        /// 対象とするブックを切り替え
        /// </summary>
        /// <param name="uiID">対象とするブックのＩＤ</param>
        public void SelectBook(ulong uiID)
        {
            // Changes which ID-addressed book later engine calls act on; the single-mode close
            // paths reselect ID 0 themselves.
            m_XlsxCrt.SelectBook(uiID);
        }

        /// <summary>
        /// シートの追加(最終に)
        /// </summary>
        /// <param name="count">処理シート数</param>
        public void AddSheet(int count)
        {
            // -1 as the insert position appends the new sheets after the last one.
            AddSheet(count, -1);
        }

        /// <summary>
        /// シートの追加(挿入)
        /// </summary>
        /// <param name="count">処理シート数</param>
        /// <param name="insertpos">挿入するシートを指定する,-1の場合は最後に挿入</param>
        public void AddSheet(int count, int insertpos)
        {
            // count sheets are inserted at insertpos, or appended when insertpos is -1.
            m_XlsxCrt.AddSheet(count, insertpos);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// シートの削除
        /// </summary>
        /// <param name="sheetno">処理シート番号</param>
        /// <param name="count">削除シート数</param>
        public void DelSheet(int sheetno, int count)
        {
            m_XlsxCrt.DelSheet(sheetno, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// シートのコピー
        /// </summary>
        /// <param name="sheetno">シート番号</param>
        /// <param name="insertpos">挿入する位置</param>
        /// <param name="sheetname">複写による新シートの仮定義シート名</param>
        public void CopySheet(int sheetno, int insertpos, string sheetname)
        {
            m_XlsxCrt.CopySheet(sheetno, insertpos, sheetname);
            SetError(m_XlsxCrt.ErrorNo);
        }

        //
        // マージン指定
        //
        /// <summary>
        /// 余白指定
        /// </summary>
        /// <param name="left">左余白</param>
        /// <param name="right">右余白</param>
        /// <param name="top">上余白</param>
        /// <param name="bottom">下余白</param>
        /// <param name="header">上端余白</param>
        /// <param name="footer">下端余白</param>
        public void Margin(int left, int right, int top, int bottom, int header, int footer)
        {
            // Values are passed through as given; ScaleMode is not applied here.
            m_XlsxCrt.SetMargin2(left, right, top, bottom, header, footer);
            SetError(m_XlsxCrt.ErrorNo);
        }
        /// <summary>
        /// ヘッダー文字列定義
        /// </summary>
        /// <param name="left">左ヘッダー文字列</param>
        /// <param name="center">中央ヘッダー文字列</param>
        /// <param name="right">右ヘッダー文字列</param>
        public void Header(string left, string center, string right)
        {
            m_XlsxCrt.Header(left, center, right);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// フッター文字列定義
        /// </summary>
        /// <param name="left">左フッター文字列</param>
        /// <param name="center">中央フッター文字列</param>
        /// <param name="right">右フッター文字列</param>
        public void Footer(string left, string center, string right)
        {
            m_XlsxCrt.Footer(left, center, right);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ヘッダー文字列定義
        /// </summary>
        /// <param name="left">左ヘッダー文字列</param>
        /// <param name="center">中央ヘッダー文字列</param>
        /// <param name="right">右ヘッダー文字列</param>
        /// <param name="hftype">指定HeaderFooterの種類</param>
        public void Header2(string left, string center, string right, xlHeaderFooterType hftype)
        {
            // The public enum is cast to the engine's own enum, so the two must keep matching
            // numeric values.
            m_XlsxCrt.Header2(left, center, right, (XlsxCrt.xlHeaderFooterType)hftype);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// フッター文字列定義
        /// </summary>
        /// <param name="left">左フッター文字列</param>
        /// <param name="center">中央フッター文字列</param>
        /// <param name="right">右フッター文字列</param>
        /// <param name="hftype">指定HeaderFooterの種類</param>
        public void Footer2(string left, string center, string right, xlHeaderFooterType hftype)
        {
            // Same enum cast as Header2, for the footer.
            m_XlsxCrt.Footer2(left, center, right, (XlsxCrt.xlHeaderFooterType)hftype);
            SetError(m_XlsxCrt.ErrorNo);
        }
        #endregion

        //
        // 行処理
        //

        #region 行処理

        /// <summary>
        /// 行削除
        /// </summary>
        /// <param name="sy">削除開始行</param>
        /// <param name="count">削除行数</param>
        public void RowDelete(int sy, int count)
        {
            // Status is copied after each row and column operation, so ErrorNo always describes
            // the last edit.
            m_XlsxCrt.RowDelete(sy, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 表の行削除
        /// </summary>
        /// <param name="sy">削除開始行</param>
        /// <param name="count">削除行数</param>
        public void TableRowDelete(int sy, int count)
        {
            m_XlsxCrt.TableRowDelete(sy, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 行指定範囲内のクリア
        /// </summary>
        /// <param name="sy">クリア開始行</param>
        /// <param name="count">クリア行数</param>
        public void RowClear(int sy, int count)
        {
            m_XlsxCrt.RowClear(sy, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 行挿入
        /// </summary>
        /// <param name="sy">挿入開始行</param>
        /// <param name="count">挿入行数</param>
        public void RowInsert(int sy, int count)
        {
            m_XlsxCrt.RowInsert(sy, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 表の行挿入
        /// </summary>
        /// <param name="sy">挿入開始行</param>
        /// <param name="count">挿入行数</param>
        public void TableRowInsert(int sy, int count)
        {
            m_XlsxCrt.TableRowInsert(sy, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 行コピー
        /// </summary>
        /// <param name="sy">コピー開始行</param>
        /// <param name="dy">コピー先開始行</param>
        public void RowCopy(int sy, int dy)
        {
            // Copies rows from sy to dy through the engine.
            m_XlsxCrt.RowCopy(sy, dy);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 行貼り付け
        /// </summary>
        /// <param name="dy">貼り付け開始行</param>
        public void RowPaste(int dy)
        {
            // Pastes rows at dy through the engine.
            m_XlsxCrt.RowPaste(dy);
            SetError(m_XlsxCrt.ErrorNo);
        }
        #endregion

        //
        // 列処理
        //

        #region 列処理
        /// <summary>
        /// 列削除
        /// </summary>
        /// <param name="sx">削除開始列</param>
        /// <param name="count">削除列数</param>
        public void ColumnDelete(int sx, int count)
        {
            m_XlsxCrt.ColumnDelete(sx, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 列指定範囲内のクリア
        /// </summary>
        /// <param name="sx">クリア開始列</param>
        /// <param name="count">クリア列数</param>
        public void ColumnClear(int sx, int count)
        {
            m_XlsxCrt.ColumnClear(sx, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 列挿入
        /// </summary>
        /// <param name="sx">挿入開始列</param>
        /// <param name="count">挿入列数</param>
        public void ColumnInsert(int sx, int count)
        {
            m_XlsxCrt.ColumnInsert(sx, count);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 列コピー
        /// </summary>
        /// <param name="sx">コピー開始列</param>
        /// <param name="dx">貼り付け先開始列</param>
        public void ColumnCopy(int sx, int dx)
        {
            // Copies columns from sx to dx through the engine.
            m_XlsxCrt.ColumnCopy(sx, dx);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 列貼り付け
        /// </summary>
        /// <param name="dx">貼り付け開始列</param>
        public void ColumnPaste(int dx)
        {
            // Pastes columns at dx through the engine.
            m_XlsxCrt.ColumnPaste(dx);
            SetError(m_XlsxCrt.ErrorNo);
        }

        //
        // 変数チェック
        //

        /// <summary>
        /// 指定した変数に対するデータ情報の有無をチェックする
        /// </summary>
        /// <param name="strVarName">指定変数名</param>
        /// <returns>情報がある場合はtrue、ない場合はfalse</returns>
        public bool VarCheck(string strVarName)
        {
            // Returns the engine's answer without touching ErrorNo, so a failure here leaves the
            // previous status in place.
            return m_XlsxCrt.VarCheck(strVarName);
        }
        #endregion

		//
		// レイアウト指定
		//

        #region レイアウト指定

        /// <summary>
        /// ページモード設定
        /// </summary>
        /// <param name="nOrientation">用紙の向き</param>
        /// <param name="nScale">拡大縮小率</param>
        /// <param name="nPaperSize">用紙区分</param>
        public void Size(xlOrientation nOrientation, int nScale, System.Drawing.Printing.PaperKind nPaperSize)
        {
            // Passes -2 in the last slot, the same filler the other Size overloads pass for every
            // value they do not take.
            m_XlsxCrt.SetPageMode2
                ((int)nOrientation, nScale, (int)nPaperSize, -2);
            SetError(m_XlsxCrt.ErrorNo);
        }
        /// <summary>
        /// ページモード設定
        /// </summary>
        /// <param name="nPaperSize">用紙区分</param>
        public void Size(System.Drawing.Printing.PaperKind nPaperSize)
        {
            // Only the paper size is supplied; orientation, scale and the last slot all get -2.
            m_XlsxCrt.SetPageMode2(-2, -2, (int)nPaperSize, -2);
            SetError(m_XlsxCrt.ErrorNo);

        }

        /// <summary>
        /// ページモード設定
        /// </summary>
        /// <param name="nOrientation">用紙の向き</param>
        /// <param name="nPaperSize">用紙区分</param>
        public void Size(xlOrientation nOrientation, System.Drawing.Printing.PaperKind nPaperSize)
        {
            // Orientation and paper size are supplied; scale and the last slot get -2.
            m_XlsxCrt.SetPageMode2((int)nOrientation, -2, (int)nPaperSize, -2);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ページモード設定
        /// </summary>
        /// <param name="nScale">拡大縮小率</param>
        /// <param name="nPaperSize">用紙区分</param>
        public void Size(int nScale, System.Drawing.Printing.PaperKind nPaperSize)
        {
            // Scale and paper size are supplied; orientation and the last slot get -2.
            m_XlsxCrt.SetPageMode2(-2, nScale, (int)nPaperSize, -2);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ページモード設定(カスタム)
        /// </summary>
        /// <param name="Width">用紙横幅</param>
        /// <param name="Height">用紙高さ</param>
        /// <param name="strPaperName">用紙名称</param>
        public void SizeFree(double Width, double Height, string strPaperName)
        {
            // The engine receives height before width, the reverse of this method's parameters,
            // together with the printer currently selected in the view helper.
            m_XlsxCrt.SetPaperSize(Height, Width, strPaperName, m_XlsView.GetSelectedPrinter());
            SetError(m_XlsxCrt.ErrorNo);
        }
        #endregion

		#region プロパティ

		/// <summary>
		/// ブックのキーワードを設定
		/// </summary>
		public string KeyWord
		{
			set
			{
				// Write-only pass-through; the value is kept only in the engine and cannot be read
				// back here.
				m_XlsxCrt.KeyWord = value;
			}
		}

		/// <summary>
		/// 中間計算結果値の初期化指示を行なう
		/// </summary>
		public bool InitFormulaAnswer
		{
			set
			{
				// Write-only pass-through to the engine's formula-answer setting.
				m_XlsxCrt.InitFormulaAnswer = value;
			}
		}

		/// <summary>
		/// Excel読み込み時、数式の再計算を行う
		/// </summary>
		public bool FullCalcOnLoad
		{
			set
			{
				// Write-only pass-through asking the engine to mark formulas for recalculation
				// when the book is loaded.
				m_XlsxCrt.FullCalcOnLoad = value;
			}
		}

		/// <summary>
		/// 画像ファイル非削除モード設定
		/// </summary>
		public bool ImageFileNonDeleteMode
		{
			set
			{
				// Write-only pass-through to the engine's image-file deletion mode.
				m_XlsxCrt.ImageFileNonDeleteMode = value;
			}
		}

		/// <summary>
		/// ブックのパスワードを設定
		/// </summary>
		public string Password
		{
			set
			{
				// Write-only; the password is held by the engine only.
				m_XlsxCrt.Password = value;
			}
		}

		/// <summary>
		/// テンポラリファイルの作業フォルダの設定/取得する。(ファイルパス)
		/// </summary>
		[Browsable(false)]
		public string TempPath
		{
			set
			{
				// Sets the engine and the local copy in one statement, so the getter returns what
				// was last assigned here.
				m_XlsxCrt.TempPath = m_strTempPath = value;
			}
			get
			{
				return m_strTempPath;
			}
		}

		/// <summary>
		/// 参照しているシートアドレスと実際のシートアドレスが異なった場合にアドレスを変更するか決める。
		/// </summary>
		public bool ChangeRefSheetAddressMode
		{
			set
			{
				// Both directions go straight to the engine, so the value is never cached locally.
				m_XlsxCrt.ChangeRefSheetAddress = value;
			}
			get
			{
				return m_XlsxCrt.ChangeRefSheetAddress;
			}
		}

		/// <summary>
		/// シート番号を設定します。
		/// </summary>
		[Browsable(false)]
		public int SheetNo
		{
			set
			{
				// Selects the sheet in the engine; an out-of-range number shows up through ErrorNo
				// and the Error event.
				m_XlsxCrt.SheetNo = value;
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// シート名を取得/設定します。
		/// </summary>
		[ReadOnly(true), Browsable(false)]
		public string SheetName
		{
			set
			{
				// Sheet names must be 1 to 31 characters; 0 or 32 or more is rejected with
				// errParam before the engine is called. A null value throws here before any check.
				if(value.Length < 1 || value.Length >= 32)
				{
					SetError(xlErrorNo.errParam);
					return;
				}

				// Rejects a name that starts or ends with a straight or typographic apostrophe.
				if(value[0] == '\'' || value[value.Length - 1] == '\'' || value[0] == '’' || value[value.Length - 1] == '’')
				{
					SetError(xlErrorNo.errParam);
					return;
				}

				// シート名称にて利用不可な文字列とその全角文字が使われていないか
				char[] badChars = { '\\', '/', ':', '[', ']', '?', '*', '￥', '／', '：', '［', '］', '？', '＊' };
                // Each character is tested against the forbidden set; the first hit rejects the
                // whole name, e.g. "売上/2" fails on the slash.
                for (int i = 0; i < value.Length; i++)
                {
                    char c = value[i];
                    if(Array.Exists(badChars, item => item == c) == true) {
                        SetError(xlErrorNo.errParam);
                        return;
                    }
                }

				// A positive sheet number for the name means another sheet already uses it, so
				// duplicates are rejected with errParam.
				if(m_XlsxCrt.SheetNo2(value) > 0)
				{
					SetError(xlErrorNo.errParam);
					return;
				}
				
				// Only a name that passed all checks reaches the engine, which then reports its
				// own status.
				m_XlsxCrt.SheetName = value;
				SetError(m_XlsxCrt.ErrorNo);
			}

			get
			{
                // Reads the current sheet's name from the engine; nothing is cached here.
                string sname = m_XlsxCrt.SheetName;
                string str = (string)sname.Clone();
                return str;
			}
		}

		/// <summary>
		/// ブックシート数を返します。
		/// </summary>
		[Browsable(false)]
		public int SheetCount
		{
			get
			{
				return m_XlsxCrt.SheetCount;
			}
		}

		/// <summary>
		/// アクティブなシート番号を設定/取得します。
		/// </summary>
		[ReadOnly(true), Browsable(false)]
		public int ActiveSheet
		{
			set
			{
				// The engine is absent in the designer, so the setter does nothing there.
				if(!DesignMode)
				{
					m_XlsxCrt.ActiveSheet = value;
					SetError(m_XlsxCrt.ErrorNo);
				}
			}
			get
			{
				// The getter has no DesignMode guard and reads the engine directly.
				return m_XlsxCrt.ActiveSheet;
			}
		}

		/// <summary>
		/// シートの選択状態を設定する。
		/// </summary>
		[ReadOnly(true), Browsable(false)]
		public bool TabSelected
		{
			set
			{
				// Designer guard for the same reason as ActiveSheet.
				if(!DesignMode)
				{
					m_XlsxCrt.TabSelected = value;
					SetError(m_XlsxCrt.ErrorNo);
				}
			}
		}

		/// <summary>
		/// 非表示シートの確認。
		/// </summary>
		[Browsable(false)]
		public bool IsHiddenSheet
		{
			get
			{
				// Inverts the engine's visibility flag, so true means the current sheet is hidden.
				return !m_XlsxCrt.IsVisibleSheet;
			}
		}

		/// <summary>
		/// 基本フォント名称を設定
		/// </summary>
		[Browsable(false)]
		public string DefFontName
		{
			set
			{
				m_XlsxCrt.DefFontName = value;
				// Write-only; the engine validates the font name and reports through ErrorNo.
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// 基本フォントポイントを設定
		/// </summary>
		[Browsable(false)]
		public double DefFontPoint
		{
			set
			{
				m_XlsxCrt.DefFontPoint = value;
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// グリッド表示・非表示を設定する
		/// </summary>
		[Browsable(false)]
		public bool ModeGrid
		{
			set
			{
				m_XlsxCrt.ModeGrid = value;
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// シートの倍率を設定する
		/// </summary>
		[Browsable(false)]
		public int Zoom
		{
			set
			{
				m_XlsxCrt.Zoom = value;
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// ブック内の範囲名配列
		/// </summary>
		[Browsable(false)]
		public string[] RangeNames
		{
			get
			{
				// The engine's array may contain null or empty entries; two passes first count the
				// usable names, then copy them into an array of exactly that size.
				Array temp = m_XlsxCrt.RangeNames();
				string[] names = null;
				if(temp != null)
				{
					int i = 0;
					for(int j = 0; j < temp.Length; j++)
					{
						if(temp.GetValue(j) != null && temp.GetValue(j).ToString() != "")
						{
							i++;
						}
					}
					
					// No usable names leaves names null, so callers get null both when the engine
					// returns nothing and when every entry is blank; e.g. {"A", "", null, "B"}
					// becomes {"A", "B"}.
					if(i > 0)
					{
						names = new String[i];

						i = 0;
						for(int j = 0; j < temp.Length; j++)
						{
							if(temp.GetValue(j) != null && temp.GetValue(j).ToString() != "")
							{
								names[i] = temp.GetValue(j).ToString();
								i = i + 1;
							}
						}
					}
				}
				else
				{
					names = null;
				}
				return names;
			}
		}
		#endregion

		//
		// メソッド
		//

		#region データ参照

		/// <summary>
		/// 指定したシート番号のシート名を返す
		/// </summary>
		/// <param name="sheetno">シート番号</param>
		/// <returns>取得したシート名称</returns>
		public string SheetName2(int sheetno)
		{
            // Returns the engine's name for the given sheet number without changing ErrorNo.
            string sname = m_XlsxCrt.SheetName2(sheetno);
            string str = (string)sname.Clone();
            return str;
		}

		/// <summary>
		/// シート名称を指定したシート番号を取得
		/// </summary>
		/// <param name="sheetname">指定シート名称</param>
		/// <returns>指定シート番号</returns>
		public int SheetNo2(string sheetname)
		{
			// Lookup without status update; SheetName's setter treats a positive result as an
			// existing sheet.
			return m_XlsxCrt.SheetNo2(sheetname);
		}

		/// <summary>
		/// データ部の右端と下端の位置取得
		/// </summary>
		/// <param name="pt">xlMaxEndPoint 右端か下端かの取得タイプを指定</param>
		/// <returns>指定された座標値</returns>
		public System.Drawing.Size MaxData(xlMaxEndPoint pt)
		{
			// Enum cast to the engine's type; the result's meaning depends on pt.
			return m_XlsxCrt.MaxData((XlsxCrt.xlMaxEndPoint)pt);
		}

		/// <summary>
		/// 検索エリアの右端と下端の位置取得
		/// </summary>
		/// <param name="pt">xlMaxEndPoint 右端か下端かの取得タイプを指定</param>
		/// <returns>指定された座標値</returns>
		public System.Drawing.Size MaxArea(xlMaxEndPoint pt)
		{
			return m_XlsxCrt.MaxArea((XlsxCrt.xlMaxEndPoint)pt);
		}
		#endregion


		#region ワークシート
		
		/// <summary>
		/// 印刷時のページ中央位置を設定する
		/// </summary>
		public xlPageCenter Center
		{
			set
			{
				SetError(m_XlsxCrt.ErrorNo);
				m_XlsxCrt.SetPrintCenter((int)value);
			}
		}

		/// <summary>
		/// ページ印刷順序を設定する
		/// </summary>
		public xlPageOrder PageOrder
		{
			set
			{
				// Every flag is passed as true and -2 fills the other numeric slot, so only the
				// page order value differs from call to call.
				m_XlsxCrt.SetSheetMode(true, true, true, true, -2, (int)value);
				SetError(m_XlsxCrt.ErrorNo);
			}
		}

		/// <summary>
		/// 行の挿入モードを指定する。
		/// </summary>
		public xlVarInsertMode VarInsertMode
		{
			set
			{
				// Write-only cast to the engine enum; it affects how later row insertion for
				// variables behaves in the engine.
				m_XlsxCrt.VarInsertMode = (XlsxCrt.xlVarInsertMode)value;
			}
		}

		/// <summary>
        /// PDFファイル作成時のExcel図形描画方法
		/// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public LegacyDraw LegacyDraw
		{
			set
			{
				// Stored on the view helper, which uses it while rendering PDF pages in SavePDF.
				m_XlsView.viewLegacyDraw = value;
			}
		}

		/// <summary>
		/// シートに印刷範囲を指定する。
		/// </summary>
		/// <param name="sx">左上の印刷範囲を指定する列値</param>
		/// <param name="sy">左上の印刷範囲を指定する行値</param>
		/// <param name="ex">右下の印刷範囲を指定する列値</param>
		/// <param name="ey">右下の印刷範囲を指定する行値</param>
		public void PrintArea(int sx, int sy, int ex, int ey)
		{
			// Coordinates are passed as given; status comes from the engine.
			m_XlsxCrt.PrintArea(sx, sy, ex, ey);
			SetError(m_XlsxCrt.ErrorNo);
		}

        /// <summary>
        /// 変数名に対応するセルの座標を取得。
        /// </summary>
        /// <param name="strVarName">対象とする変数名。</param>
        /// <param name="nIndex">加工処理対象（繰返し）の何番目が有効か。</param>
        /// <returns>変数座標</returns>
        public Size GetVarNamePos(string strVarName, int nIndex)
        {
            // nIndex selects which repetition of the variable to locate; the engine's status is
            // copied before the position is returned.
            Size ptRet = m_XlsxCrt.VarNamePos(strVarName, nIndex);
            SetError(m_XlsxCrt.ErrorNo);

            return ptRet;
        }

		/// <summary>
		/// 名前で指定されたセルアドレスを取得。
		/// </summary>
		/// <param name="strCellName">対象とするセルの名前</param>
		/// <returns>指定セルアドレス</returns>
		public Size GetNamePos(string strCellName)
		{
			Size ptRet = m_XlsxCrt.NamePos(strCellName);
			SetError(m_XlsxCrt.ErrorNo);

			return ptRet;
		}

        /// <summary>
        /// 名前で指定された範囲アドレスを取得。
        /// </summary>
        /// <param name="name">対象とする範囲名</param>
        /// <returns>指定セルアドレス</returns>
        public CellPositionCollection GetRangeAddress(string name)
        {
            // Each element is a Rectangle whose X and Y carry the start column and row and whose
            // Width and Height carry the end ones, the same pairing ModifyRange builds.
            Array temp = m_XlsxCrt.NameRangePos(name);
            CellPositionCollection cellPositionCollection;
            if (temp != null)
            {
                cellPositionCollection = new CellPositionCollection(name);
                foreach (Rectangle rect in temp)
                {
                    // Entries with all four values at -1 are skipped, so they never appear in the
                    // returned collection.
                    if (rect.X != -1 || rect.Y != -1 || rect.Width != -1 || rect.Height != -1)
                    {
                        CellPosition cellPosition = new CellPosition(rect.X, rect.Y, rect.Width, rect.Height);
                        cellPositionCollection.Add(cellPosition);
                    }
                }
            }
            else
            {
                // A null engine array gives null rather than an empty collection; ErrorNo still
                // gets the engine status.
                cellPositionCollection = null;
            }
            SetError(m_XlsxCrt.ErrorNo);
            return cellPositionCollection;
        }

        /// <summary>
        /// 範囲名セルを編集する
        /// </summary>
        /// <param name="name">編集する範囲名の名称</param>
        /// <param name="cellPosition">編集する位置</param>
        /// <param name="modifyX">編集する列数</param>
        /// <param name="modifyY">編集する行数</param>
        public void ModifyRange(string name, CellPosition cellPosition, int modifyX, int modifyY)
        {
            Rectangle beforeRect;
            Rectangle afterRect;

            try
            {
                if (cellPosition != null && cellPosition.CellAddress != "")
                {
                    // A single cell (start equals end, both non-negative) is encoded with -1 in
                    // the end slots; e.g. B3 as (1,2) gives (1,2,-1,-1).
                    beforeRect = 
                        new Rectangle(
                        cellPosition.StartX, 
                        cellPosition.StartY, 
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY && cellPosition.StartX >= 0 && cellPosition.StartY >= 0 ? -1 : cellPosition.EndX), 
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY && cellPosition.StartX >= 0 && cellPosition.StartY >= 0 ? -1 : cellPosition.EndY));

                    // For a single cell the new end is start plus the change, otherwise old end
                    // plus the change; e.g. (1,2,-1,-1) with modifyX 2 and modifyY 0 gives
                    // (1,2,3,2).
                    afterRect = 
                        new Rectangle(
                        beforeRect.X, 
                        beforeRect.Y, 
                        (beforeRect.Width == -1 ? beforeRect.X + modifyX : beforeRect.Width + modifyX),
                        (beforeRect.Height == -1 ? beforeRect.Y + modifyY : beforeRect.Height + modifyY));
                }
                else
                {
                    // Missing position or empty address is reported as a location error and
                    // nothing reaches the engine.
                    SetError(xlErrorNo.errLocate);
                    return;
                }
            }
            catch
            {
                // Any exception while reading the position's properties is also turned into
                // errLocate.
                SetError(xlErrorNo.errLocate);
                return;
            }

            // If the new end is still at or past the start in both directions the range is
            // resized; e.g. (1,2,4,6) with modifyX -4 gives width 0 < X 1, so the range is deleted
            // instead.
            if (afterRect.X <= afterRect.Width && afterRect.Y <= afterRect.Height)
            {
                m_XlsxCrt.ModifyRange(name, beforeRect, afterRect);
            }
            else
            {
                m_XlsxCrt.DeleteRange(name, beforeRect);
            }

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 範囲名セルを追加する
        /// </summary>
        /// <param name="name">追加する範囲名の名称</param>
        /// <param name="cellPosition">追加する位置</param>
        public void AppendRange(string name, CellPosition cellPosition)
        {
            // Uses the same single-cell -1 encoding as ModifyRange before adding the area to the
            // named range.
            Rectangle rect;

            try
            {
                if (cellPosition != null && cellPosition.CellAddress != "")
                {
                    rect =
                        new Rectangle(
                        cellPosition.StartX,
                        cellPosition.StartY,
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY && cellPosition.StartX >= 0 && cellPosition.StartY >= 0 ? -1 : cellPosition.EndX),
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY && cellPosition.StartX >= 0 && cellPosition.StartY >= 0 ? -1 : cellPosition.EndY));
                }
                else
                {
                    SetError(xlErrorNo.errLocate);
                    return;
                }
            }
            catch
            {
                SetError(xlErrorNo.errLocate);
                return;
            }

            m_XlsxCrt.AppendRange(name, rect);

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 範囲名セルを削除する
        /// </summary>
        /// <param name="name">削除する範囲名の名称</param>
        /// <param name="cellPosition">削除する位置</param>
        public void DeleteRange(string name, CellPosition cellPosition)
        {
            Rectangle rect;

            try
            {
                if (cellPosition != null && cellPosition.CellAddress != "")
                {
                    // The single-cell test here has no non-negative check, so any position whose
                    // start equals its end is sent with -1 in the end slots.
                    rect =
                        new Rectangle(
                        cellPosition.StartX,
                        cellPosition.StartY,
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY ? -1 : cellPosition.EndX),
                        (cellPosition.StartX == cellPosition.EndX && cellPosition.StartY == cellPosition.EndY ? -1 : cellPosition.EndY));
                }
                else
                {
                    SetError(xlErrorNo.errLocate);
                    return;
                }
            }
            catch
            {
                SetError(xlErrorNo.errLocate);
                return;
            }

            m_XlsxCrt.DeleteRange(name, rect);

            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// 名前指定セルを削除する。
        /// </summary>
        /// <param name="name">削除する範囲名の名称</param>
        public void DeleteName(string name)
        {
            // -2 as the index is the filler this overload uses to mean no specific local index.
            m_XlsxCrt.DeleteName(name, -2);
            SetError(m_XlsxCrt.ErrorNo);
        }

        /// <summary>
        /// ローカルの名前指定セルを削除する。
        /// </summary>
        /// <param name="name">削除する範囲名の名称</param>
        /// <param name="index">削除する範囲名の添字</param>
        public void DeleteName(string name, int index)
        {
            m_XlsxCrt.DeleteName(name, index);
            SetError(m_XlsxCrt.ErrorNo);
        }


		/// <summary>
		/// 結合セルの範囲を取得する。
		/// </summary>
        /// <returns>CellPositionCollection</returns>
		public CellPositionCollection GetMergeCells()
		{
			// A count of 0 returns null right away, without calling SetError, so ErrorNo keeps the
			// previous status.
			int count = m_XlsxCrt.GetfMCellCnt();
			
			if(count == 0)
			{
				return null;
			}
			else
			{
				Rectangle[] rect = new Rectangle[count];
				// The engine fills the pre-sized array in place; it must hold exactly count
				// entries.
				m_XlsxCrt.GetfMCellScope(rect, count);

				CellPositionCollection cellPositionCollection = new CellPositionCollection();

                CellPosition cellPosition;
                foreach (Rectangle r in rect)
                {
                    // Each merged area keeps the X,Y,Width,Height order from the engine, the same
                    // end-in-size-slots pairing as GetRangeAddress.
                    cellPosition = new CellPosition(r.X, r.Y, r.Width, r.Height);
                    cellPositionCollection.Add(cellPosition); 
                }

				SetError(m_XlsxCrt.ErrorNo);

				return cellPositionCollection;
			}
		}

		/// <summary>
		/// XLSファイルに存在する変数名称を取得する。
		/// </summary>
        /// <returns>CellPositionCollection</returns>
		public CellPositionCollection GetVarNames
		{
			get
			{
				// A null result gives null, while an empty array gives an empty collection, so
				// callers can tell the two cases apart.
				Array temp = m_XlsxCrt.GetVarNames();
				CellPositionCollection cellPositionCollection;
				if(temp != null)
				{
					cellPositionCollection = new CellPositionCollection();
                    CellPosition cellPosition;

					int len = temp.Length;
					if(len > 0)
					{
						for(int i = 0; i < len; i++)
						{
							// Each element is the engine's CellPositions structure; its name and
							// both corners are copied into a public CellPosition.
							XlsxCrt.CellPositions cellPoint = (XlsxCrt.CellPositions)temp.GetValue(i);
							cellPosition = new CellPosition(cellPoint.name, cellPoint.sx, cellPoint.sy, cellPoint.ex, cellPoint.ey);
							cellPositionCollection.Add(cellPosition);
						}
					}
				}
				else
				{
					cellPositionCollection = null;
				}

				SetError(m_XlsxCrt.ErrorNo);

				return cellPositionCollection;
			}
		}


		/// <summary>
		/// 共通文字列テーブル内の要素数を返します。
		/// </summary>
		public int SharedStringCount
		{
			get
			{
				// Pass-through without status update; indexes for SharedStringData run against
				// this count.
				return m_XlsxCrt.SharedStringCount();
			}
		}

		/// <summary>
		/// 共通文字列テーブルに保存されている文字列を返します。
		/// </summary>
		/// <param name="index">取得する共通文字列のインデックス値</param>
		/// <returns>共通文字列テーブル内の指定した要素</returns>
		public string SharedStringData(int index)
		{
			return m_XlsxCrt.SharedStringData(index);
		}

		/// <summary>
		/// データの入力規則の数を返します。
		/// </summary>
		/// <returns>現在のシートのデータの入力規則の数</returns>
		public int GetDataValidationCount()
		{
			return m_XlsxCrt.GetDataValidationCount();
		}

		/// <summary>
		/// データの入力規則を返します。
		/// </summary>
		/// <param name="index">取得するデータの入力規則のインデックス値</param>
		/// <returns>現在のシートの入力規則のデータ</returns>
		public DataValidation GetDataValidation(int index)
		{
			DataValidation dataValidation = null;

			// The engine returns a structure whose null sqref marks no rule at that index, in
			// which case null is returned and ErrorNo is left as it was.
			XlsxCrt.DataValidation dataValidationInfo = m_XlsxCrt.GetDataValidation(index);
			if( dataValidationInfo.sqref != null)
			{
				dataValidation = new DataValidation();
				dataValidation.type = (DataValidationType)dataValidationInfo.type;
				dataValidation._operator = (DataValidationOperator)dataValidationInfo._operator;
				dataValidation.allowBlank = dataValidationInfo.allowBlank;
				dataValidation.showInputMessage = dataValidationInfo.showInputMessage;
				dataValidation.showErrorMessage = dataValidationInfo.showErrorMessage;
				dataValidation.min = dataValidationInfo.min;
				dataValidation.max = dataValidationInfo.max;
				dataValidation.promptTitle = dataValidationInfo.promptTitle;
				dataValidation.prompt = dataValidationInfo.prompt;
				dataValidation.errorTitle = dataValidationInfo.errorTitle;
				dataValidation.error = dataValidationInfo.error;
				
				// 対象範囲を配列に分解
				string[] cellPositionInfo = dataValidationInfo.sqref.Split(' ');
				dataValidation.cellPositions = new CellPositionCollection();
				for(int i=0; i<cellPositionInfo.Length; i++)
				{
					dataValidation.cellPositions.Add(new CellPosition(cellPositionInfo[i]));
				}

				// リストの場合は配列に分解
				if(dataValidationInfo.data != null)
				{
					if(dataValidation.type == DataValidationType.List)
					{
						// List rules keep their choices as one comma-separated string, e.g.
						// "東京,大阪" becomes two items.
						dataValidation.data = dataValidationInfo.data.Split(',');
					}
					else
					{
						// 範囲指定の場合は対象セルに格納
						if(dataValidationInfo.data2 != null)
						{
							// Other rule types carry one or two operands; two are stored when
							// data2 exists, as for a between-style check with lower and upper
							// values.
							dataValidation.data = new string[2] 
							{
								dataValidationInfo.data,
								dataValidationInfo.data2
							};
						}
						else
						{
							dataValidation.data = new string[1] 
							{
								dataValidationInfo.data
							};
						}
					}
				}

			}

			return dataValidation;
		}

		/// <summary>
		/// 待ち時間を設定する
		/// </summary>
		public uint WaitTimeout
		{
			set
			{
				// Write-only; the wait time is held by the engine only.
				m_XlsxCrt.WaitTimeout = value;
			}
		}

		/// <summary>
		/// タイトル行印刷範囲設定
		/// </summary>
		/// <param name="sy">行指定開始行番号(-1の場合指定なし)</param>
		/// <param name="ey">行指定終了行番号(-1の場合指定なし)</param>
		/// <param name="sx">列指定開始列番号(-1の場合指定なし)</param>
		/// <param name="ex">列指定終了列番号(-1の場合指定なし)</param>
		public void PrintTitle(int sy, int ey, int sx, int ex)
		{
			// -1 in any argument means that bound is not specified, per the parameter docs.
			m_XlsxCrt.PrintTitle(sy, ey, sx, ex);
			SetError(m_XlsxCrt.ErrorNo);
		}

		/// <summary>
		/// 設計時に指定する単位をタイプ指定します。この設定はサイズ、余白、などに
		/// 使用することができ設定した単位が有効になります。
		/// </summary>
		public xlScaleMode ScaleMode
		{
			get
			{
				// Stored only here; ConvertScale, ConvertScale2 and ConvertScaleToPixel read it to
				// choose the unit.
				return m_nScaleMode;
			}
			set
			{
				m_nScaleMode = value;
			}
		}

		/// <summary>
		/// シートに対しシート保護を設定しているかどうかを返します
		/// </summary>
		public bool IsProtectedSheet
		{
			get
			{
				// Reads the protection flag of the current sheet directly from the engine.
				return m_XlsxCrt.IsProtectedSheet;
			}
		}

		/// <summary>
		/// セル属性変更コマンド
		/// </summary>
		/// <param name="cell">変更を行うセルアドレス</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell Cell(string cell)
		{
			// Selects the target in the engine and returns the shared XlsCell, so a chained call
			// such as Cell("A1").Value acts on A1 until the next Cell or Pos call.
			m_XlsxCrt.Cell(cell);
			return m_XlsCell;
		}

		/// <summary>
		/// セル属性変更コマンド
		/// </summary>
		/// <param name="cell">変更を行うセルアドレス</param>
		/// <param name="cx">単数マージ指定時に各列を指定する</param>
		/// <param name="cy">単数マージ指定時に各行を指定する</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell Cell(string cell, int cx, int cy)
		{
			// cx and cy pick an inner cell within the addressed area; the same shared XlsCell is
			// returned.
			m_XlsxCrt.Cell(cell, cx, cy);
			return m_XlsCell;
		}

		/// <summary>
		/// 指定されたセル(cell)からセル座標が指定された該当セル(cx, cy)の属性を変更する
		/// </summary>
		/// <param name="cell">変更を行うセルアドレス</param>
		/// <param name="cx">指定されたセルからの現セルを起点とした加算数</param>
		/// <param name="cy">指定されたセルからの現セルを起点とした加算数</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell CellOff(string cell, int cx, int cy)
		{
			// Offsets are applied by the engine relative to the given cell before the shared
			// XlsCell is returned.
			m_XlsxCrt.CellOff(cell, cx, cy);
			return m_XlsCell;
		}

		/// <summary>
		/// 任意セル　属性変更コマンド
		/// </summary>
		/// <param name="sx">変更を行うXセルアドレス</param>
		/// <param name="sy">変更を行うYセルアドレス</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell Pos(int sx, int sy)
		{
			// Numeric-coordinate form of Cell; the target is held by the engine, not by the
			// returned object.
			m_XlsxCrt.Pos(sx, sy);
			return m_XlsCell;
		}

		/// <summary>
		/// 任意セル　属性変更コマンド
		/// </summary>
		/// <param name="sx">変更を行うX開始セルアドレス</param>
		/// <param name="sy">変更を行うY開始セルアドレス</param>
		/// <param name="ex">変更を行うX終了セルアドレス</param>
		/// <param name="ey">変更を行うY終了セルアドレス</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell Pos(int sx, int sy, int ex, int ey)
		{
			// Area form of Pos; the same shared XlsCell is returned for chaining.
			m_XlsxCrt.Pos(sx, sy, ex, ey);
			return m_XlsCell;
		}

		/// <summary>
		/// PosOff コマンド
		/// </summary>
		/// <param name="sx">変更を行うX開始セルアドレス</param>
		/// <param name="sy">変更を行うY開始セルアドレス</param>
		/// <param name="ex">変更を行うX終了セルアドレス</param>
		/// <param name="ey">変更を行うY終了セルアドレス</param>
		/// <returns>XlsCell 参照</returns>
		public XlsCell PosOff(int sx, int sy, int ex, int ey)
		{
			// Offset area form; again only the engine's current target changes.
			m_XlsxCrt.PosOff(sx, sy, ex, ey);
			return m_XlsCell;
		}

		/// <summary>
		/// PDFに関する設定コマンド
		/// </summary>
		[Browsable(false)]
		public XlsPDFOption PDF
		{
			get
			{
				// Always the instance created in Initialize, so settings made through it persist
				// across books.
				return m_XlsPDFOption;
			}
		}

		/// <summary>
		/// ヘッダー/フッター設定モードを設定する
		/// </summary>
		public xlHeaderFooterMode HeaderFooterMode
		{
			set
			{
				// Write-only cast to the engine enum.
				m_XlsxCrt.HeaderFooterMode = (XlsxCrt.xlHeaderFooterMode)value;
			}
		}

		#endregion

		#region プロパティ(エラー)

		/// <summary>
		/// 最後にセットされたエラー番号を返す
		/// </summary>
		[Browsable(false)]
		public xlErrorNo ErrorNo
		{
			get
			{
				// Holds the status of the last call that used SetError; calls that skip SetError
				// leave it unchanged.
				return m_nErrorNo;
			}
		}

		/// <summary>
		/// 最後にセットされたエラーメッセージを返す
		/// </summary>
		[Browsable(false)]
		public string ErrorMessage
		{
			get
			{
				// The message is rebuilt on every read from the assembly's Resource table, so it
				// follows the current UI culture.
				m_strErrorMessage = "";
				System.Resources.ResourceManager resources = new System.Resources.ResourceManager("ExcelCreator6.Resource", this.GetType().Assembly);

				// Each known error maps to the resource key of the same name; errNoError and any
				// unlisted value leave the message as an empty string.
				switch(m_nErrorNo)
				{
					case xlErrorNo.errDontOpen:
						m_strErrorMessage = resources.GetString("errDontOpen");
						break;
					case xlErrorNo.errFileHandle:
						m_strErrorMessage = resources.GetString("errFileHandle");
						break;
					case xlErrorNo.errNotOpen:
						m_strErrorMessage = resources.GetString("errNotOpen");
						break;
					case xlErrorNo.errSheetNo:
						m_strErrorMessage = resources.GetString("errSheetNo");
						break;
					case xlErrorNo.errWrite:
						m_strErrorMessage = resources.GetString("errWrite");
						break;
					case xlErrorNo.errAction:
						m_strErrorMessage = resources.GetString("errAction");
						break;
					case xlErrorNo.errDataCat:
						m_strErrorMessage = resources.GetString("errDataCat");
						break;
					case xlErrorNo.errErrorValue:
						m_strErrorMessage = resources.GetString("errErrorValue");
						break;
					case xlErrorNo.errComboFile:
						m_strErrorMessage = resources.GetString("errComboFile");
						break;
					case xlErrorNo.errClear:
						m_strErrorMessage = resources.GetString("errClear");
						break;
					case xlErrorNo.errCopy:
						m_strErrorMessage = resources.GetString("errCopy");
						break;
					case xlErrorNo.errPaste:
						m_strErrorMessage = resources.GetString("errPaste");
						break;
					case xlErrorNo.errInsert:
						m_strErrorMessage = resources.GetString("errInsert");
						break;
					case xlErrorNo.errDelete:
						m_strErrorMessage = resources.GetString("errDelete");
						break;
					case xlErrorNo.errLength:
						m_strErrorMessage = resources.GetString("errLength");
						break;
					case xlErrorNo.errLocate:
						m_strErrorMessage = resources.GetString("errLocate");
						break;
					case xlErrorNo.errAttr:
						m_strErrorMessage = resources.GetString("errAttr");
						break;
					case xlErrorNo.errParam:
						m_strErrorMessage = resources.GetString("errParam");
						break;
					case xlErrorNo.errNoData:
						m_strErrorMessage = resources.GetString("errNoData");
						break;
					case xlErrorNo.errEndOfData:
						m_strErrorMessage = resources.GetString("errEndOfData");
						break;
					case xlErrorNo.errVarPoint:
						m_strErrorMessage = resources.GetString("errVarPoint");
						break;
					case xlErrorNo.errBreakCount:
						m_strErrorMessage = resources.GetString("errBreakCount");
						break;
					case xlErrorNo.errMemory1:
						m_strErrorMessage = resources.GetString("errMemory1");
						break;
					case xlErrorNo.errMemory2:
						m_strErrorMessage = resources.GetString("errMemory2");
						break;
					case xlErrorNo.errOther:
						m_strErrorMessage = resources.GetString("errOther");
						break;
					case xlErrorNo.errFunction:
						m_strErrorMessage = resources.GetString("errFunction");
						break;
					case xlErrorNo.errDupOpen:
						m_strErrorMessage = resources.GetString("errDupOpen");
						break;
					case xlErrorNo.errNotSheet:
						m_strErrorMessage = resources.GetString("errNotSheet");
						break;
					case xlErrorNo.errAppError:
						m_strErrorMessage = resources.GetString("errAppError");
						break;
					case xlErrorNo.errSaveAbort:
						m_strErrorMessage = resources.GetString("errSaveAbort");
						break;
					case xlErrorNo.errNotVariable:
						m_strErrorMessage = resources.GetString("errNotVariable");
						break;
					case xlErrorNo.errFileType:
						m_strErrorMessage = resources.GetString("errFileType");
						break;
					case xlErrorNo.errEmbedFile:
						m_strErrorMessage = resources.GetString("errEmbedFile");
						break;
					case xlErrorNo.errVersion:
						m_strErrorMessage = resources.GetString("errVersion");
						break;
					case xlErrorNo.errSaveStream:
						m_strErrorMessage = resources.GetString("errSaveStream");
						break;
					case xlErrorNo.errSaveDelete:
						m_strErrorMessage = resources.GetString("errSaveDelete");
						break;
					case xlErrorNo.errCreate:
						m_strErrorMessage = resources.GetString("errCreate");
						break;
					case xlErrorNo.errTempCreate:
						m_strErrorMessage = resources.GetString("errTempCreate");
						break;
					case xlErrorNo.errTempOpen:
						m_strErrorMessage = resources.GetString("errTempOpen");
						break;
					case xlErrorNo.errStream:
						m_strErrorMessage = resources.GetString("errStream");
						break;
					case xlErrorNo.errProtect:
						m_strErrorMessage = resources.GetString("errProtect");
						break;
					case xlErrorNo.errDoubleOpen:
						m_strErrorMessage = resources.GetString("errDoubleOpen");
						break;
					case xlErrorNo.errMutex:
						m_strErrorMessage = resources.GetString("errMutex");
						break;
					case xlErrorNo.errMaxFileName:
						m_strErrorMessage = resources.GetString("errMaxFileName");
						break;
					case xlErrorNo.errInvalidFileName:
						m_strErrorMessage = resources.GetString("errInvalidFileName");
						break;
				}
				
                // GetString returns null when the key is missing, so a listed error without a
                // resource entry gets a fixed fallback text instead of null.
                if (m_strErrorMessage == null)
                {
                    string err = "エラーメッセージが取得できません。";
                    string str = (string)err.Clone();
                    return str;
                }
                else
                {
                    string err = m_strErrorMessage;
                    string str = (string)err.Clone();
                    return str;
                }
			}
		}

		/// <summary>
		/// Internal switch between event-based progress and the m_Progress dialog; SetProgress
		/// reads it on every call.
		/// </summary>
		internal bool ProgressDialog
		{
			get
			{
				return m_bProgressDialog;
			}
			set
			{
				m_bProgressDialog = value;
			}
		}
		#endregion

		#region 内部メソッド(イベント)

		/// <summary>
		/// エラー処理
		/// </summary>
		/// <param name="nErrorNo">エラー番号</param>
		internal void SetError(xlErrorNo nErrorNo)
		{
			// Always records the value, so a successful call resets ErrorNo to errNoError, but
			// only real errors raise the Error event.
			m_nErrorNo = nErrorNo;
			if(m_nErrorNo != xlErrorNo.errNoError)
			{
				XlsxCreatorEventArgs e = new XlsxCreatorEventArgs(m_nErrorNo);
				OnError(e);
			}
		}

		/// <summary>
		/// プログレス処理
		/// </summary>
		/// <param name="nType">処理種別</param>
		/// <param name="nCount">現在値</param>
		/// <param name="nTotal">目標値</param>
		/// <returns>true:処理を中止する, false:処理を続行する</returns>
		internal bool SetProgress(xlProgressType nType, int nCount, int nTotal)
		{
			// The return value is the cancel request: false keeps the operation going.
			bool bStop = false;

			// With the dialog off, progress goes to subscribers; without any, the args keep their
			// initial false Stop and processing continues.
			if(!m_bProgressDialog)
			{
				XlsxCreatorProgressArgs e = new XlsxCreatorProgressArgs(nType, nCount, nTotal, bStop);
				OnProgress(e);
				bStop = e.Stop;
			}
			else
			{
				// プログレスダイアログの更新
				m_Progress.SetPage(nTotal, nCount);
				// The dialog's state decides cancellation; DoEvents then pumps pending window
				// messages so the dialog repaints and its cancel input is seen during long work.
				bStop = m_Progress.GetState();
				System.Windows.Forms.Application.DoEvents();
			}

			return bStop;
		}
		#endregion

		#region 内部メソッド(DLL)

		/// <summary>
		/// XlsxCrt クラス
		/// </summary>
		internal XlsxCrt.XlsxCrt XlsxCrt
		{
			get
			{
				// Gives XlsCell, XlsView and XlsPDFOption access to the same engine instance this
				// component uses.
				return m_XlsxCrt;
			}
		}		

		/// <summary>
		/// 両面モードプロパティ
		/// </summary>
		public bool DoubleMode
		{
			get
			{
				// Stored only here for other classes to read; setting it makes no engine call.
				return m_bDoubleMode;
			}
			set
			{
				m_bDoubleMode = value;
			}
		}

		/// <summary>
		/// 切り捨てモードプロパティ
		/// </summary>
		internal bool OverFit
		{
			get
			{
				// Internal truncation flag read by the helper classes; like DoubleMode it is only
				// stored here.
				return m_bOverFit;
			}
			set
			{
				m_bOverFit = value;
			}
		}

		/// <summary>
		/// PDF ファイルのタイトル設定
		/// </summary>
		internal string PDFTitle
		{
			set
			{
				// The PDF metadata and options below are forwarded to the view helper, which
				// applies them in SavePDF; they must be set before the PDF close is called.
				m_XlsView.PDFTitle = value;
			}
		}

		/// <summary>
		/// PDF ファイルの作成者設定
		/// </summary>
		internal string PDFAuthor
		{
			set
			{
				m_XlsView.PDFAuthor = value;
			}
		}

		/// <summary>
		/// PDF ファイルのサブジェクト設定
		/// </summary>
		internal string PDFSubject
		{
			set
			{
				m_XlsView.PDFSubject = value;
			}
		}

		/// <summary>
		/// PDF を作成したアプリケーションを設定
		/// </summary>
		internal string PDFCreator
		{
			set
			{
				m_XlsView.PDFCreator = value;
			}
		}

		/// <summary>
		/// PDF を作成したアプリケーションメーカーを設定
		/// </summary>
		internal string PDFProducer
		{
			set
			{
				m_XlsView.PDFProducer = value;
			}
		}

		/// <summary>
		/// PDFのImageTypeを指定する
		/// </summary>
		internal xlImageType PDFImageType
		{
			set
			{
				m_XlsView.PDFImageType = value;
			}
		}

		/// <summary>
		/// PDFの埋め込みフォント名リストを設定する
		/// </summary>
		internal string[] PDFEmbedFonts
		{
			set
			{
				m_XlsView.PDFEmbedFonts = value;
			}
		}

		/// <summary>
		/// PDFの画質レベルを設定する
		/// </summary>
		internal int PDFQuality
		{
			set
			{
				m_XlsView.PDFQuality = value;
			}
		}

		/// <summary>
		/// 円記号置換モードを設定する
		/// </summary>
		internal bool PDFIsReplaceYenSign
		{
			set
			{
				m_XlsView.PDFIsReplaceYenSign = value;
			}
		}

		/// <summary>
		/// 旧式フォント描画モードを設定する
		/// </summary>
		internal bool PDFIsRegacyFontStyle
		{
			set
			{
				m_XlsView.PDFIsRegacyFontStyle = value;
			}
		}

		/// <summary>
		/// 印刷範囲有効/無効設定
		/// </summary>
		internal bool ApplyPrintArea
		{
			set
			{
				m_XlsView.ApplyPrintArea = value;
			}
		}
		
		/// <summary>
		/// PDFのパスワードの設定
		/// </summary>
		internal string OwnerPassword
		{
			set
			{
				// Forwarded to the view helper for PDF encryption along with UserPassword,
				// PDFEncryptionType and PDFPermit.
				m_XlsView.OwnerPassword = value;
			}
		}

		/// <summary>
		/// PDFの閲覧用パスワードの設定
		/// </summary>
		internal string UserPassword
		{
			set
			{
				m_XlsView.UserPassword = value;
			}
		}

		/// <summary>
		/// PDFの暗号化タイプを設定
		/// </summary>
		internal xlPDFEncryptionType PDFEncryptionType
		{
			set
			{
				m_XlsView.PDFEncryptionType = value;
			}
		}

		/// <summary>
		/// PDFの閲覧許可の設定
		/// </summary>
		internal xlPDFPermit PDFPermit
		{
			set
			{
				m_XlsView.PDFPermit = value;
			}
		}

		/// <summary>
		/// 単位の変換(指定単位からのコンバート)
		/// </summary>
		/// <param name="dblValue">変換する値</param>
		/// <returns>変換した値</returns>
		internal int ConvertScale(double dblValue)
		{
			// Converts a length in the current unit to 96-dpi pixels and truncates toward zero;
			// e.g. 10 mm gives 1000 * 96 / 25.4 / 100 = 37.79, returned as 37.
			switch(m_nScaleMode)
			{
				//トゥイップ
				case xlScaleMode.xsmTwips:
					// 1440 twips make one inch, so 1440 becomes 96 pixels.
					return (int)(dblValue * 96 / 1440);
				
				//ポイント
				case xlScaleMode.xsmPoint:
					// 72 points make one inch, so 72 becomes 96 pixels.
					return (int)(dblValue * 96 / 72);

				//インチ
				case xlScaleMode.xsmInch:
					// The multiply and divide by 100 cancel, leaving value times 96; e.g. 1.5
					// inches gives 144.
					return (int)((dblValue * 100) * 96 / 100);

				//ミリメータ
				case xlScaleMode.xsmMillimeter:
					return (int)((dblValue * 100) * 96 / 25.4 / 100);

				//センチメートル
				case xlScaleMode.xsmCentimeter:
					return (int)((dblValue * 100) * 96 / 2.54 / 100);

				//ピクセル
				case xlScaleMode.xsmPixel:
					return (int)(dblValue);

				default:
					// An unlisted unit is scaled by 100 instead of converted to pixels.
					return (int)(dblValue * 100);
			}
		}

		/// <summary>
		/// 単位の変換(Int値からdouble値へのコンバート)
		/// </summary>
		/// <param name="nValue">変換する値</param>
		/// <returns>変換した値</returns>
		internal double ConvertScale2(int nValue)
		{
			// Inverse of ConvertScale without truncation: pixels back to the current unit, e.g. 96
			// pixels becomes 25.4 mm or 1440 twips.
			switch(m_nScaleMode)
			{
				//トゥイップ
				case xlScaleMode.xsmTwips:
					return (nValue * 1440.0 / 96.0);

				//ポイント
				case xlScaleMode.xsmPoint:
					return (nValue * 72.0 / 96.0);

				//インチ
				case xlScaleMode.xsmInch:
					// The cast makes this a floating-point division, so 48 pixels gives 0.5 inch
					// instead of 0.
					return (double)nValue / 96;

				//ミリメータ
				case xlScaleMode.xsmMillimeter:
					return (nValue * 25.4 / 96);

				//センチメートル
				case xlScaleMode.xsmCentimeter:
					return (nValue * 2.54 / 96);

				//ピクセル
				case xlScaleMode.xsmPixel:
					return (nValue);

				default:
					return (nValue);
			}
		}

		/// <summary>
		/// スケールをピクセルに変換
		/// </summary>
		/// <param name="dblValue">変換する値</param>
		/// <returns>変換した値</returns>
		internal int ConvertScaleToPixel(double dblValue)
		{
			// -1 passes through unchanged so callers can use it as an unspecified value; any other
			// value is converted.
			if(dblValue == -1)
			{
				return -1;
			}

			switch(m_nScaleMode)
			{
				//トゥイップ
				case xlScaleMode.xsmTwips:
					return (int)(dblValue * 96 / 1440);

				//ポイント
				case xlScaleMode.xsmPoint:
					return (int)(dblValue * 96 / 72);

				//インチ
				case xlScaleMode.xsmInch:
					return (int)((dblValue * 100) * 96 / 100);
				
				//ミリメータ
				case xlScaleMode.xsmMillimeter:
					return (int)((dblValue * 100) * 96 / 25.4 / 100);
				
				//センチメートル
				case xlScaleMode.xsmCentimeter:
					return (int)((dblValue * 100) * 96 / 2.54 / 100);
				
				//ピクセル
				case xlScaleMode.xsmPixel:
					return (int)dblValue;

				// Unlike ConvertScale, an unlisted unit here returns the value truncated without
				// scaling.
				default:
					return (int)dblValue;
			}
		}
		#endregion

		//
		// プライベートメソッド(PDF 保存)
		//

		#region プライベートメソッド(PDF 保存)

		/// <summary>
		/// ブックの終了。PDF保存
		/// </summary>
		/// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
		/// <param name="bDelete">xlsファイル削除フラグ(削除する場合はtrue、削除しない場合はfalse)</param>
		/// <param name="uiID">操作対象ブックのID</param>
		/// <param name="bID">マルチスレッド対応か</param>
		/// <param name="PDFStream">PDFファイルの出力ストリーム</param>
		private void _CloseBook(bool mode, bool bDelete, ulong uiID, bool bID, System.IO.Stream PDFStream)
		{
            // Selection comes first so the file name, open mode and sheet count are read from the
            // book that is about to be closed.
            m_XlsxCrt.SelectBook(uiID);
            // Captured before closing because the PDF step and the later delete both need it after
            // the engine releases the book.
            string strFileName = m_XlsxCrt.GetFileName();	// PDF保存処理で必要なために取得しておく
            int nOpenMode = m_XlsxCrt.GetOpenMode();	// PDF保存処理で必要なために取得しておく
            int nSheetCount = m_XlsxCrt.SheetCount;	// PDF保存処理で必要なために取得しておく

			// With no PDF stream the book is still closed, and errSaveAbort is recorded and the
			// Error event raised before returning.
			if(PDFStream == null)
			{
				// PDF描画できない場合
				if(bID)
				{
                    m_XlsxCrt.CloseBookEx(mode, uiID);
				}
				else
				{
                    m_XlsxCrt.CloseBook(mode);
				}
				SetError(xlErrorNo.errSaveAbort);
				return;
			}

			// PDF を保存する
            SavePDF(strFileName, PDFStream, nSheetCount, uiID);

			// 一時保存モードの判定
			if(mode)
			{
				// When the workbook will be deleted anyway, saving it first is skipped by turning
				// mode off.
				if(bDelete)
				{
					mode = false;
				}
			}

			// ブックを閉じる
			if(bID)
			{
                // ID-addressed books use CloseBookEx with their ID; the single-mode path uses
                // CloseBook.
                m_XlsxCrt.CloseBookEx(mode, uiID);
			}
			else
			{
                m_XlsxCrt.CloseBook(mode);
			}

			//  xls ファイル削除フラグがついてるかの判定
			if(bDelete)
			{
				// Only books in open modes 1 and 4 have their workbook file deleted; other modes
				// leave disk untouched.
				if(nOpenMode == 1 || nOpenMode == 4)
				{
					try
					{
						// A failed delete records errSaveAbort and raises the Error event; the
						// public caller then calls SetError again with the engine's status, which
						// replaces it.
						System.IO.File.Delete(strFileName);
					}
					catch
					{
						// PDF は保存できたので、xls の save abort エラーにしておく。
						SetError(xlErrorNo.errSaveAbort);
					}
				}
			}
		}

		/// <summary>
		/// ブックの終了。PDF保存
		/// </summary>
		/// <param name="mode">trueの場合は保存してからクローズ, falseの場合は保存せずにクローズ</param>
		/// <param name="uiID">操作対象ブックのID</param>
		/// <param name="bID">マルチスレッド対応か</param>
		/// <param name="ExcelStream">Excelファイルの出力ストリーム</param>
		/// <param name="PDFStream">PDFファイルの出力ストリーム</param>
		private void _CloseBook(bool mode, ulong uiID, bool bID, System.IO.Stream ExcelStream, System.IO.Stream PDFStream)
		{
            // Same capture as the other overload, but the Excel output goes to ExcelStream and no
            // workbook file is deleted afterwards.
            m_XlsxCrt.SelectBook(uiID);
            string strFileName = m_XlsxCrt.GetFileName();	// PDF保存処理で必要なために取得しておく
            m_XlsxCrt.GetOpenMode();
            int nSheetCount = m_XlsxCrt.SheetCount;	// PDF保存処理で必要なために取得しておく

			// With no PDF stream the book is still closed into ExcelStream, and errSaveAbort is
			// recorded before returning.
			if(PDFStream == null)
			{
				// PDF描画できない場合
				if(bID)
				{
                    m_XlsxCrt.CloseBookEx(mode, uiID, ExcelStream);
				}
				else
				{
                    m_XlsxCrt.CloseBook(mode, ExcelStream);
				}
				SetError(xlErrorNo.errSaveAbort);
				return;
			}

			// PDF を保存する
            SavePDF(strFileName, PDFStream, nSheetCount, uiID);

			// ブックを閉じる
			if(bID)
			{
                m_XlsxCrt.CloseBookEx(mode, uiID, ExcelStream);
			}
			else
			{
                m_XlsxCrt.CloseBook(mode, ExcelStream);
			}
		}
		#endregion

		#region プライベートメソッド(その他)
		/// <summary>
		/// PDF を保存する処理
		/// </summary>
		/// <param name="strFileName">出力するファイル名</param>
		/// <param name="strm">PDF出力するストリーム</param>
		/// <param name="nSheetCount">シート数</param>
		/// <param name="uiID">ブックID</param>
		private void SavePDF(string strFileName, System.IO.Stream strm, int nSheetCount, ulong uiID)
		{
			// Order matters: view data is loaded for all sheets, the PDF is written to strm, then
			// the view's work files are removed.
			SetViewData(strFileName, nSheetCount, uiID);
			m_XlsView.ViewSavePDF(strm, nSheetCount);
			m_XlsView.DeleteWorkFile();
		}

		/// <summary>
		/// PDF 出力用のパラメーターを準備する
		/// </summary>
		/// <param name="strFileName">出力するファイル名</param>
		/// <param name="nSheetCount">シート数</param>
		/// <param name="uiID">ブックID</param>
		private void SetViewData(string strFileName, int nSheetCount, ulong uiID)
		{
			// One call with true followed by one with false per sheet; e.g. 3 sheets give 4 calls
			// in all.
			m_XlsView.InitViewData(true);
			for(int i = 0; i < nSheetCount; i++)
			{
				m_XlsView.InitViewData(false);
			}

			m_XlsView.InitData();
			// Each sheet is registered by zero-based index with the book's file name and ID, so
			// sheets 0 to nSheetCount - 1 all appear in the PDF.
			for(int i = 0; i < nSheetCount; i++)
			{
				m_XlsView.SetData(strFileName, "", i, "", uiID, false);
			}
			// Completes the setup after all sheets are registered, before ViewSavePDF runs.
			m_XlsView.TermData(true);
		}
		#endregion
	}
}
