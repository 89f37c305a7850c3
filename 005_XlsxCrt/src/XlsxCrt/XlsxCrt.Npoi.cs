/*
 * Reads, edits and saves Excel workbooks (.xls and .xlsx) through NPOI, using a cursor-style API.
 * Each instance holds its own workbook plus any number of extra ones registered under IDs by the
 * Ex methods, and m_pBookInfo points at whichever one is selected. Cell, Pos and their variants
 * store a selected rectangle and a pending position error. The value, style, copy and clear
 * members then act on that rectangle once BeginPos has checked both the book and the position.
 * Cells whose text starts with "**" are recorded as variables when a book is opened, row and
 * column edits move them, and any cell still holding its name is blanked on save. Failures are
 * mostly reported through ErrorNo rather than thrown, and Begin resets it at the start of each
 * call, so it must be read right after the call of interest.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using NPOI.HSSF.UserModel;
using NPOI.HSSF.Util;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace XlsxCrt
{
    /// <summary>
    /// データの入力規則を格納する構造体
    /// </summary>
    public struct DataValidation
    {
        /// <summary>
        /// 対象範囲(空白区切りのセル範囲)
        /// </summary>
        public string sqref;
        /// <summary>
        /// 入力値の種類 (0:すべて 1:整数 2:小数 3:リスト 4:日付 5:時刻 6:文字列の長さ 7:ユーザー設定)
        /// </summary>
        public int type;
        /// <summary>
        /// データの条件 (0:範囲内 1:範囲外 2:等しい 3:等しくない 4:より大きい 5:より小さい 6:以上 7:以下)
        /// </summary>
        public int _operator;
        /// <summary>
        /// GetDataValidation copies these three flags from the validation's EmptyCellAllowed,
        /// ShowPromptBox and ShowErrorBox.
        /// </summary>
        public bool allowBlank;
        public bool showInputMessage;
        public bool showErrorMessage;
        /// <summary>
        /// 範囲内・範囲外の条件の最小値と最大値
        /// </summary>
        public string min;
        /// <summary>
        /// GetDataValidation fills min and max only for the between and not-between operators; for
        /// every other operator both stay null.
        /// </summary>
        public string max;
        /// <summary>
        /// Titles and texts of the input prompt and the error box, copied unchanged from the
        /// validation.
        /// </summary>
        public string promptTitle;
        public string prompt;
        public string errorTitle;
        public string error;
        /// <summary>
        /// 条件の値(リストはカンマ区切り)
        /// </summary>
        public string data;
        /// <summary>
        /// Second formula of the constraint, copied for every operator, so for a between rule it
        /// holds the same text as max.
        /// </summary>
        public string data2;
    }

    /// <summary>
    /// Excel ブック(.xls / .xlsx)を NPOI で読み書きするエンジン。ブックは開いている間メモリ上にあり、
    /// CloseBook で保存する。できない処理は例外を投げず、ErrorNo に errFunction などを残す。
    /// </summary>
    public class XlsxCrt : IDisposable
    {
        /// <summary>
        /// 開いているブックの情報
        /// </summary>
        private class BookInfo
        {
            /// <summary>
            /// Null while nothing is open. Begin uses that null as its "not open" test, and
            /// _CloseBook sets it back to null.
            /// </summary>
            public IWorkbook Book;
            /// <summary>
            /// Path written on save for modes 1 and 4. It is empty for books that are saved only to
            /// a stream.
            /// </summary>
            public string FileName = "";
            /// <summary>
            /// 1:CreateBook 2:ReadBook 3:CreateBook(ストリーム) 4:OpenBook 5:OpenBook(ストリーム)
            /// </summary>
            public int OpenMode = -1;
            /// <summary>
            /// Sheet that the cell, variable, header, footer and print members act on. Opening sets
            /// it to sheet 0, SheetNo changes it, and DelSheet moves it when the sheet is deleted.
            /// </summary>
            public ISheet Sheet;
            /// <summary>
            /// Held per book, so SelectBook switching books also switches what the
            /// ChangeRefSheetAddress property reports.
            /// </summary>
            public bool ChangeRefSheetAddress;
            /// <summary>
            /// Variable positions scanned once at open. Later text changes are not rescanned; only
            /// row, column and sheet operations in this class move, add or drop entries.
            /// </summary>
            public List<VarName> VarNames = new List<VarName>();
            /// <summary>
            /// Cache for ChangeStyle, keyed by original style index plus change key. It is held per
            /// book because a cell style belongs to one workbook.
            /// </summary>
            public Dictionary<string, ICellStyle> Styles = new Dictionary<string, ICellStyle>();
        }

        /// <summary>
        /// 変数(「**」で始まる文字列のセル)の位置。開いた時点のものを覚えておく。
        /// </summary>
        private class VarName
        {
            public ISheet Sheet;
            public string Name;
            /// <summary>
            /// Zero-based column and row. MoveColumns and ShiftBreaksAndVars move these when
            /// columns or rows shift.
            /// </summary>
            public int X;
            public int Y;
        }

        /// <summary>
        /// コピーしたセルの内容
        /// </summary>
        private class CellData
        {
            /// <summary>
            /// Offsets from the clip's top-left corner, not sheet coordinates, so PutClip can add
            /// any destination origin.
            /// </summary>
            public int X;
            public int Y;
            /// <summary>
            /// Only the field matching Type is filled. Blank cells keep just their style, and
            /// formulas keep their text, not the cached result.
            /// </summary>
            public CellType Type;
            public IRichTextString Text;
            public double Number;
            public bool Bool;
            public byte Error;
            public string Formula;
            /// <summary>
            /// The source cell's style object itself. Pasting reuses it, so the paste target must
            /// be a sheet of the same workbook.
            /// </summary>
            public ICellStyle Style;
        }

        /// <summary>
        /// Copy / RowCopy / ColumnCopy で取り込んだ範囲
        /// </summary>
        private class ClipData
        {
            /// <summary>
            /// Source sheet, only recorded; PutClip is always given its destination sheet
            /// separately.
            /// </summary>
            public ISheet Sheet;
            /// <summary>
            /// Width and Height are the inclusive sizes, for example columns 2..5 give Width 4.
            /// PutClip uses them to bound the paste area.
            /// </summary>
            public int Width;
            public int Height;
            public List<CellData> Cells = new List<CellData>();
            public List<CellRangeAddress> Merged = new List<CellRangeAddress>();
            /// <summary>
            /// RowHeights is filled only for row clips and ColumnWidths only for column clips. Both
            /// stay null otherwise, and PutClip then leaves sizes alone.
            /// </summary>
            public float[] RowHeights;
            public double[] ColumnWidths;
        }

        private int m_nKey;
        private Type m_Type;
        /// <summary>
        /// Last error, read through ErrorNo. Begin clears it, and most public members set it on
        /// failure.
        /// </summary>
        private xlErrorNo m_nErrorNo;
        /// <summary>
        /// Own workbook of this instance. It is never null; CloseBook replaces it with a fresh
        /// empty BookInfo.
        /// </summary>
        private BookInfo m_WorkBook = new BookInfo();
        /// <summary>
        /// Selected book: either m_WorkBook or one of the values in m_Books. Every member reads
        /// through this reference.
        /// </summary>
        private BookInfo m_pBookInfo;
        /// <summary>
        /// Extra books opened by the Ex methods, keyed by the ID returned to the caller.
        /// </summary>
        private Dictionary<ulong, BookInfo> m_Books = new Dictionary<ulong, BookInfo>();
        /// <summary>
        /// Pre-incremented before use, so the first ID is 1 and 0 is never issued. This lets
        /// SelectBook(0) mean the own book.
        /// </summary>
        private ulong m_nLastID;

        /// <summary>
        /// Inclusive zero-based corners of the selected rectangle: S is top-left and E is
        /// bottom-right. All four are -1 when no valid selection exists.
        /// </summary>
        private int m_nSx;
        private int m_nSy;
        private int m_nEx;
        private int m_nEy;
        /// <summary>
        /// Starts as errLocate, so value and style members fail with that error until a successful
        /// Cell or Pos call.
        /// </summary>
        private xlErrorNo m_nPosError = xlErrorNo.errLocate;

        /// <summary>
        /// Three separate clipboards: Paste reads only m_CellClip, RowPaste only m_RowClip and
        /// ColumnPaste only m_ColumnClip.
        /// </summary>
        private ClipData m_CellClip;
        private ClipData m_RowClip;
        private ClipData m_ColumnClip;

        /// <summary>
        /// Keyword is written into the document properties at save time. The password is used only
        /// when a book is opened.
        /// </summary>
        private string m_strKeyWord;
        private string m_strPassword;
        private string m_strTempPath = "";
        private bool m_bImageFileNonDeleteMode;
        /// <summary>
        /// Either flag makes ApplyBookSettings mark every sheet for formula recalculation on save.
        /// </summary>
        private bool m_bFormulaAnswer;
        private bool m_bFullCalcOnLoad;
        private uint m_dwTimeout;
        private xlVarInsertMode m_nVarInsertMode;
        /// <summary>
        /// Used by GetText to render numbers with the cell's number format.
        /// </summary>
        private DataFormatter m_Formatter = new DataFormatter();

        public XlsxCrt(int key, Type type)
        {
            // The constructor selects an empty own BookInfo at once, so members called before any
            // open report errDontOpen instead of dereferencing null.
            m_nKey = key;
            m_Type = type;
            m_pBookInfo = m_WorkBook;
        }

        #region ブック

        /// <summary>
        /// The version argument is not passed on; _CreateBook chooses .xls or .xlsx from the file's
        /// extension. The book is written to strFileName on close.
        /// </summary>
        public int CreateBook(string strFileName, int sheetmax, xlVersion version)
        {
            return OpenOwn(b => _CreateBook(b, strFileName, sheetmax, 1));
        }

        /// <summary>
        /// Mode 3 has no file name, so the book is always .xlsx and can only be saved through
        /// CloseBook with a stream.
        /// </summary>
        public int CreateBook(int sheetmax, xlVersion version)
        {
            return OpenOwn(b => _CreateBook(b, "", sheetmax, 3));
        }

        /// <summary>
        /// Mode 2 reads and saves to the same path, but _CloseBook never writes a mode 2 book, so
        /// edits are discarded.
        /// </summary>
        public int ReadBook(string strFileName)
        {
            return OpenOwn(b => _OpenBook(b, strFileName, strFileName, null, 2));
        }

        /// <summary>
        /// Reads from strOverlay when it is given, otherwise from strFileName, and saves to
        /// strFileName. For example OpenBook("out.xlsx", "template.xlsx") reads the template and
        /// writes out.xlsx on close.
        /// </summary>
        public int OpenBook(string strFileName, string strOverlay)
        {
            return OpenOwn(b => _OpenBook(b, strFileName, string.IsNullOrEmpty(strOverlay) ? strFileName : strOverlay, null, 4));
        }

        /// <summary>
        /// Mode 5 reads strOverlay but has no target path, so it can only be saved to a stream.
        /// </summary>
        public int OpenBook(string strOverlay)
        {
            return OpenOwn(b => _OpenBook(b, "", strOverlay, null, 5));
        }

        /// <summary>
        /// A null array gives a null stream. _OpenBook then sees no source path either and returns
        /// errInvalidFileName.
        /// </summary>
        public int OpenBookEmbed(string strFileName, byte[] bytes)
        {
            return OpenOwn(b => _OpenBook(b, strFileName, null, ToStream(bytes), 4));
        }

        /// <summary>
        /// The stream is copied from its current position to its end. The caller keeps ownership
        /// and it is not closed here.
        /// </summary>
        public int OpenBookEmbed(string strFileName, Stream stream)
        {
            return OpenOwn(b => _OpenBook(b, strFileName, null, stream, 4));
        }

        public int OpenBookEmbed(byte[] bytes)
        {
            return OpenOwn(b => _OpenBook(b, "", null, ToStream(bytes), 5));
        }

        public int OpenBookEmbed(Stream stream)
        {
            return OpenOwn(b => _OpenBook(b, "", null, stream, 5));
        }

        /// <summary>
        /// Like CreateBook, but the new book gets an ID in pID and the own book is untouched. No
        /// double-open check is made, so any number can be open.
        /// </summary>
        public int CreateBookEx(string strFileName, int sheetmax, xlVersion version, ref ulong pID)
        {
            return OpenEx(b => _CreateBook(b, strFileName, sheetmax, 1), ref pID);
        }

        public int CreateBookEx(int sheetmax, xlVersion version, ref ulong pID)
        {
            return OpenEx(b => _CreateBook(b, "", sheetmax, 3), ref pID);
        }

        public int ReadBookEx(string strFileName, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, strFileName, strFileName, null, 2), ref pID);
        }

        public int OpenBookEx(string strFileName, string strOverlay, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, strFileName, string.IsNullOrEmpty(strOverlay) ? strFileName : strOverlay, null, 4), ref pID);
        }

        public int OpenBookEx(string strOverlay, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, "", strOverlay, null, 5), ref pID);
        }

        public int OpenBookEmbedEx(string strFileName, byte[] bytes, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, strFileName, null, ToStream(bytes), 4), ref pID);
        }

        public int OpenBookEmbedEx(string strFileName, Stream stream, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, strFileName, null, stream, 4), ref pID);
        }

        public int OpenBookEmbedEx(byte[] bytes, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, "", null, ToStream(bytes), 5), ref pID);
        }

        public int OpenBookEmbedEx(Stream stream, ref ulong pID)
        {
            return OpenEx(b => _OpenBook(b, "", null, stream, 5), ref pID);
        }

        /// <summary>
        /// The own book is replaced by an empty one even when saving failed, so a failed save
        /// cannot be retried. ErrorNo is the only report. The own book also becomes the selected
        /// one again.
        /// </summary>
        public void CloseBook(bool mode)
        {
            _CloseBook(mode, m_WorkBook, null);
            m_WorkBook = new BookInfo();
            m_pBookInfo = m_WorkBook;
        }

        /// <summary>
        /// The stream overload is needed for modes 3 and 5; without a stream those books are closed
        /// unsaved with errStream.
        /// </summary>
        public void CloseBook(bool mode, Stream stream)
        {
            _CloseBook(mode, m_WorkBook, stream);
            m_WorkBook = new BookInfo();
            m_pBookInfo = m_WorkBook;
        }

        public void CloseBookEx(bool mode, ulong uiID)
        {
            CloseBookEx(mode, uiID, null);
        }

        /// <summary>
        /// An unknown ID sets errFileHandle and changes nothing. On success the book is removed and
        /// the own book is selected again.
        /// </summary>
        public void CloseBookEx(bool mode, ulong uiID, Stream stream)
        {
            BookInfo book;
            if (!m_Books.TryGetValue(uiID, out book))
            {
                SetError(xlErrorNo.errFileHandle);
                return;
            }
            _CloseBook(mode, book, stream);
            m_Books.Remove(uiID);
            m_pBookInfo = m_WorkBook;
        }

        /// <summary>
        /// 0 はこのインスタンスのブック、それ以外は Ex メソッドが返した ID のブックを選ぶ。
        /// </summary>
        public void SelectBook(ulong uiID)
        {
            // An unknown ID leaves the current selection in place. A successful call does not
            // clear an earlier ErrorNo.
            BookInfo book;
            if (uiID == 0)
            {
                m_pBookInfo = m_WorkBook;
            }
            else if (m_Books.TryGetValue(uiID, out book))
            {
                m_pBookInfo = book;
            }
            else
            {
                SetError(xlErrorNo.errFileHandle);
            }
        }

        public string GetFileName()
        {
            return m_pBookInfo.FileName;
        }

        public int GetOpenMode()
        {
            // Reports -1 for a closed book even though OpenMode may still hold the mode of the
            // last open.
            return m_pBookInfo.Book == null ? -1 : m_pBookInfo.OpenMode;
        }

        /// <summary>
        /// The book is built in a new BookInfo, so a failed open leaves the current own book
        /// untouched. Returns 0 on success or the negated error number.
        /// </summary>
        private int OpenOwn(Func<BookInfo, xlErrorNo> open)
        {
            SetError(xlErrorNo.errNoError);
            if (m_WorkBook.Book != null)
            {
                SetError(xlErrorNo.errDoubleOpen);
                return -(int)xlErrorNo.errDoubleOpen;
            }
            BookInfo book = new BookInfo();
            xlErrorNo nError = open(book);
            SetError(nError);
            if (nError != xlErrorNo.errNoError)
            {
                return -(int)nError;
            }
            m_WorkBook = book;
            m_pBookInfo = book;
            return 0;
        }

        /// <summary>
        /// pID is written only on success; on failure it keeps the caller's value and no ID is used
        /// up.
        /// </summary>
        private int OpenEx(Func<BookInfo, xlErrorNo> open, ref ulong pID)
        {
            SetError(xlErrorNo.errNoError);
            BookInfo book = new BookInfo();
            xlErrorNo nError = open(book);
            SetError(nError);
            if (nError != xlErrorNo.errNoError)
            {
                return -(int)nError;
            }
            pID = ++m_nLastID;
            m_Books[pID] = book;
            m_pBookInfo = book;
            return 0;
        }

        /// <summary>
        /// Creates sheetmax sheets named Sheet1 to SheetN and makes the first one current. For
        /// example sheetmax 3 gives Sheet1, Sheet2 and Sheet3, with Sheet1 selected.
        /// </summary>
        private xlErrorNo _CreateBook(BookInfo book, string strFileName, int sheetmax, int mode)
        {
            // Only mode 1 needs a name; mode 3 is saved to a stream.
            if (mode == 1 && string.IsNullOrEmpty(strFileName))
            {
                return xlErrorNo.errInvalidFileName;
            }
            if (sheetmax < 1)
            {
                return xlErrorNo.errParam;
            }
            // 拡張子が .xls のときは Excel 97-2003 形式、それ以外は .xlsx 形式で作る
            bool xls = mode == 1 && string.Equals(Path.GetExtension(strFileName), ".xls", StringComparison.OrdinalIgnoreCase);
            // The extension test ignores case: "report.XLS" gives an HSSF book, while
            // "report.xlsm" or a mode 3 call gives XSSF.
            book.Book = xls ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
            for (int i = 0; i < sheetmax; i++)
            {
                book.Book.CreateSheet("Sheet" + (i + 1));
            }
            book.FileName = strFileName;
            book.OpenMode = mode;
            book.Sheet = book.Book.GetSheetAt(0);
            return xlErrorNo.errNoError;
        }

        /// <summary>
        /// strFileName is the save target, strSource the path to read, and a non-null stream takes
        /// precedence over strSource.
        /// </summary>
        private xlErrorNo _OpenBook(BookInfo book, string strFileName, string strSource, Stream stream, int mode)
        {
            // Modes 2 and 4 save to a path, so they need a name even when the data comes from a
            // stream.
            if ((mode == 2 || mode == 4) && string.IsNullOrEmpty(strFileName))
            {
                return xlErrorNo.errInvalidFileName;
            }
            if (stream == null && string.IsNullOrEmpty(strSource))
            {
                return xlErrorNo.errInvalidFileName;
            }
            try
            {
                // ファイルは読み込んでから閉じるので、同じファイルに保存できる
                MemoryStream ms = new MemoryStream();
                if (stream != null)
                {
                    stream.CopyTo(ms);
                }
                else
                {
                    using (FileStream fs = new FileStream(strSource, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    {
                        fs.CopyTo(ms);
                    }
                }
                ms.Position = 0;
                // WorkbookFactory detects .xls or .xlsx from the content. The password overload is
                // used only when a password has been set beforehand.
                book.Book = string.IsNullOrEmpty(m_strPassword) ? WorkbookFactory.Create(ms) : WorkbookFactory.Create(ms, m_strPassword, false);
            }
            catch (Exception)
            {
                // Any read or parse failure, including a wrong password, becomes errEmbedFile for
                // stream input or errDontOpen for file input.
                return stream != null ? xlErrorNo.errEmbedFile : xlErrorNo.errDontOpen;
            }
            // Ensures at least one sheet exists, so the current Sheet set next is never null.
            if (book.Book.NumberOfSheets == 0)
            {
                book.Book.CreateSheet("Sheet1");
            }
            book.FileName = strFileName;
            book.OpenMode = mode;
            book.Sheet = book.Book.GetSheetAt(0);
            // Variables are scanned on every sheet, not just the current one, so later sheet
            // switches find theirs.
            for (int i = 0; i < book.Book.NumberOfSheets; i++)
            {
                ScanVarNames(book, book.Book.GetSheetAt(i));
            }
            return xlErrorNo.errNoError;
        }

        /// <summary>
        /// mode が true で、ファイルに書く開き方(1, 4)か出力ストリームがあれば保存してから閉じる。
        /// ReadBook(2)で開いたブックは保存しない。
        /// </summary>
        private void _CloseBook(bool mode, BookInfo book, Stream stream)
        {
            // Saves only when mode is true and the book was not opened with ReadBook. In every
            // case the book is closed in the finally block, even when writing fails.
            SetError(xlErrorNo.errNoError);
            if (book.Book == null)
            {
                SetError(xlErrorNo.errDontOpen);
                return;
            }
            try
            {
                if (mode && book.OpenMode != 2)
                {
                    // Unfilled variable cells are blanked and properties applied before writing,
                    // so the saved file never shows leftover "**" names.
                    ClearVarNames(book);
                    ApplyBookSettings(book.Book);
                    if (book.OpenMode == 1 || book.OpenMode == 4)
                    {
                        FileStream fs;
                        try
                        {
                            // FileMode.Create truncates an existing file; an open failure becomes
                            // errCreate and nothing is written.
                            fs = new FileStream(book.FileName, FileMode.Create, FileAccess.Write);
                        }
                        catch (Exception)
                        {
                            SetError(xlErrorNo.errCreate);
                            return;
                        }
                        using (fs)
                        {
                            book.Book.Write(fs, true);
                        }
                    }
                    else if (stream != null)
                    {
                        book.Book.Write(stream, true);
                    }
                    else
                    {
                        // Modes 3 and 5 with no stream cannot be saved. The error is recorded, but
                        // the book is still closed.
                        SetError(xlErrorNo.errStream);
                    }
                }
            }
            catch (Exception)
            {
                SetError(xlErrorNo.errWrite);
            }
            finally
            {
                // Runs on every path, including the early return after errCreate, so the book
                // cannot stay half-open.
                book.Book.Close();
                book.Book = null;
            }
        }

        /// <summary>
        /// Keywords go to the summary information for .xls, creating it if missing, or to the core
        /// properties for .xlsx. Recalculation is forced on every sheet if either flag is set.
        /// </summary>
        private void ApplyBookSettings(IWorkbook wb)
        {
            if (!string.IsNullOrEmpty(m_strKeyWord))
            {
                HSSFWorkbook hssf = wb as HSSFWorkbook;
                if (hssf != null)
                {
                    if (hssf.SummaryInformation == null)
                    {
                        hssf.CreateInformationProperties();
                    }
                    hssf.SummaryInformation.Keywords = m_strKeyWord;
                }
                else
                {
                    ((XSSFWorkbook)wb).GetProperties().CoreProperties.Keywords = m_strKeyWord;
                }
            }
            if (m_bFormulaAnswer || m_bFullCalcOnLoad)
            {
                for (int i = 0; i < wb.NumberOfSheets; i++)
                {
                    wb.GetSheetAt(i).ForceFormulaRecalculation = true;
                }
            }
        }

        private static Stream ToStream(byte[] bytes)
        {
            // A null array maps to a null stream, which _OpenBook treats as no input.
            return bytes == null ? null : new MemoryStream(bytes);
        }

        #endregion

        #region 変数

        /// <summary>
        /// Records every string cell starting with "**" that is longer than two characters. A cell
        /// holding just "**" is ignored. Repeated names are all kept in scan order, which
        /// FindVarName's index selects among.
        /// </summary>
        private void ScanVarNames(BookInfo book, ISheet sheet)
        {
            foreach (IRow row in sheet)
            {
                foreach (ICell cell in row.Cells)
                {
                    if (cell.CellType == CellType.String && cell.StringCellValue.StartsWith("**") && cell.StringCellValue.Length > 2)
                    {
                        book.VarNames.Add(new VarName { Sheet = sheet, Name = cell.StringCellValue, X = cell.ColumnIndex, Y = cell.RowIndex });
                    }
                }
            }
        }

        /// <summary>
        /// 書き込まれずに変数名のまま残ったセルを空にする
        /// </summary>
        private void ClearVarNames(BookInfo book)
        {
            // Blanks any string cell whose full text equals a name recorded for that sheet. A cell
            // that was overwritten with other text keeps its new value.
            foreach (ISheet sheet in book.Book)
            {
                List<string> names = book.VarNames.FindAll(v => v.Sheet == sheet).ConvertAll(v => v.Name);
                if (names.Count == 0) continue;
                foreach (IRow row in sheet)
                {
                    foreach (ICell cell in row.Cells)
                    {
                        if (cell.CellType == CellType.String && names.Contains(cell.StringCellValue))
                        {
                            cell.SetBlank();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Matches only on the current sheet. nIndex picks among same-named variables in recorded
        /// order, so index 1 is the second "**x" found. An out-of-range index gives null.
        /// </summary>
        private VarName FindVarName(string strVarName, int nIndex)
        {
            List<VarName> found = m_pBookInfo.VarNames.FindAll(v => v.Sheet == m_pBookInfo.Sheet && v.Name == strVarName);
            return (nIndex >= 0 && nIndex < found.Count) ? found[nIndex] : null;
        }

        public Size VarNamePos(string strVarName, int nIndex)
        {
            // Returns the variable's column as Width and its row as Height, or (-1, -1) with
            // errVarPoint when it is not found.
            if (!Begin()) return new Size(-1, -1);
            VarName v = FindVarName(strVarName, nIndex);
            if (v == null)
            {
                SetError(xlErrorNo.errVarPoint);
                return new Size(-1, -1);
            }
            return new Size(v.X, v.Y);
        }

        public bool VarCheck(string strVarName)
        {
            if (!Begin()) return false;
            // Checks only the first occurrence on the current sheet; a missing name is not an
            // error.
            return FindVarName(strVarName, 0) != null;
        }

        public int VarNameCount()
        {
            if (!Begin()) return 0;
            return m_pBookInfo.VarNames.FindAll(v => v.Sheet == m_pBookInfo.Sheet).Count;
        }

        public CellPositions[] GetVarNames()
        {
            // Returns null both when the book is closed and when the current sheet has no
            // variables, so callers check ErrorNo to tell these apart.
            if (!Begin()) return null;
            List<VarName> found = m_pBookInfo.VarNames.FindAll(v => v.Sheet == m_pBookInfo.Sheet);
            if (found.Count == 0) return null;
            CellPositions[] positions = new CellPositions[found.Count];
            for (int i = 0; i < found.Count; i++)
            {
                positions[i].name = found[i].Name;
                positions[i].sx = found[i].X;
                positions[i].sy = found[i].Y;
                // Variables are single cells, so the end coordinates are fixed at -1.
                positions[i].ex = -1;
                positions[i].ey = -1;
            }
            return positions;
        }

        public xlVarInsertMode VarInsertMode
        {
            set { m_nVarInsertMode = value; }
        }

        #endregion

        #region セルの指定

        /// <summary>
        /// Accepts A1-style cells or ranges with optional $ signs, one to three letters and one to
        /// seven digits. Anything else, such as a sheet-qualified reference, falls through to name
        /// lookup in ParseCell.
        /// </summary>
        private static readonly Regex s_rxAddress = new Regex(@"^\$?[A-Za-z]{1,3}\$?[0-9]{1,7}(:\$?[A-Za-z]{1,3}\$?[0-9]{1,7})?$");

        /// <summary>
        /// "A1"、"A1:B2"、"**変数名" または名前でセルを選ぶ
        /// </summary>
        public XlsxCrt Cell(string cell)
        {
            return Cell(cell, 0, 0);
        }

        /// <summary>
        /// cell の左上から cx 列、cy 行ずらした一つのセルを選ぶ(0, 0 のときは cell そのもの)
        /// </summary>
        public XlsxCrt Cell(string cell, int cx, int cy)
        {
            m_nPosError = xlErrorNo.errLocate;
            // The selection is cleared before parsing, so a failed parse never leaves the previous
            // rectangle usable.
            m_nSx = m_nSy = m_nEx = m_nEy = -1;
            if (m_pBookInfo.Book == null)
            {
                m_nPosError = xlErrorNo.errDontOpen;
                return this;
            }
            Rectangle rc;
            if (!ParseCell(cell, out rc))
            {
                return this;
            }
            if (cx == 0 && cy == 0)
            {
                SetPos(rc.X, rc.Y, rc.Width, rc.Height);
            }
            else
            {
                SetPos(rc.X + cx, rc.Y + cy, -1, -1);
            }
            return this;
        }

        public XlsxCrt CellOff(string cell, int cx, int cy)
        {
            return Cell(cell, cx, cy);
        }

        public XlsxCrt Pos(int sx, int sy)
        {
            return Pos(sx, sy, -1, -1);
        }

        public XlsxCrt Pos(int sx, int sy, int ex, int ey)
        {
            // A closed book records errDontOpen, so BeginPos reports that rather than errLocate.
            m_nPosError = m_pBookInfo.Book == null ? xlErrorNo.errDontOpen : xlErrorNo.errLocate;
            m_nSx = m_nSy = m_nEx = m_nEy = -1;
            if (m_pBookInfo.Book != null)
            {
                SetPos(sx, sy, ex, ey);
            }
            return this;
        }

        public XlsxCrt PosOff(int sx, int sy, int ex, int ey)
        {
            return Pos(sx, sy, ex, ey);
        }

        /// <summary>
        /// Rectangle の X, Y に左上、Width, Height に右下の列と行を返す
        /// </summary>
        private bool ParseCell(string cell, out Rectangle rc)
        {
            rc = Rectangle.Empty;
            if (string.IsNullOrEmpty(cell)) return false;
            string s = cell.Trim();
            if (s.StartsWith("**"))
            {
                VarName v = FindVarName(s, 0);
                if (v == null)
                {
                    m_nPosError = xlErrorNo.errVarPoint;
                    return false;
                }
                rc = new Rectangle(v.X, v.Y, v.X, v.Y);
                return true;
            }
            if (s_rxAddress.IsMatch(s))
            {
                CellRangeAddress a = CellRangeAddress.ValueOf(s);
                // Min and Max order the corners, so "C3:A1" and "A1:C3" both give X 0, Y 0, Width
                // 2, Height 2.
                rc = new Rectangle(Math.Min(a.FirstColumn, a.LastColumn), Math.Min(a.FirstRow, a.LastRow), Math.Max(a.FirstColumn, a.LastColumn), Math.Max(a.FirstRow, a.LastRow));
                return true;
            }
            // A name's first area is used as the selection; any further areas are ignored here.
            List<Rectangle> areas = NameAreas(FindName(s, -3));
            if (areas == null || areas.Count == 0) return false;
            rc = areas[0];
            return true;
        }

        /// <summary>
        /// Ends of -1 collapse to the start. The rectangle must fit the format's limits: columns
        /// 0-255 and rows 0-65535 for .xls, and columns 0-16383 and rows 0-1048575 for .xlsx.
        /// </summary>
        private void SetPos(int sx, int sy, int ex, int ey)
        {
            if (ex == -1) ex = sx;
            if (ey == -1) ey = sy;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (sx < 0 || sy < 0 || ex < sx || ey < sy || ex > maxCol || ey > maxRow)
            {
                m_nPosError = xlErrorNo.errLocate;
                return;
            }
            m_nSx = sx;
            m_nSy = sy;
            m_nEx = ex;
            m_nEy = ey;
            m_nPosError = xlErrorNo.errNoError;
        }

        private void SpreadsheetVersionInfo(out int maxCol, out int maxRow)
        {
            maxCol = m_pBookInfo.Book.SpreadsheetVersion.LastColumnIndex;
            maxRow = m_pBookInfo.Book.SpreadsheetVersion.LastRowIndex;
        }

        /// <summary>
        /// 選ばれたセルに対する処理の前に呼ぶ
        /// </summary>
        private bool BeginPos()
        {
            // Begin runs first and clears ErrorNo, then the stored position error is reported, so
            // a bad Cell call surfaces only at the next use.
            if (!Begin()) return false;
            if (m_nPosError != xlErrorNo.errNoError)
            {
                SetError(m_nPosError);
                return false;
            }
            return true;
        }

        #endregion

        #region セルの値と属性

        /// <summary>
        /// 左上のセルの表示文字列を返す。設定するとすべてのセルに文字列を書く(空文字列は空白セル)。
        /// </summary>
        public string Str
        {
            get
            {
                if (!BeginPos()) return "";
                // Reads only the top-left cell and does not create it; a missing cell reads as "".
                return GetText(GetCell(m_nSx, m_nSy, false));
            }
            set
            {
                if (!BeginPos()) return;
                // Every cell in the rectangle is created if it is missing, so a large selection
                // creates many cells.
                Try(xlErrorNo.errLength, () => ForEachCell(c =>
                {
                    if (string.IsNullOrEmpty(value)) c.SetBlank();
                    else c.SetCellValue(value);
                }));
            }
        }

        /// <summary>
        /// 数値・日付・論理値はその型で、文字列は文字列で書く。先頭の「'」は文字列の印として外す。
        /// </summary>
        public object Value
        {
            set
            {
                if (!BeginPos()) return;
                // Cells already written stay written if a later cell throws; the whole call then
                // reports errWrite.
                Try(xlErrorNo.errWrite, () => ForEachCell(c => SetValue(c, value)));
            }
        }

        /// <summary>
        /// 行の高さ(ポイント)
        /// </summary>
        public double RowHeight
        {
            get
            {
                if (!BeginPos()) return 0;
                IRow row = m_pBookInfo.Sheet.GetRow(m_nSy);
                // A row that was never created reports the sheet's default height instead of an
                // error.
                return row != null ? row.HeightInPoints : m_pBookInfo.Sheet.DefaultRowHeightInPoints;
            }
        }

        /// <summary>
        /// 選んだ位置の前で改ページする(行と列の 0 は除く)。false で改ページを外す。
        /// </summary>
        public bool Break
        {
            set
            {
                if (!BeginPos()) return;
                ISheet sheet = m_pBookInfo.Sheet;
                // A break at index m_nSy - 1 lies above the selected row. Selecting row 10 sets a
                // break after row 9. Row 0 and column 0 are skipped because nothing lies before
                // them.
                if (m_nSy > 0)
                {
                    if (value) sheet.SetRowBreak(m_nSy - 1);
                    else sheet.RemoveRowBreak(m_nSy - 1);
                }
                if (m_nSx > 0)
                {
                    if (value) sheet.SetColumnBreak(m_nSx - 1);
                    else sheet.RemoveColumnBreak(m_nSx - 1);
                }
            }
        }

        /// <summary>
        /// 縮小して全体を表示
        /// </summary>
        public bool Fit
        {
            set
            {
                if (!BeginPos()) return;
                // The value is part of the cache key, so shrink-on and shrink-off styles derived
                // from one style are kept apart.
                Try(xlErrorNo.errAttr, () => ForEachCell(c => ChangeStyle(c, "fit:" + value, s => s.ShrinkToFit = value)));
            }
        }

        /// <summary>
        /// 折り返して全体を表示
        /// </summary>
        public bool OverReturn
        {
            set
            {
                if (!BeginPos()) return;
                Try(xlErrorNo.errAttr, () => ForEachCell(c => ChangeStyle(c, "wrap:" + value, s => s.WrapText = value)));
            }
        }

        /// <summary>
        /// true で選んだ範囲を結合し、false で範囲にかかる結合を外す
        /// </summary>
        public bool Joint
        {
            set
            {
                if (!BeginPos()) return;
                // Every merged region touching the range is removed first. Setting true on a
                // single cell therefore only unmerges.
                CellRangeAddress range = new CellRangeAddress(m_nSy, m_nEy, m_nSx, m_nEx);
                RemoveMerged(m_pBookInfo.Sheet, range);
                if (value && (m_nSx != m_nEx || m_nSy != m_nEy))
                {
                    Try(xlErrorNo.errAttr, () => m_pBookInfo.Sheet.AddMergedRegion(range));
                }
            }
        }

        public void set_LineLeft(xlBorderStyle line, Color clr)
        {
            // Each cell in the range gets the border on that one side; this does not draw an
            // outline around the range.
            WriteLine("left", line, clr, (s, b, c) => { s.BorderLeft = b; s.LeftBorderColor = c; });
        }

        public void set_LineRight(xlBorderStyle line, Color clr)
        {
            WriteLine("right", line, clr, (s, b, c) => { s.BorderRight = b; s.RightBorderColor = c; });
        }

        public void set_LineBottom(xlBorderStyle line, Color clr)
        {
            WriteLine("bottom", line, clr, (s, b, c) => { s.BorderBottom = b; s.BottomBorderColor = c; });
        }

        /// <summary>
        /// 選んだ範囲を取り込む
        /// </summary>
        public void Copy()
        {
            if (!BeginPos()) return;
            // Captures values, formulas as text, styles, and merges lying wholly inside the range.
            // It replaces the previous cell clip.
            m_CellClip = TakeClip(m_pBookInfo.Sheet, m_nSx, m_nSy, m_nEx, m_nEy, false, false);
        }

        /// <summary>
        /// 取り込んだ範囲を選んだセルを左上として貼り付ける
        /// </summary>
        public void Paste()
        {
            if (!BeginPos()) return;
            if (m_CellClip == null)
            {
                SetError(xlErrorNo.errPaste);
                return;
            }
            // The paste target is the selection's top-left only; the clip's own size decides the
            // area.
            Try(xlErrorNo.errPaste, () => PutClip(m_pBookInfo.Sheet, m_CellClip, m_nSx, m_nSy));
        }

        public void Clear(xlClearMode mode)
        {
            if (!BeginPos()) return;
            // Uses the same three modes as ClearArea. It only affects cells that exist and does
            // not create any.
            Try(xlErrorNo.errClear, () => ClearArea(m_pBookInfo.Sheet, m_nSx, m_nSy, m_nEx, m_nEy, mode));
        }

        /// <summary>
        /// Visits rows top to bottom and cells left to right, creating missing rows and cells, so
        /// styles and values land even on empty areas.
        /// </summary>
        private void ForEachCell(Action<ICell> action)
        {
            for (int y = m_nSy; y <= m_nEy; y++)
            {
                for (int x = m_nSx; x <= m_nEx; x++)
                {
                    action(GetCell(x, y, true));
                }
            }
        }

        private ICell GetCell(int x, int y, bool create)
        {
            ISheet sheet = m_pBookInfo.Sheet;
            IRow row = sheet.GetRow(y);
            if (row == null)
            {
                if (!create) return null;
                row = sheet.CreateRow(y);
            }
            ICell cell = row.GetCell(x);
            if (cell == null && create)
            {
                cell = row.CreateCell(x);
            }
            return cell;
        }

        private string GetText(ICell cell)
        {
            if (cell == null) return "";
            // A formula cell is read through its cached result; a formula never calculated since
            // loading may read as "".
            CellType type = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
            switch (type)
            {
                case CellType.String:
                    return cell.StringCellValue;
                case CellType.Numeric:
                    // Numbers are rendered with the cell's format, for example 0.5 in a "0%" cell
                    // gives "50%".
                    return m_Formatter.FormatRawCellContents(cell.NumericCellValue, cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString());
                case CellType.Boolean:
                    return cell.BooleanCellValue ? "TRUE" : "FALSE";
                case CellType.Error:
                    return FormulaError.ForInt(cell.ErrorCellValue).String;
                default:
                    return "";
            }
        }

        /// <summary>
        /// The order of tests matters: string, bool and DateTime are all IConvertible, so they must
        /// come before the numeric branch. A char is excluded so that 'A' is written as the text
        /// "A".
        /// </summary>
        private void SetValue(ICell cell, object value)
        {
            if (value == null || value is DBNull)
            {
                cell.SetBlank();
            }
            else if (value is string)
            {
                string s = (string)value;
                // A leading apostrophe is removed, so "'123" is written as the text 123, and "'"
                // alone blanks the cell.
                if (s.StartsWith("'")) s = s.Substring(1);
                if (s.Length == 0) cell.SetBlank();
                else cell.SetCellValue(s);
            }
            else if (value is bool)
            {
                cell.SetCellValue((bool)value);
            }
            else if (value is DateTime)
            {
                cell.SetCellValue((DateTime)value);
                if (!DateUtil.IsADateFormat(cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString()))
                {
                    // When the cell's format is not a date format, it gets built-in format 14 so
                    // the serial number displays as a date.
                    ChangeStyle(cell, "date", s => s.DataFormat = 14);
                }
            }
            else if (value is IConvertible && !(value is char))
            {
                cell.SetCellValue(Convert.ToDouble(value));
            }
            else
            {
                cell.SetCellValue(value.ToString());
            }
        }

        /// <summary>
        /// セルの書式を複写して change で変えたものにする。同じ書式と変更の組は一つの書式を使い回す。
        /// </summary>
        private void ChangeStyle(ICell cell, string key, Action<ICellStyle> change)
        {
            string k = cell.CellStyle.Index + ":" + key;
            ICellStyle style;
            if (!m_pBookInfo.Styles.TryGetValue(k, out style))
            {
                style = m_pBookInfo.Book.CreateCellStyle();
                style.CloneStyleFrom(cell.CellStyle);
                change(style);
                m_pBookInfo.Styles[k] = style;
            }
            cell.CellStyle = style;
        }

        /// <summary>
        /// 範囲内の各セルの一辺に罫線を引く
        /// </summary>
        private void WriteLine(string side, xlBorderStyle line, Color clr, Action<ICellStyle, BorderStyle, short> set)
        {
            if (!BeginPos()) return;
            // The style lives in the top byte and the low 24 bits must be zero. For example
            // 0x01000000 gives style 1, and values outside 0 to 13 give errParam.
            int style = (int)line >> 24;
            if (((int)line & 0x00ffffff) != 0 || style < 0 || style > 13)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            short color = NearestColor(clr);
            // The cache key joins side, style and palette index, so each distinct border setting
            // is created only once per source style.
            Try(xlErrorNo.errAttr, () => ForEachCell(c => ChangeStyle(c, side + ":" + style + ":" + color, s => set(s, (BorderStyle)style, color))));
        }

        /// <summary>
        /// Picks the palette index whose RGB triplet has the smallest squared distance to clr. Only
        /// indexes 8 to 63 are tried, and ties keep the first one found. Black is the result if
        /// none is checked.
        /// </summary>
        private static short NearestColor(Color clr)
        {
            short best = IndexedColors.Black.Index;
            int bestDistance = int.MaxValue;
            foreach (KeyValuePair<int, HSSFColor> pair in HSSFColor.GetIndexHash())
            {
                byte[] rgb = pair.Value.GetTriplet();
                if (pair.Key < 8 || pair.Key > 63) continue;
                int dr = rgb[0] - clr.R, dg = rgb[1] - clr.G, db = rgb[2] - clr.B;
                int distance = dr * dr + dg * dg + db * db;
                if (distance < bestDistance)
                {
                    bestDistance = distance;
                    best = (short)pair.Key;
                }
            }
            return best;
        }

        #endregion

        #region コピー・クリア

        /// <summary>
        /// Cell positions become offsets from (sx, sy). Row heights or column widths are captured
        /// only when their flag is set.
        /// </summary>
        private ClipData TakeClip(ISheet sheet, int sx, int sy, int ex, int ey, bool rows, bool columns)
        {
            ClipData clip = new ClipData { Sheet = sheet, Width = ex - sx + 1, Height = ey - sy + 1 };
            if (rows) clip.RowHeights = new float[clip.Height];
            if (columns) clip.ColumnWidths = new double[clip.Width];
            for (int y = sy; y <= ey; y++)
            {
                IRow row = sheet.GetRow(y);
                // A missing row records -1 as its height, and PutClip writes that value back as it
                // is.
                if (rows) clip.RowHeights[y - sy] = row != null ? row.HeightInPoints : -1;
                if (row == null) continue;
                foreach (ICell cell in row.Cells)
                {
                    if (cell.ColumnIndex < sx || cell.ColumnIndex > ex) continue;
                    CellData d = new CellData { X = cell.ColumnIndex - sx, Y = y - sy, Type = cell.CellType, Style = cell.CellStyle };
                    switch (cell.CellType)
                    {
                        case CellType.String: d.Text = cell.RichStringCellValue; break;
                        case CellType.Numeric: d.Number = cell.NumericCellValue; break;
                        case CellType.Boolean: d.Bool = cell.BooleanCellValue; break;
                        case CellType.Error: d.Error = cell.ErrorCellValue; break;
                        case CellType.Formula: d.Formula = cell.CellFormula; break;
                    }
                    clip.Cells.Add(d);
                }
            }
            if (columns)
            {
                for (int x = sx; x <= ex; x++)
                {
                    clip.ColumnWidths[x - sx] = sheet.GetColumnWidth(x);
                }
            }
            // Only merges lying wholly inside the range are kept. A merge crossing the edge is not
            // copied.
            foreach (CellRangeAddress r in sheet.MergedRegions)
            {
                if (r.FirstRow >= sy && r.LastRow <= ey && r.FirstColumn >= sx && r.LastColumn <= ex)
                {
                    clip.Merged.Add(new CellRangeAddress(r.FirstRow - sy, r.LastRow - sy, r.FirstColumn - sx, r.LastColumn - sx));
                }
            }
            return clip;
        }

        /// <summary>
        /// The area is cut at the sheet edge. Merges there are removed and all cells deleted before
        /// the clip is written, so the target holds only clip content. Formulas are set from their
        /// text as they are, without adjusting references.
        /// </summary>
        private void PutClip(ISheet sheet, ClipData clip, int dx, int dy)
        {
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            int ex = Math.Min(dx + clip.Width - 1, maxCol);
            int ey = Math.Min(dy + clip.Height - 1, maxRow);
            RemoveMerged(sheet, new CellRangeAddress(dy, ey, dx, ex));
            ClearArea(sheet, dx, dy, ex, ey, xlClearMode.clAll);
            foreach (CellData d in clip.Cells)
            {
                // Cells that fall past the sheet's last row or column are dropped.
                if (dx + d.X > ex || dy + d.Y > ey) continue;
                IRow row = sheet.GetRow(dy + d.Y) ?? sheet.CreateRow(dy + d.Y);
                ICell cell = row.CreateCell(dx + d.X);
                cell.CellStyle = d.Style;
                switch (d.Type)
                {
                    case CellType.String: cell.SetCellValue(d.Text); break;
                    case CellType.Numeric: cell.SetCellValue(d.Number); break;
                    case CellType.Boolean: cell.SetCellValue(d.Bool); break;
                    case CellType.Error: cell.SetCellErrorValue(d.Error); break;
                    case CellType.Formula: cell.SetCellFormula(d.Formula); break;
                }
            }
            if (clip.RowHeights != null)
            {
                for (int i = 0; i < clip.Height && dy + i <= ey; i++)
                {
                    IRow row = sheet.GetRow(dy + i) ?? sheet.CreateRow(dy + i);
                    row.HeightInPoints = clip.RowHeights[i];
                }
            }
            if (clip.ColumnWidths != null)
            {
                for (int i = 0; i < clip.Width && dx + i <= ex; i++)
                {
                    sheet.SetColumnWidth(dx + i, clip.ColumnWidths[i]);
                }
            }
            foreach (CellRangeAddress r in clip.Merged)
            {
                // A merge that would cross the sheet edge is skipped rather than cut short.
                if (dy + r.LastRow > ey || dx + r.LastColumn > ex) continue;
                sheet.AddMergedRegion(new CellRangeAddress(dy + r.FirstRow, dy + r.LastRow, dx + r.FirstColumn, dx + r.LastColumn));
            }
        }

        /// <summary>
        /// clAll は値と書式を、clValue は値だけを、clAttr は書式だけを消す
        /// </summary>
        private void ClearArea(ISheet sheet, int sx, int sy, int ex, int ey, xlClearMode mode)
        {
            int last = Math.Min(ey, sheet.LastRowNum);
            for (int y = sy; y <= last; y++)
            {
                IRow row = sheet.GetRow(y);
                if (row == null) continue;
                foreach (ICell cell in new List<ICell>(row.Cells))
                {
                    if (cell.ColumnIndex < sx || cell.ColumnIndex > ex) continue;
                    if (mode == xlClearMode.clAll) row.RemoveCell(cell);
                    else if (mode == xlClearMode.clValue) cell.SetBlank();
                    else cell.CellStyle = sheet.Workbook.GetCellStyleAt(0);
                }
            }
        }

        private static void RemoveMerged(ISheet sheet, CellRangeAddress range)
        {
            // Goes backwards so that removing index i does not shift regions not yet visited.
            for (int i = sheet.NumMergedRegions - 1; i >= 0; i--)
            {
                if (sheet.GetMergedRegion(i).Intersects(range))
                {
                    sheet.RemoveMergedRegion(i);
                }
            }
        }

        #endregion

        #region シート

        public int SheetCount
        {
            get
            {
                // A closed book gives -1 without setting ErrorNo, unlike the other sheet members.
                if (m_pBookInfo.Book == null) return -1;
                return m_pBookInfo.Book.NumberOfSheets;
            }
        }

        public int SheetNo
        {
            set
            {
                if (!Begin()) return;
                if (value < 0)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                // Negative values give errParam, while too-large values give errSheetNo.
                if (value >= m_pBookInfo.Book.NumberOfSheets)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }
                m_pBookInfo.Sheet = m_pBookInfo.Book.GetSheetAt(value);
            }
        }

        public string SheetName
        {
            get
            {
                if (!Begin()) return "";
                return m_pBookInfo.Sheet.SheetName;
            }
            set
            {
                if (!Begin()) return;
                try
                {
                    // NPOI rejects duplicate or invalid names with an exception, which becomes
                    // errParam and leaves the name unchanged.
                    m_pBookInfo.Book.SetSheetName(CurrentSheetIndex(), value);
                }
                catch (Exception)
                {
                    SetError(xlErrorNo.errParam);
                }
            }
        }

        public string SheetName2(int sheetno)
        {
            if (!Begin()) return "";
            if (sheetno < 0 || sheetno >= m_pBookInfo.Book.NumberOfSheets)
            {
                SetError(xlErrorNo.errSheetNo);
                return "";
            }
            return m_pBookInfo.Book.GetSheetName(sheetno);
        }

        /// <summary>
        /// シート名からシート番号を返す。無いときは -1。
        /// </summary>
        public int SheetNo2(string sheetname)
        {
            if (!Begin()) return -1;
            return m_pBookInfo.Book.GetSheetIndex(sheetname);
        }

        public int ActiveSheet
        {
            get
            {
                if (!Begin()) return -1;
                return m_pBookInfo.Book.ActiveSheetIndex;
            }
            set
            {
                if (!Begin()) return;
                if (value < 0 || value >= m_pBookInfo.Book.NumberOfSheets)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }
                // Every other tab is deselected first, so only the new active sheet is selected.
                for (int i = 0; i < m_pBookInfo.Book.NumberOfSheets; i++)
                {
                    m_pBookInfo.Book.GetSheetAt(i).IsSelected = i == value;
                }
                m_pBookInfo.Book.SetActiveSheet(value);
            }
        }

        public bool TabSelected
        {
            set
            {
                if (!Begin()) return;
                m_pBookInfo.Sheet.IsSelected = value;
            }
        }

        public bool IsVisibleSheet
        {
            get
            {
                if (!Begin()) return false;
                int index = CurrentSheetIndex();
                return !m_pBookInfo.Book.IsSheetHidden(index) && !m_pBookInfo.Book.IsSheetVeryHidden(index);
            }
        }

        public bool IsProtectedSheet
        {
            get
            {
                if (!Begin()) return false;
                return m_pBookInfo.Sheet.Protect;
            }
        }

        /// <summary>
        /// count 枚のシートを insertpos の位置(負数は最後)に足す
        /// </summary>
        public void AddSheet(int count, int insertpos)
        {
            if (!Begin()) return;
            if (count <= 0)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            IWorkbook wb = m_pBookInfo.Book;
            if (insertpos < 0 || insertpos > wb.NumberOfSheets) insertpos = -1;
            for (int i = 0; i < count; i++)
            {
                int n = wb.NumberOfSheets + 1;
                while (wb.GetSheet("Sheet" + n) != null) n++;
                ISheet sheet = wb.CreateSheet("Sheet" + n);
                if (insertpos != -1)
                {
                    // Each new sheet goes one place after the previous one, so the added block
                    // keeps its creation order starting at insertpos.
                    wb.SetSheetOrder(sheet.SheetName, insertpos + i);
                }
            }
        }

        /// <summary>
        /// sheetno から count 枚のシートを消す。すべてのシートは消せない。
        /// </summary>
        public void DelSheet(int sheetno, int count)
        {
            if (!Begin()) return;
            IWorkbook wb = m_pBookInfo.Book;
            int nSheetCount = wb.NumberOfSheets;
            if (sheetno < 0 || sheetno >= nSheetCount)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }
            if (count <= 0) count = 1;
            if (nSheetCount == count || sheetno + count > nSheetCount)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            int current = CurrentSheetIndex();
            for (int i = 0; i < count; i++)
            {
                ISheet sheet = wb.GetSheetAt(sheetno);
                // The removed sheet's variables are dropped first, so no entry refers to a sheet
                // that is gone.
                m_pBookInfo.VarNames.RemoveAll(v => v.Sheet == sheet);
                wb.RemoveSheetAt(sheetno);
            }
            // When the current sheet was deleted, the sheet that moved into its place becomes
            // current, or the last sheet if it was at the end.
            if (current >= sheetno && current < sheetno + count)
            {
                current = Math.Min(sheetno, wb.NumberOfSheets - 1);
                m_pBookInfo.Sheet = wb.GetSheetAt(current);
            }
            // The active index is reset to 0 when deletion leaves it out of range, and the active
            // sheet is then marked selected so the book opens with a visible tab.
            if (wb.ActiveSheetIndex >= wb.NumberOfSheets || wb.ActiveSheetIndex < 0)
            {
                wb.SetActiveSheet(0);
            }
            if (!wb.GetSheetAt(wb.ActiveSheetIndex).IsSelected)
            {
                wb.GetSheetAt(wb.ActiveSheetIndex).IsSelected = true;
            }
        }

        /// <summary>
        /// sheetno のシートを複写して insertpos の位置に sheetname で入れる
        /// </summary>
        public void CopySheet(int sheetno, int insertpos, string sheetname)
        {
            if (!Begin()) return;
            IWorkbook wb = m_pBookInfo.Book;
            if (sheetno < 0 || sheetno >= wb.NumberOfSheets)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }
            ISheet source = wb.GetSheetAt(sheetno);
            ISheet sheet;
            try
            {
                sheet = wb.CloneSheet(sheetno);
            }
            catch (Exception)
            {
                SetError(xlErrorNo.errCopy);
                return;
            }
            // The clone is deselected so a selected source does not leave two selected tabs.
            sheet.IsSelected = false;
            if (!string.IsNullOrEmpty(sheetname))
            {
                try
                {
                    // A rejected name gives errParam but keeps the clone under NPOI's default
                    // name; ordering and variable copying continue.
                    wb.SetSheetName(wb.GetSheetIndex(sheet), sheetname);
                }
                catch (Exception)
                {
                    SetError(xlErrorNo.errParam);
                }
            }
            if (insertpos >= 0 && insertpos < wb.NumberOfSheets - 1)
            {
                wb.SetSheetOrder(sheet.SheetName, insertpos);
            }
            foreach (VarName v in m_pBookInfo.VarNames.FindAll(v => v.Sheet == source))
            {
                m_pBookInfo.VarNames.Add(new VarName { Sheet = sheet, Name = v.Name, X = v.X, Y = v.Y });
            }
        }

        private int CurrentSheetIndex()
        {
            return m_pBookInfo.Book.GetSheetIndex(m_pBookInfo.Sheet);
        }

        public string DefFontName
        {
            set
            {
                if (!Begin()) return;
                if (string.IsNullOrEmpty(value) || value.Length > 32)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                // Font 0 is the workbook's default font, so this changes every style that uses it.
                m_pBookInfo.Book.GetFontAt(0).FontName = value;
            }
        }

        public double DefFontPoint
        {
            set
            {
                if (!Begin()) return;
                if (value < 1.0 || value > 409.0)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                m_pBookInfo.Book.GetFontAt(0).FontHeightInPoints = value;
            }
        }

        public bool ModeGrid
        {
            set
            {
                if (!Begin()) return;
                m_pBookInfo.Sheet.DisplayGridlines = value;
            }
        }

        public int Zoom
        {
            set
            {
                if (!Begin()) return;
                // Zoom is a percentage from 10 to 400; other values give errParam and the sheet
                // keeps its zoom.
                if (value < 10 || value > 400)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                m_pBookInfo.Sheet.SetZoom(value);
            }
        }

        /// <summary>
        /// 右端の列と下端の行。xarMaxPoint はデータのある最も右の列、xarEndPoint は最後の行の右端の列を返す。
        /// </summary>
        public Size MaxData(xlMaxEndPoint pt)
        {
            if (!Begin()) return new Size(-1, -1);
            int maxX = -1, maxY = -1, lastX = -1;
            foreach (IRow row in m_pBookInfo.Sheet)
            {
                int x = -1;
                foreach (ICell cell in row.Cells)
                {
                    if (cell.CellType != CellType.Blank && !(cell.CellType == CellType.String && cell.StringCellValue.Length == 0))
                    {
                        x = Math.Max(x, cell.ColumnIndex);
                    }
                }
                if (x < 0) continue;
                maxX = Math.Max(maxX, x);
                if (row.RowNum >= maxY)
                {
                    maxY = row.RowNum;
                    lastX = x;
                }
            }
            return new Size(pt == xlMaxEndPoint.xarEndPoint ? lastX : maxX, maxY);
        }

        /// <summary>
        /// 書式だけのセルも含めた右端の列と下端の行
        /// </summary>
        public Size MaxArea(xlMaxEndPoint pt)
        {
            if (!Begin()) return new Size(-1, -1);
            int maxX = -1, maxY = -1, lastX = -1;
            foreach (IRow row in m_pBookInfo.Sheet)
            {
                if (row.LastCellNum <= 0) continue;
                // LastCellNum is one past the last cell, hence the -1. Cells with only formatting
                // count too.
                maxX = Math.Max(maxX, row.LastCellNum - 1);
                if (row.RowNum >= maxY)
                {
                    maxY = row.RowNum;
                    lastX = row.LastCellNum - 1;
                }
            }
            return new Size(pt == xlMaxEndPoint.xarEndPoint ? lastX : maxX, maxY);
        }

        #endregion

        #region 行・列

        /// <summary>
        /// Checks that the start row is on the sheet and that count rows fit. On .xlsx, starting at
        /// row 1048570 with count 10 reaches 1048580 and gives errParam.
        /// </summary>
        private bool CheckRows(int sy, int count)
        {
            if (!Begin()) return false;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (sy < 0 || sy > maxRow)
            {
                SetError(xlErrorNo.errLocate);
                return false;
            }
            if (count <= 0 || sy + count > maxRow + 1)
            {
                SetError(xlErrorNo.errParam);
                return false;
            }
            return true;
        }

        private bool CheckColumns(int sx, int count)
        {
            if (!Begin()) return false;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (sx < 0 || sx > maxCol)
            {
                SetError(xlErrorNo.errLocate);
                return false;
            }
            if (count <= 0 || sx + count > maxCol + 1)
            {
                SetError(xlErrorNo.errParam);
                return false;
            }
            return true;
        }

        /// <summary>
        /// sy から count 行を消して下の行を詰める
        /// </summary>
        public void RowDelete(int sy, int count)
        {
            if (!CheckRows(sy, count)) return;
            ISheet sheet = m_pBookInfo.Sheet;
            RemoveMerged(sheet, new CellRangeAddress(sy, sy + count - 1, 0, m_pBookInfo.Book.SpreadsheetVersion.LastColumnIndex));
            // The breaks are captured before any row moves, so ShiftBreaksAndVars can rebuild them
            // from the old layout.
            int[] breaks = sheet.RowBreaks;
            for (int y = sy; y < sy + count; y++)
            {
                IRow row = sheet.GetRow(y);
                if (row != null) sheet.RemoveRow(row);
            }
            // Rows below the deleted block move up only when some exist, which avoids a shift with
            // an empty range.
            if (sy + count <= sheet.LastRowNum)
            {
                if (!Try(xlErrorNo.errDelete, () => sheet.ShiftRows(sy + count, sheet.LastRowNum, -count, true, false))) return;
            }
            ShiftBreaksAndVars(breaks, sy, count, -count);
        }

        public void TableRowDelete(int sy, int count)
        {
            RowDelete(sy, count);
        }

        public void RowClear(int sy, int count)
        {
            if (!CheckRows(sy, count)) return;
            // Removes the cells of those rows across all columns, but later rows do not move up.
            ClearArea(m_pBookInfo.Sheet, 0, sy, m_pBookInfo.Book.SpreadsheetVersion.LastColumnIndex, sy + count - 1, xlClearMode.clAll);
        }

        /// <summary>
        /// sy の前に count 行の空行を入れる
        /// </summary>
        public void RowInsert(int sy, int count)
        {
            if (!CheckRows(sy, count)) return;
            ISheet sheet = m_pBookInfo.Sheet;
            int[] breaks = sheet.RowBreaks;
            // Rows are shifted down only when sy is within the used rows; inserting past the end
            // just moves breaks and variables.
            if (sy <= sheet.LastRowNum)
            {
                if (!Try(xlErrorNo.errInsert, () => sheet.ShiftRows(sy, sheet.LastRowNum, count, true, false))) return;
            }
            ShiftBreaksAndVars(breaks, sy, 0, count);
        }

        public void TableRowInsert(int sy, int count)
        {
            RowInsert(sy, count);
        }

        /// <summary>
        /// sy 行を取り込み、dy が -1 でなければ dy 行に貼り付ける
        /// </summary>
        public void RowCopy(int sy, int dy)
        {
            if (!Begin()) return;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            // sy must differ from dy; a dy of -1 only captures the row into the row clip for a
            // later RowPaste.
            if (sy < 0 || sy > maxRow || ((dy < 0 || dy > maxRow) && dy != -1) || sy == dy)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            // Captures the full row width together with the row height.
            m_RowClip = TakeClip(m_pBookInfo.Sheet, 0, sy, maxCol, sy, true, false);
            if (dy != -1)
            {
                Try(xlErrorNo.errPaste, () => PutClip(m_pBookInfo.Sheet, m_RowClip, 0, dy));
            }
        }

        public void RowPaste(int dy)
        {
            if (!Begin()) return;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (dy < 0 || dy > maxRow)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            if (m_RowClip == null)
            {
                SetError(xlErrorNo.errPaste);
                return;
            }
            Try(xlErrorNo.errPaste, () => PutClip(m_pBookInfo.Sheet, m_RowClip, 0, dy));
        }

        public void ColumnDelete(int sx, int count)
        {
            // The columns right of the deleted block are moved left over it, and merges in the
            // block are removed first.
            if (!CheckColumns(sx, count)) return;
            ISheet sheet = m_pBookInfo.Sheet;
            int maxCol = m_pBookInfo.Book.SpreadsheetVersion.LastColumnIndex;
            RemoveMerged(sheet, new CellRangeAddress(0, m_pBookInfo.Book.SpreadsheetVersion.LastRowIndex, sx, sx + count - 1));
            Try(xlErrorNo.errDelete, () => MoveColumns(sheet, sx + count, maxCol, -count));
            m_pBookInfo.VarNames.RemoveAll(v => v.Sheet == sheet && v.X >= sx && v.X < sx + count);
        }

        public void ColumnClear(int sx, int count)
        {
            if (!CheckColumns(sx, count)) return;
            // Removes cells in those columns on every row, but later columns do not move left.
            ClearArea(m_pBookInfo.Sheet, sx, 0, sx + count - 1, m_pBookInfo.Book.SpreadsheetVersion.LastRowIndex, xlClearMode.clAll);
        }

        public void ColumnInsert(int sx, int count)
        {
            if (!CheckColumns(sx, count)) return;
            // Columns from sx move right by count. Content that would pass the last column is
            // dropped, because the source ends count columns before the edge.
            Try(xlErrorNo.errInsert, () => MoveColumns(m_pBookInfo.Sheet, sx, m_pBookInfo.Book.SpreadsheetVersion.LastColumnIndex - count, count));
        }

        public void ColumnCopy(int sx, int dx)
        {
            if (!Begin()) return;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (sx < 0 || sx > maxCol || ((dx < 0 || dx > maxCol) && dx != -1) || sx == dx)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            // Captures rows 0 to LastRowNum of the column, together with its width.
            m_ColumnClip = TakeClip(m_pBookInfo.Sheet, sx, 0, sx, m_pBookInfo.Sheet.LastRowNum, false, true);
            if (dx != -1)
            {
                Try(xlErrorNo.errPaste, () => PutClip(m_pBookInfo.Sheet, m_ColumnClip, dx, 0));
            }
        }

        public void ColumnPaste(int dx)
        {
            if (!Begin()) return;
            SpreadsheetVersionInfo(out int maxCol, out int maxRow);
            if (dx < 0 || dx > maxCol)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            if (m_ColumnClip == null)
            {
                SetError(xlErrorNo.errPaste);
                return;
            }
            Try(xlErrorNo.errPaste, () => PutClip(m_pBookInfo.Sheet, m_ColumnClip, dx, 0));
        }

        /// <summary>
        /// 列 from から to を n 列ずらす(空いた列は空にする)
        /// </summary>
        private void MoveColumns(ISheet sheet, int from, int to, int n)
        {
            // Kept at zero or above, so the clip and clear ranges stay valid on an empty sheet.
            int lastRow = Math.Max(sheet.LastRowNum, 0);
            int maxUsed = -1;
            foreach (IRow row in sheet) maxUsed = Math.Max(maxUsed, row.LastCellNum - 1);
            to = Math.Min(to, maxUsed);
            if (from <= to)
            {
                ClipData clip = TakeClip(sheet, from, 0, to, lastRow, false, true);
                RemoveMerged(sheet, new CellRangeAddress(0, lastRow, from, to));
                ClearArea(sheet, Math.Min(from, from + n), 0, Math.Max(to, to + n), lastRow, xlClearMode.clAll);
                PutClip(sheet, clip, from + n, 0);
            }
            // Variables are shifted even when there was nothing to move.
            foreach (VarName v in m_pBookInfo.VarNames)
            {
                if (v.Sheet == sheet && v.X >= from) v.X += n;
            }
        }

        /// <summary>
        /// 行の削除(deleted 行)・挿入に合わせて、ずらす前の改ページ breaks と変数の位置を n 行ずらす。
        /// 消した行の前の改ページは除く。
        /// </summary>
        private void ShiftBreaksAndVars(int[] breaks, int sy, int deleted, int n)
        {
            ISheet sheet = m_pBookInfo.Sheet;
            int maxRow = m_pBookInfo.Book.SpreadsheetVersion.LastRowIndex;
            // Every break the sheet now holds is removed, and the breaks are rebuilt only from the
            // snapshot taken before the shift.
            foreach (int b in sheet.RowBreaks)
            {
                sheet.RemoveRowBreak(b);
            }
            foreach (int b in breaks)
            {
                // 改ページ b は b 行と b + 1 行の間にある
                int r = b + 1;
                // Deleting rows 5-6 (sy 5, deleted 2, n -2): break 9 (r 10) moves to break 7.
                // Break 5 (r 6) lies inside the deleted rows and is dropped. Break 4 (r 5) stays.
                // Inserting 3 rows at 5 moves break 4 to break 7.
                if (r >= sy + deleted) r += n;
                else if (r > sy) continue;
                if (r > 0 && r <= maxRow) sheet.SetRowBreak(r - 1);
            }
            // Variables in deleted rows are dropped before the others move. With deleted 0 nothing
            // is removed.
            m_pBookInfo.VarNames.RemoveAll(v => v.Sheet == sheet && v.Y >= sy && v.Y < sy + deleted);
            foreach (VarName v in m_pBookInfo.VarNames)
            {
                if (v.Sheet == sheet && v.Y >= sy + deleted) v.Y += n;
            }
        }

        #endregion

        #region 印刷

        public void SetMargin2(int left, int right, int top, int bottom, int header, int footer)
        {
            if (!Begin()) return;
            ISheet sheet = m_pBookInfo.Sheet;
            // ミリメートルで受け取り、インチで設定する。負数は変えない。
            if (left >= 0) sheet.SetMargin(MarginType.LeftMargin, left / 25.4);
            if (right >= 0) sheet.SetMargin(MarginType.RightMargin, right / 25.4);
            if (top >= 0) sheet.SetMargin(MarginType.TopMargin, top / 25.4);
            if (bottom >= 0) sheet.SetMargin(MarginType.BottomMargin, bottom / 25.4);
            if (header >= 0) sheet.SetMargin(MarginType.HeaderMargin, header / 25.4);
            if (footer >= 0) sheet.SetMargin(MarginType.FooterMargin, footer / 25.4);
        }

        public void Header(string left, string center, string right)
        {
            Header2(left, center, right, xlHeaderFooterType.xhtNormal);
        }

        public void Footer(string left, string center, string right)
        {
            Footer2(left, center, right, xlHeaderFooterType.xhtNormal);
        }

        public void Header2(string left, string center, string right, xlHeaderFooterType _type)
        {
            if (!Begin()) return;
            XSSFSheet xs = m_pBookInfo.Sheet as XSSFSheet;
            // The normal header exists for both formats. Even-page and first-page headers exist
            // only on XSSF sheets, so on .xls the result is null.
            IHeaderFooter hf = _type == xlHeaderFooterType.xhtNormal ? (IHeaderFooter)m_pBookInfo.Sheet.Header
                : xs == null ? null : _type == xlHeaderFooterType.xhtEven ? xs.EvenHeader : xs.FirstHeader;
            SetHeaderFooter(hf, left, center, right);
        }

        public void Footer2(string left, string center, string right, xlHeaderFooterType _type)
        {
            if (!Begin()) return;
            XSSFSheet xs = m_pBookInfo.Sheet as XSSFSheet;
            IHeaderFooter hf = _type == xlHeaderFooterType.xhtNormal ? (IHeaderFooter)m_pBookInfo.Sheet.Footer
                : xs == null ? null : _type == xlHeaderFooterType.xhtEven ? xs.EvenFooter : xs.FirstFooter;
            SetHeaderFooter(hf, left, center, right);
        }

        /// <summary>
        /// .xls の偶数ページ・先頭ページのヘッダー/フッターは書けないので errFunction
        /// </summary>
        private void SetHeaderFooter(IHeaderFooter hf, string left, string center, string right)
        {
            if (hf == null)
            {
                SetError(xlErrorNo.errFunction);
                return;
            }
            // A null part is left as it is, while an empty string clears that part.
            if (left != null) hf.Left = left;
            if (center != null) hf.Center = center;
            if (right != null) hf.Right = right;
        }

        public xlHeaderFooterMode HeaderFooterMode
        {
            set
            {
                if (!Begin()) return;
                XSSFSheet xs = m_pBookInfo.Sheet as XSSFSheet;
                if (xs == null)
                {
                    if (value != xlHeaderFooterMode.xhmNormal) SetError(xlErrorNo.errFunction);
                    return;
                }
                // Sets the raw XML flags, creating the header/footer element if needed. xhmAll
                // turns on both odd/even and first-page modes.
                var hf = xs.GetCTWorksheet().headerFooter ?? (xs.GetCTWorksheet().headerFooter = new NPOI.OpenXmlFormats.Spreadsheet.CT_HeaderFooter());
                hf.differentOddEven = value == xlHeaderFooterMode.xhmOddEven || value == xlHeaderFooterMode.xhmAll;
                hf.differentFirst = value == xlHeaderFooterMode.xhmFirstPage || value == xlHeaderFooterMode.xhmAll;
            }
        }

        /// <summary>
        /// 各引数の -2 は変えない。orientation は xlOrientation、papersize は PaperKind の値。
        /// </summary>
        public void SetPageMode2(int orientation, int scale, int papersize, int pagestart)
        {
            // Arguments are checked in order and the method stops at the first bad one.
            // Orientation set before a bad scale stays applied.
            if (!Begin()) return;
            IPrintSetup ps = m_pBookInfo.Sheet.PrintSetup;
            if (orientation != -2)
            {
                if (orientation < (int)xlOrientation.xorLandscape || orientation > (int)xlOrientation.xorPortrait)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                ps.Landscape = orientation == (int)xlOrientation.xorLandscape;
            }
            if (scale != -2)
            {
                if (scale < 10 || scale > 400)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                // A fixed scale turns off fit-to-page, so the scale takes effect.
                m_pBookInfo.Sheet.FitToPage = false;
                ps.Scale = (short)scale;
            }
            if (papersize != -2)
            {
                if (papersize <= 0 || papersize > short.MaxValue)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                ps.PaperSize = (short)papersize;
            }
            if (pagestart != -2)
            {
                // A value of zero or less turns off the fixed first page number, so numbering is
                // automatic.
                ps.UsePage = pagestart > 0;
                if (pagestart > 0) ps.PageStart = (short)pagestart;
            }
        }

        /// <summary>
        /// 任意の大きさの用紙はブックに書けないので errFunction
        /// </summary>
        public void SetPaperSize(double height, double width, string strPaperName, string strPrinter)
        {
            if (!Begin()) return;
            SetError(xlErrorNo.errFunction);
        }

        /// <summary>
        /// center の 1 のビットで水平、2 のビットで垂直に中央揃えする
        /// </summary>
        public void SetPrintCenter(int center)
        {
            if (!Begin()) return;
            // 3 centres both ways, 1 only horizontally, 2 only vertically, and 0 neither.
            m_pBookInfo.Sheet.HorizontallyCenter = (center & 1) != 0;
            m_pBookInfo.Sheet.VerticallyCenter = (center & 2) != 0;
        }

        /// <summary>
        /// comment(0 以外でコメントを印刷)と order(1 で左から右、0 で上から下)を設定する。-2 は変えない。
        /// 論理値の引数は使わない。
        /// </summary>
        public void SetSheetMode(bool gridline, bool blackwhite, bool draft, bool headno, int comment, int order)
        {
            if (!Begin()) return;
            IPrintSetup ps = m_pBookInfo.Sheet.PrintSetup;
            if (comment != -2) ps.Notes = comment != 0;
            if (order != -2) ps.LeftToRight = order == 1;
        }

        public void PrintArea(int sx, int sy, int ex, int ey)
        {
            if (!Begin()) return;
            int index = CurrentSheetIndex();
            // Any negative coordinate removes the print area instead of setting one.
            if (sx < 0 || sy < 0 || ex < 0 || ey < 0)
            {
                m_pBookInfo.Book.RemovePrintArea(index);
                return;
            }
            if (ex < sx || ey < sy)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            // NPOI takes the start and end columns before the start and end rows.
            Try(xlErrorNo.errParam, () => m_pBookInfo.Book.SetPrintArea(index, sx, ex, sy, ey));
        }

        /// <summary>
        /// 印刷タイトルの行と列。-1 は指定なし。
        /// </summary>
        public void PrintTitle(int sy, int ey, int sx, int ex)
        {
            if (!Begin()) return;
            ISheet sheet = m_pBookInfo.Sheet;
            Try(xlErrorNo.errParam, () =>
            {
                // A negative start or reversed range clears that title; otherwise only rows, or
                // only columns, are given, with -1 on the other axis.
                sheet.RepeatingRows = sy < 0 || ey < sy ? null : new CellRangeAddress(sy, ey, -1, -1);
                sheet.RepeatingColumns = sx < 0 || ex < sx ? null : new CellRangeAddress(-1, -1, sx, ex);
            });
        }

        #endregion

        #region 名前

        /// <summary>
        /// sheetIndex が -3 のときは今のシートのローカルな名前を先に、次にブックの名前を探す
        /// </summary>
        private IName FindName(string name, int sheetIndex)
        {
            // -1 means workbook scope, and other values are sheet indexes. With -3, a name local
            // to the current sheet wins over a workbook name with the same text.
            if (m_pBookInfo.Book == null || string.IsNullOrEmpty(name)) return null;
            IList<IName> names = m_pBookInfo.Book.GetNames(name);
            if (sheetIndex == -3)
            {
                int current = CurrentSheetIndex();
                foreach (IName n in names) if (n.SheetIndex == current) return n;
                sheetIndex = -1;
            }
            foreach (IName n in names) if (n.SheetIndex == sheetIndex) return n;
            return null;
        }

        /// <summary>
        /// 名前の参照範囲。Rectangle の X, Y に左上、Width, Height に右下の列と行。
        /// </summary>
        private List<Rectangle> NameAreas(IName name)
        {
            // Each comma-separated part becomes one rectangle without its sheet. Any parse failure
            // returns null, which callers treat as "name not found".
            if (name == null || string.IsNullOrEmpty(name.RefersToFormula)) return null;
            List<Rectangle> areas = new List<Rectangle>();
            try
            {
                foreach (string part in name.RefersToFormula.Split(','))
                {
                    AreaReference a = new AreaReference(part, m_pBookInfo.Book.SpreadsheetVersion);
                    areas.Add(new Rectangle(a.FirstCell.Col, a.FirstCell.Row, a.LastCell.Col, a.LastCell.Row));
                }
            }
            catch (Exception)
            {
                return null;
            }
            return areas;
        }

        private void SetNameAreas(IName name, List<Rectangle> areas)
        {
            // Every area is written against the current sheet with absolute references. For
            // example (1, 1, 2, 4) on sheet "Q1 data" gives 'Q1 data'!$B$2:$C$5, and a single cell
            // is written without a colon.
            string sheet = "'" + m_pBookInfo.Sheet.SheetName.Replace("'", "''") + "'!";
            List<string> parts = new List<string>();
            foreach (Rectangle r in areas)
            {
                string first = new CellReference(r.Y, r.X, true, true).FormatAsString();
                string last = new CellReference(r.Height, r.Width, true, true).FormatAsString();
                parts.Add(sheet + first + (first == last ? "" : ":" + last));
            }
            name.RefersToFormula = string.Join(",", parts.ToArray());
        }

        private static Rectangle Normalize(Rectangle r)
        {
            // A Width or Height of -1 means the same as the start, so (3, 4, -1, -1) becomes (3,
            // 4, 3, 4) and matches single-cell areas read by NameAreas.
            return new Rectangle(r.X, r.Y, r.Width == -1 ? r.X : r.Width, r.Height == -1 ? r.Y : r.Height);
        }

        public string[] RangeNames()
        {
            if (!Begin()) return null;
            IList<IName> names = m_pBookInfo.Book.GetAllNames();
            // A book with no names gives null, not an empty array.
            if (names.Count == 0) return null;
            List<string> result = new List<string>();
            foreach (IName n in names) result.Add(n.NameName);
            return result.ToArray();
        }

        public Size NamePos(string strCellName)
        {
            if (!Begin()) return new Size(-1, -1);
            List<Rectangle> areas = NameAreas(FindName(strCellName, -3));
            if (areas == null || areas.Count == 0)
            {
                SetError(xlErrorNo.errParam);
                return new Size(-1, -1);
            }
            // Returns the top-left corner of the first area as (column, row).
            return new Size(areas[0].X, areas[0].Y);
        }

        public Rectangle[] NameRangePos(string name)
        {
            if (!Begin()) return null;
            List<Rectangle> areas = NameAreas(FindName(name, -3));
            if (areas == null)
            {
                SetError(xlErrorNo.errParam);
                return null;
            }
            return areas.ToArray();
        }

        public void ModifyRange(string name, Rectangle before, Rectangle after)
        {
            if (!Begin()) return;
            IName n = FindName(name, -3);
            List<Rectangle> areas = NameAreas(n);
            // The old area must match one of the name's areas exactly, after normalising;
            // otherwise errParam is set.
            int i = areas == null ? -1 : areas.IndexOf(Normalize(before));
            if (i < 0)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            areas[i] = Normalize(after);
            SetNameAreas(n, areas);
        }

        public void AppendRange(string name, Rectangle rect)
        {
            if (!Begin()) return;
            IName n = FindName(name, -3);
            List<Rectangle> areas = NameAreas(n) ?? new List<Rectangle>();
            try
            {
                // A missing name is created at workbook scope. An invalid name makes NPOI throw,
                // which becomes errParam.
                if (n == null)
                {
                    n = m_pBookInfo.Book.CreateName();
                    n.NameName = name;
                }
                areas.Add(Normalize(rect));
                SetNameAreas(n, areas);
            }
            catch (Exception)
            {
                SetError(xlErrorNo.errParam);
            }
        }

        public void DeleteRange(string name, Rectangle rect)
        {
            if (!Begin()) return;
            IName n = FindName(name, -3);
            List<Rectangle> areas = NameAreas(n);
            if (areas == null || !areas.Remove(Normalize(rect)))
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            // Removing the last area deletes the name itself, since a name cannot refer to
            // nothing.
            if (areas.Count == 0) m_pBookInfo.Book.RemoveName(n);
            else SetNameAreas(n, areas);
        }

        /// <summary>
        /// index が -2 のときはブックの名前、それ以外はそのシート番号のローカルな名前を消す
        /// </summary>
        public void DeleteName(string name, int index)
        {
            if (!Begin()) return;
            // -2 means the workbook-level name; any other index is a sheet index, and -3 searches
            // the current sheet first.
            IName n = FindName(name, index == -2 ? -1 : index);
            if (n == null)
            {
                SetError(xlErrorNo.errParam);
                return;
            }
            m_pBookInfo.Book.RemoveName(n);
        }

        #endregion

        #region 情報

        public int GetfMCellCnt()
        {
            if (!Begin()) return 0;
            return m_pBookInfo.Sheet.NumMergedRegions;
        }

        /// <summary>
        /// 結合セルの範囲。Rectangle の X, Y に左上、Width, Height に右下の列と行。
        /// </summary>
        public void GetfMCellScope(Rectangle[] rect, int count)
        {
            if (!Begin()) return;
            // Fills at most count entries and never more than the array or the number of merges;
            // the caller provides the array.
            for (int i = 0; i < count && i < rect.Length && i < m_pBookInfo.Sheet.NumMergedRegions; i++)
            {
                CellRangeAddress r = m_pBookInfo.Sheet.GetMergedRegion(i);
                rect[i] = new Rectangle(r.FirstColumn, r.FirstRow, r.LastColumn, r.LastRow);
            }
        }

        /// <summary>
        /// ブックの文字列を重ねずに並べたもの(保存したときの共通文字列テーブルの中身)
        /// </summary>
        private List<string> SharedStrings()
        {
            List<string> list = new List<string>();
            HashSet<string> seen = new HashSet<string>();
            foreach (ISheet sheet in m_pBookInfo.Book)
            {
                foreach (IRow row in sheet)
                {
                    foreach (ICell cell in row.Cells)
                    {
                        if (cell.CellType == CellType.String && seen.Add(cell.StringCellValue))
                        {
                            list.Add(cell.StringCellValue);
                        }
                    }
                }
            }
            return list;
        }

        public int SharedStringCount()
        {
            if (!Begin()) return 0;
            return SharedStrings().Count;
        }

        public string SharedStringData(int index)
        {
            if (!Begin()) return null;
            List<string> list = SharedStrings();
            if (index < 0 || index >= list.Count)
            {
                SetError(xlErrorNo.errParam);
                return null;
            }
            return list[index];
        }

        public int GetDataValidationCount()
        {
            if (!Begin()) return 0;
            // Counts only the current sheet's validation rules.
            return m_pBookInfo.Sheet.GetDataValidations().Count;
        }

        /// <summary>
        /// index の入力規則。無いときは sqref が null の構造体を返す。
        /// </summary>
        public DataValidation GetDataValidation(int index)
        {
            DataValidation info = new DataValidation();
            if (!Begin()) return info;
            List<IDataValidation> list = m_pBookInfo.Sheet.GetDataValidations();
            if (index < 0 || index >= list.Count)
            {
                SetError(xlErrorNo.errParam);
                return info;
            }
            IDataValidation dv = list[index];
            IDataValidationConstraint c = dv.ValidationConstraint;
            List<string> refs = new List<string>();
            foreach (CellRangeAddress r in dv.Regions.CellRangeAddresses)
            {
                refs.Add(r.FormatAsString());
            }
            // Ranges are joined with spaces, for example "A1:A10 C1".
            info.sqref = string.Join(" ", refs.ToArray());
            info.type = c.GetValidationType();
            info._operator = c.Operator;
            info.allowBlank = dv.EmptyCellAllowed;
            info.showInputMessage = dv.ShowPromptBox;
            info.showErrorMessage = dv.ShowErrorBox;
            info.promptTitle = dv.PromptBoxTitle;
            info.prompt = dv.PromptBoxText;
            info.errorTitle = dv.ErrorBoxTitle;
            info.error = dv.ErrorBoxText;
            // A list rule gives its items joined by commas; any other rule gives its first
            // formula.
            info.data = c.ExplicitListValues != null ? string.Join(",", c.ExplicitListValues) : c.Formula1;
            info.data2 = c.Formula2;
            if (c.Operator == OperatorType.BETWEEN || c.Operator == OperatorType.NOT_BETWEEN)
            {
                info.min = c.Formula1;
                info.max = c.Formula2;
            }
            return info;
        }

        #endregion

        #region 設定

        public string KeyWord
        {
            set
            {
                // More than 64 characters gives errParam and keeps the previous keyword. The value
                // is applied only when the book is saved.
                if (value != null && value.Length > 64)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                m_strKeyWord = value;
            }
        }

        /// <summary>
        /// 暗号化されたブックを開くときのパスワード
        /// </summary>
        public string Password
        {
            set
            {
                // Read only when a book is opened, so it must be set before the open call.
                if (value != null && value.Length > 256)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }
                m_strPassword = value;
            }
        }

        /// <summary>
        /// ブックはメモリ上で扱うので、作業ファイルは作らない
        /// </summary>
        public string TempPath
        {
            set { m_strTempPath = value; }
        }

        public bool ImageFileNonDeleteMode
        {
            set { m_bImageFileNonDeleteMode = value; }
        }

        public uint WaitTimeout
        {
            set { m_dwTimeout = value; }
        }

        /// <summary>
        /// 保存するブックに、開いたときの再計算を指示する
        /// </summary>
        public bool InitFormulaAnswer
        {
            set { m_bFormulaAnswer = value; }
        }

        public bool FullCalcOnLoad
        {
            set { m_bFullCalcOnLoad = value; }
        }

        public bool ChangeRefSheetAddress
        {
            // Reads and writes the selected book's flag, not one shared by all books.
            get { return m_pBookInfo.ChangeRefSheetAddress; }
            set { m_pBookInfo.ChangeRefSheetAddress = value; }
        }

        #endregion

        #region エラー

        public xlErrorNo ErrorNo
        {
            get { return m_nErrorNo; }
        }

        protected void SetError(xlErrorNo nErrorNo)
        {
            m_nErrorNo = nErrorNo;
        }

        /// <summary>
        /// NPOI が受け付けなかった処理は例外を外に出さず nError にする
        /// </summary>
        private bool Try(xlErrorNo nError, Action action)
        {
            try
            {
                action();
                return true;
            }
            catch (Exception)
            {
                SetError(nError);
                return false;
            }
        }

        /// <summary>
        /// エラーを消し、ブックが開いていなければ errDontOpen にする
        /// </summary>
        private bool Begin()
        {
            // Clears ErrorNo first, so each public call reports only its own error.
            SetError(xlErrorNo.errNoError);
            if (m_pBookInfo.Book == null)
            {
                SetError(xlErrorNo.errDontOpen);
                return false;
            }
            return true;
        }

        #endregion

        public virtual void Dispose()
        {
            // Closes the own book and every Ex book without saving them, then forgets the IDs.
            if (m_WorkBook.Book != null)
            {
                m_WorkBook.Book.Close();
                m_WorkBook.Book = null;
            }
            foreach (BookInfo book in m_Books.Values)
            {
                if (book.Book != null) book.Book.Close();
            }
            m_Books.Clear();
        }
    }
}
