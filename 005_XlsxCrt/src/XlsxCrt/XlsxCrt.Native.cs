/*
 * Wraps a native spreadsheet engine reached through Module calls, offering workbook, sheet, row,
 * column, page-setup, style and drawing operations on whichever book record m_pBookInfo points at.
 * CreateBook, ReadBook and OpenBook fill m_pWorkBook and select it, SelectBook can point
 * m_pBookInfo at another record, and the sheet members first call IsValid, which needs a selected
 * record holding a book. Failures are reported through SetError into m_nErrorNo and read back
 * through ErrorNo and ErrorMessage. Colour helpers swap 0xRRGGBB values into a layout with red in
 * the low byte, using a 64-entry palette cache that GetPalette fills and GetPal reads. Closing
 * saves through native calls, can copy the saved temporary file into a caller's stream, deletes
 * temporary files and resets the position.
 */
using System;
using System.Text;

namespace XlsxCrt
{
    public partial class XlsxCrt : IDisposable
    {
        /// <summary>
        /// Handle used only by Close and Seek; Close does nothing and Seek returns 0 while it is
        /// null.
        /// </summary>
        protected unsafe CFileIO* m_pFile;
        protected string m_strCell;
        /// <summary>
        /// Last error code set by SetError; members that succeed without calling SetError leave an
        /// earlier code here, so ErrorNo should be read right after the call of interest.
        /// </summary>
        protected xlErrorNo m_nErrorNo;
        /// <summary>
        /// Book record that the sheet and cell members act on; the open methods and SelectBook set
        /// it, and IsValid requires it and its pBook to be non-null.
        /// </summary>
        protected unsafe tagBOOKINFO* m_pBookInfo;
        /// <summary>
        /// Book record owned by CreateBook, ReadBook, OpenBook and CloseBook; a non-null pBook in
        /// it is what blocks a second open.
        /// </summary>
        protected unsafe tagBOOKINFO* m_pWorkBook;
        /// <summary>
        /// Set through WaitTimeout; a value of 2147483647 or more makes MutexSet and MutexReset
        /// return true without touching the mutex.
        /// </summary>
        protected UInt32 m_dwTimeout;
        /// <summary>
        /// Static, so one handle is shared by every instance of the class; MutexSet and MutexReset
        /// report false while it is null.
        /// </summary>
        protected static unsafe void* m_hMutex;
        protected unsafe HENHMETAFILE__* m_hEnhMetaFile;
        protected System.IO.FileStream m_ImageFile;
        protected string m_strImageFile;
        /// <summary>
        /// Buffer freed and cleared by ReleaseDevMode.
        /// </summary>
        protected unsafe byte* m_pDevMode;
        protected unsafe char* m_pszCell;
        /// <summary>
        /// Filled by the KeyWord setter, which allows at most 64 characters plus the terminator
        /// StringToWCHAR writes, so it needs room for 65 chars.
        /// </summary>
        protected unsafe char* m_pszKeyWord;
        protected string m_strPassword;
        /// <summary>
        /// Cache of 64 entries, each a parsed 0xRRGGBB value, filled by GetPalette and read by
        /// GetPal; while it is null, GetPal asks Module.GetPal instead.
        /// </summary>
        protected unsafe UInt32* m_pPalettes;
        /// <summary>
        /// Last column width computed by SetDefaultWidth, kept as a fallback for GetDefColWidth
        /// when no book or sheet is selected.
        /// </summary>
        protected Int32 m_pDefColWidth;
        /// <summary>
        /// Last character width from SetDefaultWidth, the same kind of fallback for
        /// GetDefCharWidth.
        /// </summary>
        protected Int32 m_pDefCharWidth;

        /// <summary>
        /// Refuses with errDoubleOpen and -1 while the work book still holds a book; otherwise
        /// resets the record, lets _CreateBook fill it and selects it, so m_pBookInfo points at the
        /// work book even when _CreateBook returns a failure code.
        /// </summary>
        public unsafe int CreateBook(string strFileName, int sheetmax, xlVersion version)
        {
            if (m_pWorkBook->pBook != null)
            {
                SetError(xlErrorNo.errDoubleOpen);
                return -1;
            }

            InitBookInfo(m_pWorkBook, true);
            int nResult = _CreateBook(strFileName, sheetmax, version, m_pWorkBook);
            m_pBookInfo = m_pWorkBook;
            return nResult;
        }

        /// <summary>
        /// Same guard, reset and select sequence as CreateBook, with _ReadBook filling the record.
        /// </summary>
        public unsafe int ReadBook(string strFileName)
        {
            if (m_pWorkBook->pBook != null)
            {
                SetError(xlErrorNo.errDoubleOpen);
                return -1;
            }

            InitBookInfo(m_pWorkBook, true);
            int nResult = _ReadBook(strFileName, m_pWorkBook);
            m_pBookInfo = m_pWorkBook;
            return nResult;
        }

        /// <summary>
        /// Same sequence again; strOverlay and a false flag are handed to _OpenBook as they are.
        /// </summary>
        public unsafe int OpenBook(string strFileName, string strOverlay)
        {
            if (m_pWorkBook->pBook != null)
            {
                SetError(xlErrorNo.errDoubleOpen);
                return -1;
            }

            InitBookInfo(m_pWorkBook, true);
            int nResult = _OpenBook(strFileName, strOverlay, m_pWorkBook, false);
            m_pBookInfo = m_pWorkBook;
            return nResult;
        }

        /// <summary>
        /// After the close the record is reset, which clears pBook so that the next CreateBook,
        /// ReadBook or OpenBook passes its double-open guard.
        /// </summary>
        public unsafe void CloseBook(bool mode, System.IO.Stream stream)
        {
            _CloseBook(mode, m_pWorkBook, stream);
            InitBookInfo(m_pWorkBook, true);
        }

        public unsafe void CloseBook(bool mode)
        {
            _CloseBook(mode, m_pWorkBook);
            InitBookInfo(m_pWorkBook, true);
        }

        /// <summary>
        /// uiID is taken as the address of a tagBOOKINFO record; after closing, TermBookInfo is
        /// called on that record instead of InitBookInfo, so this method does not prepare it for
        /// reuse.
        /// </summary>
        public unsafe void CloseBookEx(bool mode, uint uiID, System.IO.Stream stream)
        {
            tagBOOKINFO* pBookInfo = (tagBOOKINFO*)uiID;
            _CloseBook(mode, pBookInfo, stream);
            TermBookInfo(pBookInfo);
        }

        public unsafe void CloseBookEx(bool mode, uint uiID)
        {
            tagBOOKINFO* pBookInfo = (tagBOOKINFO*)uiID;
            _CloseBook(mode, pBookInfo);
            TermBookInfo(pBookInfo);
        }

        /// <summary>
        /// An id of 0 reselects the work book; any other id is cast to a tagBOOKINFO pointer and
        /// selected as it is, with no lookup, so callers must pass the address of a live record.
        /// </summary>
        public unsafe void SelectBook(uint uiID)
        {
            if (uiID == 0)
            {
                if (m_pWorkBook == null)
                {
                    SetError(xlErrorNo.errFileHandle);
                }
                else
                {
                    m_pBookInfo = m_pWorkBook;
                }
            }
            else
            {
                m_pBookInfo = (tagBOOKINFO*)uiID;
            }
        }

        public unsafe void PageMode(int pagemode, int scale, int orientation, int headermargin, int footermargin)
        {
            if (!IsValid()) return;

            // Negative arguments pick defaults: pagemode 9, scale 100 and header and footer
            // margins of 13 mm; orientation is passed on even when negative.
            if (pagemode < 0) pagemode = 9;
            if (scale < 0) scale = 100;
            if (headermargin < 0) headermargin = 13;
            if (footermargin < 0) footermargin = 13;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            // pagemode goes in the slot where SetPageMode2 passes papersize, and the last argument
            // is 0 here against -1 there.
            int bResult = Module.aed(m_pBookInfo->pSheet, pagemode, scale, orientation, 0);
            if (bResult == 0)
            {
                SetError(xlErrorNo.errWrite);
                return;
            }

            // Margins are given in millimetres and divided by 25.4 to get inches, so 13 becomes
            // about 0.512; the four page-margin slots, which SetMargin fills, get -1.0 here.
            bResult = Module.aeb(m_pBookInfo->pSheet, -1.0, -1.0, -1.0, -1.0, headermargin / 25.4, footermargin / 25.4);
            if (bResult == 0)
            {
                SetError(xlErrorNo.errWrite);
            }
        }

        public unsafe void AddSheet(int count, int insertpos)
        {
            if (!IsValid()) return;

            // A count of zero or less is refused before any sheet is added.
            if (count <= 0)
            {
                SetError(xlErrorNo.errParam);
                return;
            }

            // Any negative position is folded to -1, and a position past the current sheet count
            // is clamped to the count.
            if (insertpos < 0) insertpos = -1;
            if (Module.aki(m_pBookInfo->pBook) < insertpos)
            {
                insertpos = Module.aki(m_pBookInfo->pBook);
            }

            int bResult = 0;
            for (int i = 0; i < count; i++)
            {
                // With -1 every sheet is passed the same -1; otherwise positions rise by one, so
                // insertpos 2 and count 3 give positions 2, 3 and 4 and the new sheets keep their
                // order.
                int nPos = (insertpos == -1) ? insertpos : insertpos + i;
                bResult = Module.ajw(m_pBookInfo->pBook, 0, nPos, 0);
                // Stops at the first failure, leaving the sheets already added in place.
                if (bResult == 0) break;
            }

            // errNoError is written on success, so every path through this method leaves a fresh
            // error code.
            SetError(bResult == 0 ? xlErrorNo.errWrite : xlErrorNo.errNoError);
        }

        public unsafe void DelSheet(int sheetno, int count)
        {
            if (!IsValid()) return;

            // Sheet indexes are zero-based, so valid values run from 0 to nSheetCount - 1.
            int nSheetCount = Module.aki(m_pBookInfo->pBook);
            if (sheetno < 0 || sheetno >= nSheetCount)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }
            // A count of zero or less means one sheet.
            if (count <= 0) count = 1;
            // Deleting every sheet is refused, as is a range that runs past the last sheet; with 5
            // sheets, sheetno 3 and count 3 gives 6 > 5 and errParam.
            if (nSheetCount == count || sheetno + count > nSheetCount)
            {
                SetError(xlErrorNo.errParam);
                return;
            }

            int nDelCount = (nSheetCount - sheetno < count) ? nSheetCount - sheetno : count;
            xlErrorNo nError = xlErrorNo.errNoError;

            // Each pass deletes at index sheetno; the index moves on only when no sheet data is
            // found at it, and the first failed delete stops the loop with errParam.
            for (int i = 0; i < nDelCount; i++)
            {
                CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, sheetno);
                if (pSheet == null)
                {
                    sheetno++;
                    continue;
                }
                if (Module.akj(m_pBookInfo->pBook, sheetno, 1) == 0)
                {
                    nError = xlErrorNo.errParam;
                    break;
                }
            }

            // nSheetCount - count is the count after deletion; if the current index is at or past
            // it, the last remaining index is chosen, so with 5 sheets, 2 deleted and current
            // index 4 the new index is 2, with index 0 as the fallback when that lookup fails.
            if (m_pBookInfo->nSheetNo >= nSheetCount - count)
            {
                m_pBookInfo->nSheetNo = nSheetCount - count - 1;
                CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, m_pBookInfo->nSheetNo);
                if (pSheet == null)
                {
                    m_pBookInfo->nSheetNo = 0;
                    pSheet = Module.ajv(m_pBookInfo->pBook, m_pBookInfo->nSheetNo);
                }
                m_pBookInfo->pSheet = pSheet;
            }
            else
            {
                // The pointer is reread by index so that pSheet agrees with nSheetNo after the
                // sheet list changed.
                m_pBookInfo->pSheet = Module.ajv(m_pBookInfo->pBook, m_pBookInfo->nSheetNo);
            }

            SetError(nError);
        }

        public unsafe void SetMargin(int left, int right, int top, int bottom)
        {
            if (!IsValid()) return;

            // Negative margins fall back to 20 mm left and right and 25 mm top and bottom.
            if (left < 0) left = 20;
            if (right < 0) right = 20;
            if (top < 0) top = 25;
            if (bottom < 0) bottom = 25;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            // Each margin is converted from millimetres to inches, 20 giving about 0.787, and the
            // header and footer slots get -1.0 here, the slots PageMode fills.
            int bResult = Module.aeb(m_pBookInfo->pSheet, left / 25.4, right / 25.4, top / 25.4, bottom / 25.4, -1.0, -1.0);
            if (bResult == 0)
            {
                SetError(xlErrorNo.errWrite);
            }
        }

        /// <summary>
        /// The fourth argument of SetHeaderFooterEx is 0 for the header methods and 1 for the
        /// footer methods; the plain versions use xhtNormal.
        /// </summary>
        public void Header(string left, string center, string right)
        {
            SetHeaderFooterEx(left, center, right, 0, xlHeaderFooterType.xhtNormal);
        }

        public void Header2(string left, string center, string right, xlHeaderFooterType _type)
        {
            SetHeaderFooterEx(left, center, right, 0, _type);
        }

        public void Footer(string left, string center, string right)
        {
            SetHeaderFooterEx(left, center, right, 1, xlHeaderFooterType.xhtNormal);
        }

        public void Footer2(string left, string center, string right, xlHeaderFooterType _type)
        {
            SetHeaderFooterEx(left, center, right, 1, _type);
        }

        /// <summary>
        /// Rows are zero-based from 0 to 1048575, the 1048576 rows of an xlsx sheet, and sy + count
        /// may not pass that size: sy 1048570 with count 6 is accepted, with count 7 it gives
        /// errParam. On success no error code is set.
        /// </summary>
        public unsafe void RowDelete(int sy, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count <= 0 || sy + count > 1048576)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                // RowDelete and RowClear differ only in the last argument to Module.akl, 1 here
                // and 0 in RowClear.
                Module.akl(m_pBookInfo->pSheet, sy, count, 1);
            }
        }

        /// <summary>
        /// Checks rows exactly as RowDelete does, but hands the work to Module.adw.
        /// </summary>
        public unsafe void TableRowDelete(int sy, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count <= 0 || sy + count > 1048576)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.adw(m_pBookInfo->pSheet, sy, count);
            }
        }

        /// <summary>
        /// Same checks as RowDelete; the 0 flag is what separates it from RowDelete.
        /// </summary>
        public unsafe void RowClear(int sy, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count <= 0 || sy + count > 1048576)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.akl(m_pBookInfo->pSheet, sy, count, 0);
            }
        }

        /// <summary>
        /// Same row checks as RowDelete, with the start row and count going to Module.akn.
        /// </summary>
        public unsafe void RowInsert(int sy, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count <= 0 || sy + count > 1048576)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.akn(m_pBookInfo->pSheet, sy, count);
            }
        }

        /// <summary>
        /// Same row checks again, with the work going to Module.adv.
        /// </summary>
        public unsafe void TableRowInsert(int sy, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count <= 0 || sy + count > 1048576)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.adv(m_pBookInfo->pSheet, sy, count);
            }
        }

        /// <summary>
        /// dy may be -1, which copies row sy without pasting, so a later RowPaste can place it;
        /// copying a row onto itself is refused with errLocate.
        /// </summary>
        public unsafe void RowCopy(int sy, int dy)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sy < 0 || sy > 1048575 || ((dy < 0 || dy > 1048575) && dy != -1) || sy == dy)
            {
                SetError(xlErrorNo.errLocate);
            }
            else
            {
                xlErrorNo nError = xlErrorNo.errNoError;
                // Copies one row.
                if (Module.akp(m_pBookInfo->pSheet, sy, 1) == 0)
                {
                    nError = xlErrorNo.errCopy;
                }
                // The paste is tried even when the copy failed, and a paste failure replaces
                // errCopy with errPaste, so only the later failure is reported.
                if (dy != -1 && Module.ako(m_pBookInfo->pSheet, dy) == 0)
                {
                    nError = xlErrorNo.errPaste;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// Runs only the paste step that RowCopy runs after its copy, at row dy; unlike RowCopy, -1
        /// is refused.
        /// </summary>
        public unsafe void RowPaste(int dy)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (dy < 0 || dy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
            }
            else
            {
                xlErrorNo nError = xlErrorNo.errNoError;
                if (Module.ako(m_pBookInfo->pSheet, dy) == 0)
                {
                    nError = xlErrorNo.errPaste;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// Columns are zero-based from 0 to 16383, the 16384 columns of an xlsx sheet; unlike the
        /// row methods a count of 0 passes the checks, and only negative counts or ranges past
        /// 16384 give errParam.
        /// </summary>
        public unsafe void ColumnDelete(int sx, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sx < 0 || sx > 16383)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count < 0 || sx + count > 16384)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                // ColumnDelete and ColumnClear differ only in the last argument to Module.akq, 1
                // here and 0 there.
                Module.akq(m_pBookInfo->pSheet, sx, count, 1);
            }
        }

        public unsafe void ColumnClear(int sx, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sx < 0 || sx > 16383)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count < 0 || sx + count > 16384)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.akq(m_pBookInfo->pSheet, sx, count, 0);
            }
        }

        /// <summary>
        /// Same column checks as ColumnDelete, with the start column and count going to Module.akr.
        /// </summary>
        public unsafe void ColumnInsert(int sx, int count)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sx < 0 || sx > 16383)
            {
                SetError(xlErrorNo.errLocate);
            }
            else if (count < 0 || sx + count > 16384)
            {
                SetError(xlErrorNo.errParam);
            }
            else
            {
                Module.akr(m_pBookInfo->pSheet, sx, count);
            }
        }

        /// <summary>
        /// Works like RowCopy on columns: dx of -1 copies without pasting, a self-copy gives
        /// errLocate, and a paste failure replaces a copy failure in the error code.
        /// </summary>
        public unsafe void ColumnCopy(int sx, int dx)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (sx < 0 || sx > 16383 || ((dx < 0 || dx > 16383) && dx != -1) || sx == dx)
            {
                SetError(xlErrorNo.errLocate);
            }
            else
            {
                xlErrorNo nError = xlErrorNo.errNoError;
                if (Module.akt(m_pBookInfo->pSheet, sx, 1) == 0)
                {
                    nError = xlErrorNo.errCopy;
                }
                if (dx != -1 && Module.aks(m_pBookInfo->pSheet, dx) == 0)
                {
                    nError = xlErrorNo.errPaste;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// Paste step of ColumnCopy on its own; -1 is refused here.
        /// </summary>
        public unsafe void ColumnPaste(int dx)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (dx < 0 || dx > 16383)
            {
                SetError(xlErrorNo.errLocate);
            }
            else
            {
                xlErrorNo nError = xlErrorNo.errNoError;
                if (Module.aks(m_pBookInfo->pSheet, dx) == 0)
                {
                    nError = xlErrorNo.errPaste;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// ToArgb gives 0xAARRGGBB; masking with 0x00ffffff drops the alpha byte and leaves
        /// 0x00RRGGBB, so opaque red 0xFFFF0000 becomes 0x00FF0000.
        /// </summary>
        public void Box(xlBorderStyle line, xlBoxType box, System.Drawing.Color clr)
        {
            _Box(line, box, clr.ToArgb() & 0x00ffffff);
        }

        /// <summary>
        /// The xlColor value is passed as its integer, in the same slot as the masked Color value.
        /// </summary>
        public void Box(xlBorderStyle line, xlBoxType box, xlColor clr)
        {
            _Box(line, box, (int)clr);
        }

        /// <summary>
        /// Write-only; null or empty values set errParam through IsValidString, values over 64
        /// characters set errParam, and an accepted value is copied into m_pszKeyWord with a
        /// terminator before Module.amx receives it.
        /// </summary>
        public unsafe string KeyWord
        {
            set
            {
                if (!IsValidString(value)) return;

                if (value.Length > 64)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                StringToWCHAR(value, m_pszKeyWord);
                Module.amx((ushort*)m_pszKeyWord);
            }
        }

        public xlVarInsertMode VarInsertMode
        {
            set
            {
                Module.zi = (int)value;
            }
        }

        /// <summary>
        /// The value is only stored in m_strPassword; nothing reaches the book here, and values
        /// over 256 characters give errParam.
        /// </summary>
        public string Password
        {
            set
            {
                if (!IsValidString(value)) return;

                if (value == null || value.Length > 256)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                m_strPassword = value;
            }
        }

        /// <summary>
        /// A negative number gives errParam and a number with no sheet behind it gives errSheetNo;
        /// in both cases the selected sheet stays as it was, and only a found sheet updates
        /// nSheetNo and pSheet and clears the error.
        /// </summary>
        public unsafe int SheetNo
        {
            set
            {
                if (!IsValid()) return;

                if (value < 0)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, value);
                if (pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }

                m_pBookInfo->nSheetNo = value;
                m_pBookInfo->pSheet = pSheet;
                SetError(xlErrorNo.errNoError);
            }
        }

        /// <summary>
        /// 31 characters is the longest sheet name the xlsx format allows.
        /// </summary>
        public unsafe string SheetName
        {
            set
            {
                if (!IsValid()) return;
                if (!IsValidString(value)) return;

                if (value.Length > 31)
                {
                    SetError(xlErrorNo.errParam);
                }
                else if (m_pBookInfo->pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                }
                else
                {
                    // (Length + 1) * 2 bytes hold the UTF-16 characters plus the terminator
                    // StringToWCHAR writes; the buffer is freed right after Module.ana returns.
                    char* pszName = (char*)Module.ajb((UInt32)((value.Length + 1) * 2));
                    StringToWCHAR(value, pszName);
                    Module.ana(m_pBookInfo->pSheet, (ushort*)pszName);
                    Module.aja((void*)pszName);
                }
            }
        }

        /// <summary>
        /// Returns -1 instead of a count when no book is open.
        /// </summary>
        public unsafe int SheetCount
        {
            get
            {
                if (!IsValid()) return -1;

                return Module.aki(m_pBookInfo->pBook);
            }
        }

        /// <summary>
        /// When Module.anf returns 0 for the target sheet and the target differs from the
        /// Module.ane index, the flag that TabSelected writes through Module.anc is set to 0 on
        /// each sheet for which Module.anf returns 1, before Module.anb receives the new index.
        /// </summary>
        public unsafe int ActiveSheet
        {
            set
            {
                if (!IsValid()) return;

                CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, value);
                if (Module.anf(pSheet) == 0)
                {
                    if (Module.ane(m_pBookInfo->pBook) != value)
                    {
                        int nCount = Module.aki(m_pBookInfo->pBook);
                        for (int i = 0; i < nCount; i++)
                        {
                            pSheet = Module.ajv(m_pBookInfo->pBook, i);
                            if (pSheet == null) continue;

                            if (Module.anf(pSheet) == 1)
                            {
                                Module.anc(pSheet, 0);
                            }
                        }
                    }
                }
                Module.anb(m_pBookInfo->pBook, value);
            }
            // Returns -1 when no book is open.
            get
            {
                if (!IsValid()) return -1;

                return Module.ane(m_pBookInfo->pBook);
            }
        }

        /// <summary>
        /// Passes 1 or 0 to Module.anc for the selected sheet, the same call ActiveSheet uses on
        /// other sheets.
        /// </summary>
        public unsafe bool TabSelected
        {
            set
            {
                if (!IsValid()) return;

                Module.anc(m_pBookInfo->pSheet, value ? 1 : 0);
            }
        }

        /// <summary>
        /// Font names over 32 characters are refused with errParam.
        /// </summary>
        public unsafe string DefFontName
        {
            set
            {
                if (!IsValid()) return;
                if (!IsValidString(value)) return;

                if (value.Length > 32)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                char* pszName = (char*)Module.ajb((UInt32)((value.Length + 1) * 2));
                StringToWCHAR(value, pszName);
                // The name goes to Module.ang with 0.0 as the size, mirroring DefFontPoint, which
                // sends a null name with a size.
                Module.ang(m_pBookInfo->pBook, (ushort*)pszName, 0.0);
                // The name is also kept in the record's bstrDefFontName through Module.ahs.
                Module.ahs(&m_pBookInfo->bstrDefFontName, (ushort*)pszName);
                // Zeroing the cached widths makes GetDefColWidth and GetDefCharWidth recompute
                // them on next use.
                m_pBookInfo->nDefColWidth = 0;
                m_pBookInfo->nDefCharWidth = 0;
                Module.aja((void*)pszName);
            }
        }

        public unsafe double DefFontPoint
        {
            set
            {
                if (!IsValid()) return;

                // Sizes from 1 to 409 points are accepted, 409 being the largest font size the
                // xlsx format allows.
                if (value < 1.0 || value > 409.0)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                Module.ang(m_pBookInfo->pBook, null, value);
                m_pBookInfo->dDefFontPoint = value;
                // The cached widths are cleared and then recomputed at once from the new size.
                m_pBookInfo->nDefColWidth = 0;
                m_pBookInfo->nDefCharWidth = 0;
                SetDefaultWidth();

                double dHeight;
                // Row height in points: at 11 points or more the size becomes rounded pixels at 96
                // per inch, grows by a fifth, is truncated and turns back into points, so 11 gives
                // 15 pixels, 18 after the factor and 13.5 points. Below 11 it is the size plus 6,
                // truncated, times 0.75, so 10 gives 12.
                if (m_pBookInfo->dDefFontPoint >= 11.0)
                {
                    dHeight = (int)(m_pBookInfo->dDefFontPoint * 96.0 / 72.0 + 0.5);
                    dHeight = (int)(dHeight * 1.2) * 0.75;
                }
                else
                {
                    dHeight = (int)(m_pBookInfo->dDefFontPoint + 6.0) * 0.75;
                }
                // -1 is passed as the row argument together with the height.
                Module.amz(m_pBookInfo->pSheet, -1, dHeight);
            }
        }

        /// <summary>
        /// A zero from Module.ani is reported as errParam, and success clears the error.
        /// </summary>
        public unsafe bool ModeGrid
        {
            set
            {
                if (!IsValid()) return;

                if (m_pBookInfo->pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }

                xlErrorNo nError = xlErrorNo.errNoError;
                if (Module.ani(m_pBookInfo->pSheet, value ? 1 : 0) == 0)
                {
                    nError = xlErrorNo.errParam;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// Same pattern as ModeGrid, with the value passed to Module.anj as it is.
        /// </summary>
        public unsafe int Zoom
        {
            set
            {
                if (!IsValid()) return;

                if (m_pBookInfo->pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }

                xlErrorNo nError = xlErrorNo.errNoError;
                if (Module.anj(m_pBookInfo->pSheet, value) == 0)
                {
                    nError = xlErrorNo.errParam;
                }
                SetError(nError);
            }
        }

        /// <summary>
        /// There is no IsValid call here, so m_pBookInfo must already be set before this setter
        /// runs.
        /// </summary>
        public unsafe xlHeaderFooterMode HeaderFooterMode
        {
            set
            {
                if (m_pBookInfo->pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }

                Module.aei(m_pBookInfo->pSheet, (int)value);
            }
        }

        /// <summary>
        /// Returns 0 both for a sheet without names and on errors; an unknown sheet index also sets
        /// errSheetNo.
        /// </summary>
        public unsafe int VarNameCount(int nSheetNo)
        {
            if (!IsValid()) return 0;

            CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, nSheetNo);
            if (pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return 0;
            }

            return (int)Module.agf(&pSheet->varNames);
        }

        /// <summary>
        /// Uses the selected sheet's index stored in the book record.
        /// </summary>
        public unsafe int VarNameCount()
        {
            return VarNameCount(m_pBookInfo->nSheetNo);
        }

        /// <summary>
        /// Returns null instead of an empty array when the sheet has no names; each entry holds a
        /// name with sx and sy from its x and y, and ex and ey are set to -1 since only one
        /// position is read.
        /// </summary>
        public unsafe CellPositions[] GetVarNames(int nSheetNo)
        {
            if (!IsValid()) return null;

            CXlsxSheetData* pSheet = Module.ajv(m_pBookInfo->pBook, nSheetNo);
            if (pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return null;
            }

            int nCount = (int)Module.agf(&pSheet->varNames);
            if (nCount == 0) return null;

            CellPositions[] positions = new CellPositions[nCount];
            for (int i = 0; i < nCount; i++)
            {
                // Module.agg yields a pointer to the list slot, which is dereferenced to reach the
                // name definition.
                CXlsxVarNameDef* pVarName = *(CXlsxVarNameDef**)Module.agg(&pSheet->varNames, (UInt32)i);
                positions[i].name = new string((char*)Module.ahq(&pVarName->name));
                positions[i].sx = pVarName->x;
                positions[i].sy = pVarName->y;
                positions[i].ex = -1;
                positions[i].ey = -1;
            }
            return positions;
        }

        public unsafe CellPositions[] GetVarNames()
        {
            return GetVarNames(m_pBookInfo->nSheetNo);
        }

        public unsafe int SharedStringCount()
        {
            if (!IsValid()) return 0;

            return Module.ano(m_pBookInfo->pBook);
        }

        /// <summary>
        /// Same as calling Func2 with a null second argument.
        /// </summary>
        public string Func
        {
            set
            {
                Func2(value, null);
            }
        }

        /// <summary>
        /// The 32-character limit matches DefFontName; the value is applied through SetAttr with
        /// zero numeric arguments.
        /// </summary>
        public string FontName
        {
            set
            {
                if (!IsValid()) return;
                if (!IsValidString(value)) return;

                if (value.Length > 32)
                {
                    SetError(xlErrorNo.errParam);
                    return;
                }

                SetAttr(xlAttr.FontName, value, 0.0, 0);
            }
        }

        /// <summary>
        /// Like Box, the Color overloads drop the alpha byte and the xlColor overloads pass the
        /// enum value; each line setter checks for an open book before WriteLine.
        /// </summary>
        public void set_LineRight(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineRight, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineRight(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineRight, line, (int)clr);
        }

        public void set_LineLeft(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineLeft, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineLeft(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineLeft, line, (int)clr);
        }

        public void set_LineTop(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineTop, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineTop(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineTop, line, (int)clr);
        }

        public void set_LineBottom(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineBottom, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineBottom(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineBottom, line, (int)clr);
        }

        public void set_LineRightUp(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineRightUp, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineRightUp(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineRightUp, line, (int)clr);
        }

        public void set_LineLeftUp(xlBorderStyle line, System.Drawing.Color clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineLeftUp, line, clr.ToArgb() & 0x00ffffff);
        }

        public void set_LineLeftUp(xlBorderStyle line, xlColor clr)
        {
            if (!IsValid()) return;
            WriteLine(xlAttr.LineLeftUp, line, (int)clr);
        }

        /// <summary>
        /// GetCurrentPos supplies x and y of the current position, and a -1 skips that direction.
        /// The flag passed is the negation of the value, so true passes 0 and false passes 1, to
        /// Module.ael for x and Module.aem for y.
        /// </summary>
        public unsafe bool Break
        {
            set
            {
                int x = 0;
                int y = 0;

                if (!IsValid()) return;

                if (m_pBookInfo->pSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                    return;
                }

                GetCurrentPos(ref x, ref y);
                if (x != -1)
                {
                    Module.ael(m_pBookInfo->pSheet, x, !value ? 1 : 0);
                }
                if (y != -1)
                {
                    Module.aem(m_pBookInfo->pSheet, y, !value ? 1 : 0);
                }
            }
        }

        /// <summary>
        /// These getters return this, so further members can be called on the result in one chain.
        /// </summary>
        public XlsxCrt get_Cell(string cell)
        {
            return get_Cell(cell, 0, 0);
        }

        public XlsxCrt get_CellOff(string cell, int cx, int cy)
        {
            return get_Cell(cell, cx, cy);
        }

        /// <summary>
        /// If no book is open the position stays as it was and errDontOpen is set, yet this is
        /// still returned so a chain does not break.
        /// </summary>
        public unsafe XlsxCrt get_Pos(int sx, int sy, int ex, int ey)
        {
            if (IsValid())
            {
                SetPos(sx, sy, ex, ey);
            }
            return this;
        }

        public XlsxCrt get_Pos(int sx, int sy)
        {
            return get_Pos(sx, sy, -1, -1);
        }

        /// <summary>
        /// IndexerName gives the indexer the name PosOff for languages that see indexers as named
        /// properties; it forwards to get_Pos.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("PosOff")]
        public XlsxCrt this[int sx, int sy, int ex, int ey]
        {
            get
            {
                return get_Pos(sx, sy, ex, ey);
            }
        }

        /// <summary>
        /// Read by MutexSet and MutexReset; 2147483647 or more turns their mutex handling off.
        /// </summary>
        public uint WaitTimeout
        {
            set
            {
                m_dwTimeout = value;
            }
        }

        /// <summary>
        /// Stored as 1 or 0; the close methods call Module.akf before saving when it is 1.
        /// </summary>
        public unsafe bool InitFormulaAnswer
        {
            set
            {
                if (!IsValid()) return;

                m_pBookInfo->bFormulaAnswer = value ? 1 : 0;
            }
        }

        /// <summary>
        /// Stored as 1 or 0; the close methods call Module.ake before saving when it is 1.
        /// </summary>
        public unsafe bool FullCalcOnLoad
        {
            set
            {
                if (!IsValid()) return;

                m_pBookInfo->bFullCalcOnLoad = value ? 1 : 0;
            }
        }

        /// <summary>
        /// Reports true when no book or sheet is selected.
        /// </summary>
        public unsafe bool IsDspZeros
        {
            get
            {
                if (!IsValid()) return true;
                if (m_pBookInfo->pSheet == null) return true;

                return Module.anv(m_pBookInfo->pSheet) == 1;
            }
        }

        /// <summary>
        /// The getter reports false when no book or sheet is selected.
        /// </summary>
        public unsafe bool ChangeRefSheetAddress
        {
            set
            {
                if (!IsValid()) return;

                Module.aev(m_pBookInfo->pSheet, value ? 1 : 0);
            }
            get
            {
                if (!IsValid()) return false;
                if (m_pBookInfo->pSheet == null) return false;

                return Module.aeu(m_pBookInfo->pSheet) == 1;
            }
        }

        public xlErrorNo ErrorNo
        {
            get
            {
                return m_nErrorNo;
            }
        }

        /// <summary>
        /// Returns null when there is no error; otherwise a new ResourceManager looks up a string
        /// whose key is the enum member's name, and any code without its own case falls back to the
        /// errError key.
        /// </summary>
        public string ErrorMessage
        {
            get
            {
                if (m_nErrorNo == xlErrorNo.errNoError)
                {
                    return null;
                }

                System.Resources.ResourceManager rm = new System.Resources.ResourceManager("ExcelCrtNET.My", System.Reflection.Assembly.GetExecutingAssembly());
                switch (m_nErrorNo)
                {
                    case xlErrorNo.errDontOpen: return rm.GetString("errDontOpen");
                    case xlErrorNo.errFileHandle: return rm.GetString("errFileHandle");
                    case xlErrorNo.errNotOpen: return rm.GetString("errNotOpen");
                    case xlErrorNo.errSheetNo: return rm.GetString("errSheetNo");
                    case xlErrorNo.errWrite: return rm.GetString("errWrite");
                    case xlErrorNo.errAction: return rm.GetString("errAction");
                    case xlErrorNo.errDataCat: return rm.GetString("errDataCat");
                    case xlErrorNo.errErrorValue: return rm.GetString("errErrorValue");
                    case xlErrorNo.errComboFile: return rm.GetString("errComboFile");
                    case xlErrorNo.errClear: return rm.GetString("errClear");
                    case xlErrorNo.errCopy: return rm.GetString("errCopy");
                    case xlErrorNo.errPaste: return rm.GetString("errPaste");
                    case xlErrorNo.errInsert: return rm.GetString("errInsert");
                    case xlErrorNo.errDelete: return rm.GetString("errDelete");
                    case xlErrorNo.errLength: return rm.GetString("errLength");
                    case xlErrorNo.errLocate: return rm.GetString("errLocate");
                    case xlErrorNo.errAttr: return rm.GetString("errAttr");
                    case xlErrorNo.errParam: return rm.GetString("errParam");
                    case xlErrorNo.errNoData: return rm.GetString("errNoData");
                    case xlErrorNo.errEndOfData: return rm.GetString("errEndOfData");
                    case xlErrorNo.errVarPoint: return rm.GetString("errVarPoint");
                    case xlErrorNo.errBreakCount: return rm.GetString("errBreakCount");
                    case xlErrorNo.errMemory1: return rm.GetString("errMemory1");
                    case xlErrorNo.errMemory2: return rm.GetString("errMemory2");
                    case xlErrorNo.errOther: return rm.GetString("errOther");
                    case xlErrorNo.errFunction: return rm.GetString("errFunction");
                    case xlErrorNo.errCreate: return rm.GetString("errCreate");
                    case xlErrorNo.errTempCreate: return rm.GetString("errTempCreate");
                    case xlErrorNo.errTempOpen: return rm.GetString("errTempOpen");
                    case xlErrorNo.errStream: return rm.GetString("errStream");
                    case xlErrorNo.errProtect: return rm.GetString("errProtect");
                    case xlErrorNo.errDoubleOpen: return rm.GetString("errDoubleOpen");
                    case xlErrorNo.errMutex: return rm.GetString("errMutex");
                    case xlErrorNo.errMaxFileName: return rm.GetString("errMaxFileName");
                    case xlErrorNo.errInvalidFileName: return rm.GetString("errInvalidFileName");
                    case xlErrorNo.errEmbedFile: return rm.GetString("errEmbedFile");
                    default: return rm.GetString("errError");
                }
            }
        }

        /// <summary>
        /// Reads the record's szName, the path the close methods save to.
        /// </summary>
        public unsafe string GetFileName()
        {
            return new string(m_pBookInfo->szName);
        }

        public unsafe int GetOpenMode()
        {
            return m_pBookInfo->nOpenMode;
        }

        /// <summary>
        /// Leaves version as it was when no book is open, otherwise sets 2007; GetVersionExA
        /// follows the same rule with 2.
        /// </summary>
        public void GetVersion(ref int version)
        {
            if (!IsValid()) return;

            version = 2007;
        }

        public void GetVersionExA(ref int version)
        {
            if (!IsValid()) return;

            version = 2;
        }

        /// <summary>
        /// Passes -1 as the last argument to Module.aed where PageMode passes 0; failures set
        /// errParam rather than the errWrite PageMode uses.
        /// </summary>
        public unsafe void SetPageMode2(int orientation, int scale, int papersize, int pagestart)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            xlErrorNo nError = xlErrorNo.errNoError;
            if (Module.aed(m_pBookInfo->pSheet, papersize, scale, orientation, -1) == 0)
            {
                nError = xlErrorNo.errParam;
            }
            SetError(nError);
        }

        /// <summary>
        /// All six margins are given in millimetres and converted to inches, 25 becoming about
        /// 0.984; no defaults replace negative values here.
        /// </summary>
        public unsafe void SetMargin2(int left, int right, int top, int bottom, int header, int footer)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            xlErrorNo nError = xlErrorNo.errNoError;
            if (Module.aeb(m_pBookInfo->pSheet, left / 25.4, right / 25.4, top / 25.4, bottom / 25.4, header / 25.4, footer / 25.4) == 0)
            {
                nError = xlErrorNo.errParam;
            }
            SetError(nError);
        }

        /// <summary>
        /// A center value of 0 is sent as 4; any other value is passed unchanged.
        /// </summary>
        public unsafe void SetPrintCenter(int center)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            xlErrorNo nError = xlErrorNo.errNoError;
            if (Module.aef(m_pBookInfo->pSheet, center == 0 ? 4 : center) == 0)
            {
                nError = xlErrorNo.errParam;
            }
            SetError(nError);
        }

        /// <summary>
        /// Sends order to Module.aed with -1 in the slots where SetPageMode2 passes paper size,
        /// scale and orientation.
        /// </summary>
        public unsafe void SetSheetMode(bool gridline, bool blackwhite, bool draft, bool headno, int comment, int order)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            xlErrorNo nError = xlErrorNo.errNoError;
            if (Module.aed(m_pBookInfo->pSheet, -1, -1, -1, order) == 0)
            {
                nError = xlErrorNo.errParam;
            }
            SetError(nError);
        }

        /// <summary>
        /// Copies count rows from sy on the selected sheet and pastes them at dy on sheet sheetno.
        /// dy + count must stay within 1048576 rows, so dy 1048570 with count 7 is refused. A paste
        /// failure here reports errCopy.
        /// </summary>
        public unsafe void RowCopyEx(int sheetno, int sy, int dy, int count)
        {
            if (!IsValid()) return;

            if (sy < 0 || sy > 1048575)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            if ((dy < 0 || dy > 1048575) && dy != -1)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }
            if (dy + count > 1048576)
            {
                SetError(xlErrorNo.errLocate);
                return;
            }

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
            }
            else if (Module.akp(m_pBookInfo->pSheet, sy, count) == 0)
            {
                SetError(xlErrorNo.errCopy);
            }
            else
            {
                CXlsxSheetData* pDestSheet = Module.ajv(m_pBookInfo->pBook, sheetno);
                if (pDestSheet == null)
                {
                    SetError(xlErrorNo.errSheetNo);
                }
                else
                {
                    xlErrorNo nError = xlErrorNo.errNoError;
                    if (Module.ako(pDestSheet, dy) == 0)
                    {
                        nError = xlErrorNo.errCopy;
                    }
                    SetError(nError);
                }
            }
        }

        /// <summary>
        /// Negative counts from the native calls are reported as 0.
        /// </summary>
        public unsafe void GetAttrCnt(ref int attr, ref int format, ref int font)
        {
            if (!IsValid()) return;

            attr = Module.ala(m_pBookInfo->pBook);
            if (attr < 0) attr = 0;
            format = Module.akz(m_pBookInfo->pBook);
            if (format < 0) format = 0;
            font = Module.aky(m_pBookInfo->pBook);
            if (font < 0) font = 0;
        }

        public unsafe void Close()
        {
            if (m_pFile == null) return;

            Module.zn(m_pFile);
        }

        /// <summary>
        /// Returns 0 without a call when m_pFile is null.
        /// </summary>
        public unsafe int Seek(int off, uint mode)
        {
            if (m_pFile == null) return 0;

            return Module.zq(m_pFile, off, mode);
        }

        /// <summary>
        /// The font name is converted to an ANSI buffer of l * 2 + 1 bytes, enough for two bytes
        /// per character plus a terminator, and the buffer is freed before height is written.
        /// </summary>
        public unsafe void FontHeight(string fontname, int point, ref int height)
        {
            int l = fontname.Length;
            SByte* pszFontName = (SByte*)Module.ajb((UInt32)(l * 2 + 1));
            StringToLPSTR(fontname, pszFontName);
            int nHeight = Module.GetFontHeight(point);
            Module.aja((void*)pszFontName);
            height = nHeight;
        }

        public unsafe int GetfMCellCnt()
        {
            if (!IsValid()) return 0;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return 0;
            }

            return Module.alf(m_pBookInfo->pSheet);
        }

        public unsafe int GetColXfNo(int column)
        {
            if (!IsValid()) return 0;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return 0;
            }

            return Module.aeh(m_pBookInfo->pSheet, column);
        }

        /// <summary>
        /// vcount comes from Module.alu and hcount from Module.alt; both stay untouched when no
        /// sheet is selected.
        /// </summary>
        public unsafe void GetBreakCnt(ref int vcount, ref int hcount)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            vcount = Module.alu(m_pBookInfo->pSheet);
            hcount = Module.alt(m_pBookInfo->pSheet);
        }

        /// <summary>
        /// Any earlier cache is freed first, and when Module.anu reports no palette the method
        /// returns null with the cache left empty, so GetPal then falls back to Module.GetPal.
        /// </summary>
        public unsafe System.Drawing.Color[] GetPalette()
        {
            if (!IsValid()) return null;

            if (m_pPalettes != null)
            {
                Module.aja((void*)m_pPalettes);
                m_pPalettes = null;
            }

            int nCount = Module.anu(m_pBookInfo->pBook);
            if (nCount <= 0) return null;

            // 256 bytes hold 64 four-byte entries; the 0xFF fill is overwritten entry by entry by
            // the loop.
            m_pPalettes = (UInt32*)Module.ajb(256u);
            Module.memset((void*)m_pPalettes, 255, 256u);

            System.Drawing.Color[] colors = new System.Drawing.Color[64];
            for (int i = 0; i < 64; i++)
            {
                CT_rgbColor* pColor = Module.ant(m_pBookInfo->pBook, i);
                m_pPalettes[i] = (UInt32)Module.hexToUint(Module.ahq(&pColor->rgb));
                // The parsed hex value has red in its high byte, so that byte goes into the red
                // argument of FromArgb, matching GetPal.
                colors[i] = System.Drawing.Color.FromArgb(255,
                    (int)((m_pPalettes[i] >> 16) & 0xff),
                    (int)((m_pPalettes[i] >> 8) & 0xff),
                    (int)(m_pPalettes[i] & 0xff));
            }
            return colors;
        }

        /// <summary>
        /// count is the number from Module.aly, and pos is reset to 0 to start a walk that
        /// GetShapeType advances.
        /// </summary>
        public unsafe void GetShapeCnt(ref int count, ref int pos)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            count = Module.aly(m_pBookInfo->pSheet);
            pos = 0;
        }

        /// <summary>
        /// Moves pos on by one each call; typeshape is reported as 0.
        /// </summary>
        public void GetShapeType(ref int typeshape, ref int pos)
        {
            if (!IsValid()) return;

            typeshape = 0;
            pos = pos + 1;
        }

        /// <summary>
        /// Reads text box layout: alcV from nAnchor, rot from nVert, row as the paragraph count and
        /// col[i] as a per-paragraph figure from Module.afl; a drawing whose bTextBox is 0 gives
        /// false.
        /// </summary>
        public unsafe bool GetTextBoxInfo(int pos, ref TextBoxInfo textboxinfo)
        {
            if (!IsValid()) return false;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return false;
            }

            CXlsxDrawValue* pDraw = Module.ame(m_pBookInfo->pSheet, pos);
            if (pDraw == null) return true;

            if (pDraw->bTextBox == 0) return false;

            textboxinfo.alcV = (short)pDraw->nAnchor;
            textboxinfo.rot = (short)pDraw->nVert;
            textboxinfo.col = null;
            textboxinfo.row = (int)Module.afr(&pDraw->paragraphs);
            textboxinfo.col = new int[textboxinfo.row];

            for (int i = 0; i < textboxinfo.row; i++)
            {
                CXlsxDrawTxBody_p* pPara = *(CXlsxDrawTxBody_p**)Module.aft(&pDraw->paragraphs, (UInt32)i);
                if (i == 0)
                {
                    // Horizontal alignment comes from the first paragraph only, and a negative
                    // result from Module.amf is clamped to 0.
                    textboxinfo.alcH = (short)Module.amf(Module.ahq(&pPara->algn));
                }
                if (textboxinfo.alcH < 0)
                {
                    textboxinfo.alcH = 0;
                }
                textboxinfo.col[i] = (int)Module.afl((ATL.co*)pPara);
            }

            // 2 when bAnchorCtr is set, otherwise 1; used only by the default branch for rot 1 and
            // 7.
            short nCenterV = (short)(pDraw->bAnchorCtr != 0 ? 2 : 1);

            // For rot values 1, 7, 4 and 5 the two alignments are remapped together; other rot
            // values keep them as read. For example rot 1 with alcH 6 and alcV 2 ends as alcV 3
            // and alcH 1.
            switch (textboxinfo.rot)
            {
                case 1:
                case 7:
                    switch (textboxinfo.alcH)
                    {
                        case 1:
                            switch (textboxinfo.alcV)
                            {
                                case 1:
                                    textboxinfo.alcV = 2;
                                    textboxinfo.alcH = 6;
                                    break;
                                case 3:
                                    textboxinfo.alcV = 2;
                                    textboxinfo.alcH = 5;
                                    break;
                            }
                            break;
                        case 5:
                            switch (textboxinfo.alcV)
                            {
                                case 1:
                                    textboxinfo.alcH = 6;
                                    break;
                                case 2:
                                    textboxinfo.alcV = 1;
                                    textboxinfo.alcH = 1;
                                    break;
                                case 3:
                                    textboxinfo.alcV = 1;
                                    break;
                            }
                            break;
                        case 6:
                            switch (textboxinfo.alcV)
                            {
                                case 1:
                                    textboxinfo.alcV = 3;
                                    break;
                                case 2:
                                    textboxinfo.alcV = 3;
                                    textboxinfo.alcH = 1;
                                    break;
                                case 3:
                                    textboxinfo.alcV = 3;
                                    textboxinfo.alcH = 5;
                                    break;
                            }
                            break;
                        default:
                            switch (textboxinfo.alcV)
                            {
                                case 1:
                                    textboxinfo.alcV = nCenterV;
                                    textboxinfo.alcH = 6;
                                    break;
                                case 2:
                                    textboxinfo.alcV = nCenterV;
                                    textboxinfo.alcH = 1;
                                    break;
                                case 3:
                                    textboxinfo.alcV = nCenterV;
                                    textboxinfo.alcH = 5;
                                    break;
                            }
                            break;
                    }
                    break;

                // For rot 4 the old alcV picks the new alcH (1 gives 6, 2 gives 1, anything else
                // 5) and the old alcH picks the new alcV; alcH 5 with alcV 2 ends as alcH 1 and
                // alcV 1. alcH values other than 1, 5 and 6 are left unchanged.
                case 4:
                    switch (textboxinfo.alcH)
                    {
                        case 1:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 6 : textboxinfo.alcV == 2 ? 1 : 5);
                            textboxinfo.alcV = 2;
                            break;
                        case 5:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 6 : textboxinfo.alcV == 2 ? 1 : 5);
                            textboxinfo.alcV = 1;
                            break;
                        case 6:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 6 : textboxinfo.alcV == 2 ? 1 : 5);
                            textboxinfo.alcV = 3;
                            break;
                    }
                    break;

                // rot 5 uses 5 for alcV 1 and 6 for values other than 1 and 2 when picking alcH,
                // and swaps the alcV results of rot 4 for old alcH 5 and 6: alcH 5 with alcV 1
                // ends as alcH 5 and alcV 3.
                case 5:
                    switch (textboxinfo.alcH)
                    {
                        case 1:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 5 : textboxinfo.alcV == 2 ? 1 : 6);
                            textboxinfo.alcV = 2;
                            break;
                        case 5:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 5 : textboxinfo.alcV == 2 ? 1 : 6);
                            textboxinfo.alcV = 3;
                            break;
                        case 6:
                            textboxinfo.alcH = (short)(textboxinfo.alcV == 1 ? 5 : textboxinfo.alcV == 2 ? 1 : 6);
                            textboxinfo.alcV = 1;
                            break;
                    }
                    break;
            }

            return true;
        }

        /// <summary>
        /// Fills textboxdata from run col of paragraph row in the drawing at pos; the indexes are
        /// not checked here, so they must lie within the row and col figures GetTextBoxInfo
        /// reports.
        /// </summary>
        public unsafe void GetTextBoxData(int pos, int row, int col, ref TextBoxData textboxdata)
        {
            if (!IsValid()) return;

            if (m_pBookInfo->pSheet == null)
            {
                SetError(xlErrorNo.errSheetNo);
                return;
            }

            CXlsxDrawValue* pDraw = Module.ame(m_pBookInfo->pSheet, pos);
            if (pDraw == null) return;

            CXlsxDrawTxBody_p* pPara = *(CXlsxDrawTxBody_p**)Module.aft(&pDraw->paragraphs, (UInt32)row);
            CXlsxDrawTxBody_r* pRun = *(CXlsxDrawTxBody_r**)Module.afn((ATL.co*)pPara, (UInt32)col);

            textboxdata.strText = new string((char*)Module.ahq(&pRun->text));
            // When Module.amh returns 1 for the run text, the text is taken instead from the first
            // run of the first paragraph of the drawing's text body, when both exist.
            if (Module.amh(Module.ahq(&pRun->text)) == 1)
            {
                CT_txBody* pTxBody = pDraw->pTxBody;
                CT_p* pP = (CT_p*)Module.adf((CXlsxBase*)pTxBody);
                if (pP != null)
                {
                    CT_r* pR = (CT_r*)Module.adf((CXlsxBase*)pP);
                    if (pR != null && pR->pText != null)
                    {
                        textboxdata.strText = new string((char*)Module.ahq(&pR->pText->value));
                    }
                }
            }

            if (Module.ahq(&pRun->latin) != null)
            {
                textboxdata.strFontName = new string((char*)Module.ahq(&pRun->latin));
            }
            if (pRun->sz != 0)
            {
                // sz is in hundredths of a point, so 1100 becomes 11.0.
                textboxdata.dblFontPoint = pRun->sz / 100.0;
            }
            // Bold adds bit 1 and italic bit 2 to nFontStyle without clearing it, so the caller's
            // starting value is kept.
            if (pRun->b != 0)
            {
                textboxdata.nFontStyle = textboxdata.nFontStyle | 1;
            }
            if (pRun->i != 0)
            {
                textboxdata.nFontStyle = textboxdata.nFontStyle | 2;
            }
            if (Module.ahq(&pRun->u) != null)
            {
                textboxdata.nFontULine = Module.amg(Module.ahq(&pRun->u));
            }

            // Both colour paths swap the outer bytes of the 0xRRGGBB value so red lands in the low
            // byte, a hex value of FF8000 becoming 0x0080FF; scheme colours then get their
            // luminance adjusted by GetSchemeColor, and with neither source the colour is 0.
            if (pRun->schemeClr != 0)
            {
                int nColor = GetThemeSchemeColorFromIndex(pRun->schemeClr);
                textboxdata.clrFontColor = GetSchemeColor(((nColor >> 16) & 0xff) | (nColor & 0xff00) | ((nColor << 16) & 0xff0000), pRun->lumMod, pRun->lumOff, pRun->shade);
            }
            else if (Module.ahr(&pRun->srgbClr) != 0u)
            {
                int nColor = (int)Module.hexToUint(Module.ahq(&pRun->srgbClr));
                textboxdata.clrFontColor = ((nColor >> 16) & 0xff) | (nColor & 0xff00) | ((nColor << 16) & 0xff0000);
            }
            else
            {
                textboxdata.clrFontColor = 0;
            }
        }

        public void WriteObjectData(int pos, int width, int height, bool oleflg, ref int pOffset)
        {
            IsValid();
        }

        /// <summary>
        /// Frees the cached m_pDevMode, then unlocks the handle the caller passes.
        /// </summary>
        public unsafe void ReleaseDevMode(IntPtr hDevMode)
        {
            if (m_pDevMode != null)
            {
                Module.aja((void*)m_pDevMode);
                m_pDevMode = null;
            }
            Module.GlobalUnlock((void*)hDevMode);
        }

        /// <summary>
        /// Prefers the selected book's width, computing it on first use, then the last width
        /// computed for any book, then a fixed fallback.
        /// </summary>
        public unsafe int GetDefCharWidth()
        {
            if (m_pBookInfo != null)
            {
                if (m_pBookInfo->pBook != null && m_pBookInfo->pSheet != null)
                {
                    if (m_pBookInfo->nDefCharWidth == 0)
                    {
                        SetDefaultWidth();
                    }
                    if (m_pBookInfo->nDefCharWidth > 0)
                    {
                        return m_pBookInfo->nDefCharWidth;
                    }
                }
            }
            if (m_pDefCharWidth > 0)
            {
                return m_pDefCharWidth;
            }
            else
            {
                // 15 is the pixel size of 11 points at 96 per inch, so the fallback is (int)(7.5 +
                // 0.5) = 8, the same width SetDefaultWidth gives for 11 points.
                Int32 int_ = 10 + 5;
                return (int)(int_ / 2.0 + .5);
            }
        }

        public virtual void Dispose()
        {
        }

        /// <summary>
        /// Negative codes are stored as their absolute value, so -5 and 5 record the same error.
        /// </summary>
        protected void SetError(xlErrorNo nErrorNo)
        {
            if ((int)nErrorNo >= 0)
            {
                m_nErrorNo = nErrorNo;
            }
            else
            {
                m_nErrorNo = (xlErrorNo)(-(int)nErrorNo);
            }
        }

        /// <summary>
        /// Resets the position to 0,0,0,0; the error code is cleared only when bInit is 1, so the
        /// close paths pass 0 to keep the error they just set.
        /// </summary>
        private unsafe void Initialize(Int32 bInit)
        {
            SetPos(0, 0, 0, 0);

            if (bInit == 1)
            {
                m_nErrorNo = xlErrorNo.errNoError;
            }

        }

        /// <summary>
        /// Copies str into a temporary UTF-16 buffer with a terminator, then converts it with the
        /// system ANSI code page 0; a source length of -1 means the input ends at that terminator,
        /// and l * 2 + 1 bytes is the most written to lpstr.
        /// </summary>
        private unsafe void StringToLPSTR(string str, SByte* lpstr)
        {
            int i;
            char* up;
            int l = str.Length;

            up = (char*)Module.ajb((UInt32)(l + 1) * 2);
            for (i = 0; i < l; i++)
            {
                *(up + i) = str[i];
            }
            *(up + l) = (char)0;

            Module.WideCharToMultiByte(0, 0, (ushort*)up, -1, (sbyte*)lpstr, l * 2 + 1, 0, 0);

            Module.aja((void*)up);
        }

        /// <summary>
        /// Writes str.Length characters and a terminator, so lpstr must hold Length + 1 chars; a
        /// null string or buffer leaves it untouched.
        /// </summary>
        private unsafe void StringToWCHAR(string str, char* lpstr)
        {
            if (str == null || lpstr == null) return;

            int i;
            int l = str.Length;

            for (i = 0; i < l; i++)
            {
                *(lpstr + i) = str[i];
            }
            *(lpstr + l) = (char)0;
        }

        /// <summary>
        /// Used when a save is to end up in a stream: with nTxFlag 0 it defers to the file-only
        /// overload. Otherwise the book is saved to the temporary path in szName, that whole file
        /// is copied into stream, and the temporary file is deleted even when mode is false and
        /// nothing was saved.
        /// </summary>
        private unsafe void _CloseBook(bool mode, tagBOOKINFO* pBookInfo, System.IO.Stream stream)
        {
            string sTemp = null;
            System.IO.FileStream fs = null;
            byte[] pBuffer = null;
            int bytesRead=0;
            string sBufferName = null;

            if (pBookInfo->nTxFlag == 0)
            {
                _CloseBook(mode, pBookInfo);
                return;
            }

            // IsValid checks the selected book in m_pBookInfo, not the pBookInfo argument.
            if (!IsValid())
            {
                return;
            }

            Int32 nReturn = 0;

            sTemp = new string(pBookInfo->szName);
            if (mode == true)
            {
                // An nOpenMode of 2 skips saving entirely.
                if (pBookInfo->nOpenMode != 2)
                {
                    // The formula flags run before Module.akd, which must succeed before
                    // Module.akc receives the file pointer and the name.
                    if (pBookInfo->bFormulaAnswer == 1) Module.akf(pBookInfo->pBook);
                    if (pBookInfo->bFullCalcOnLoad == 1) Module.ake(pBookInfo->pBook);

                    Int32 bResult = Module.akd(pBookInfo->pBook);
                    if (bResult == 0)
                    {
                        nReturn = (int)xlErrorNo.errWrite;
                    }
                    else
                    {
                        bResult = Module.akc(pBookInfo->pFilePtr, (ushort*)pBookInfo->szName);
                        if (bResult == 0)
                        {
                            nReturn = (int)xlErrorNo.errWrite;
                        }
                        else
                        {
                            try
                            {
                                fs = new System.IO.FileStream(sTemp, System.IO.FileMode.Open);

                                pBuffer = new byte[fs.Length];

                                bytesRead = fs.Read(pBuffer, 0, (int)fs.Length);

                                stream.Write(pBuffer, 0, bytesRead);
                                fs.Close();
                            }
                            catch (Exception)
                            {
                                // A failure while opening, reading or writing the file ends in
                                // errStream; the save itself has already happened.
                                nReturn = (int)xlErrorNo.errStream;
                            }
                        }
                    }
                }
            }

            System.IO.File.Delete(sTemp);
            Module.XTRACE_END();
            // A non-empty szBufferName names a second file, deleted here as well.
            if (pBookInfo->szBufferName[0] != (ushort)0)
            {
                sBufferName = new string(pBookInfo->szBufferName);
                System.IO.File.Delete(sBufferName);
            }
            // SetError runs before Initialize(0), which keeps the code, so ErrorNo reports the
            // close result.
            SetError((xlErrorNo)(Int32)nReturn);
            Initialize(0);
        }
        /// <summary>
        /// File-only close: the same save sequence as the stream overload, but the file at szName
        /// is deleted only when nTxFlag is 1, and nothing happens when IsValid fails.
        /// </summary>
        private unsafe void _CloseBook(bool mode, tagBOOKINFO* pBookInfo)
        {
            Int32 nReturn = 0;

            if (IsValid())
            {
                Boolean bRetVal = false;
                string sTempFilePtr;
                string sBuffName = null;

                if (mode)
                {
                    if (pBookInfo->nOpenMode != 2)
                    {
                        if (pBookInfo->bFormulaAnswer == 1) Module.akf(pBookInfo->pBook);
                        if (pBookInfo->bFullCalcOnLoad == 1) Module.ake(pBookInfo->pBook);

                        bRetVal = (Module.akd(pBookInfo->pBook) != 0);
                        if (bRetVal == false)
                        {
                            nReturn = (int)xlErrorNo.errWrite;
                        }
                        else
                        {
                            bRetVal = (Module.akc(pBookInfo->pFilePtr, (ushort*)pBookInfo->szName) != 0);
                            if (bRetVal == false)
                            {
                                nReturn = (int)xlErrorNo.errWrite;
                            }
                        }
                    }
                }

                Module.XTRACE_END();

                if (pBookInfo->nTxFlag == 1)
                {
                    sTempFilePtr = new string(pBookInfo->szName);
                    System.IO.File.Delete(sTempFilePtr);
                }
                if (pBookInfo->szBufferName[0] != (ushort)0)
                {
                    sBuffName = new string(pBookInfo->szBufferName);
                    System.IO.File.Delete(sBuffName);
                }

                SetError((xlErrorNo)nReturn);

                Initialize(0);
            }
        }

        /// <summary>
        /// Produces a colour with red in the low byte. Theme colours (flag 0x8 or 0x10) win over an
        /// explicit RGB value (0x4), which wins over a palette index (0x1); flag 0x2, and no flag
        /// with bFG of 0, use GetPal(64), which yields 0, while no flag with bFG set uses
        /// GetPal(65), white.
        /// </summary>
        private unsafe UInt32 GetColor(CColorDefine* pColorDefine, Int32 bFG)
        {
            Int32 nColor;
            Int32 i_int1;
            Int32 i_int;
            Double d_int1;
            Double d_int;
            Int32 nLumMod;
            Int32 nLumOff;
            Byte r;
            Byte g;
            Byte b;

            if (((pColorDefine->flag & (0x00000008 | 0x00000010)) != 0))
            {
                nColor = GetThemeSchemeColorFromThemeNo(pColorDefine->theme);
                // A non-zero tintandshade becomes a luminance pair in thousandths of a percent:
                // 0.4 gives 400 / 10 + 0.9 truncated to 40, times 1000, so lumOff 40000 and lumMod
                // 60000; -0.25 gives lumMod 100000 - 25000 = 75000 with lumOff 0.
                if (pColorDefine->tintandshade != 0)
                {
                    if (pColorDefine->tintandshade > 0)
                    {
                        if (pColorDefine->tintandshade * 1000 < 0) d_int = -0.9; else d_int = 0.9;
                        i_int = (Int32)(pColorDefine->tintandshade * 1000 / 10 + d_int) * 1000;
                    }
                    else
                    {
                        i_int = 0;
                    }
                    nLumOff = i_int;

                    if (pColorDefine->tintandshade < 0)
                    {
                        if (pColorDefine->tintandshade * -1000 < 0) d_int1 = -0.9; else d_int1 = 0.9;
                        i_int1 = (Int32)((pColorDefine->tintandshade * -1000) / 10 + d_int1) * 1000;
                    }
                    else
                    {
                        i_int1 = 0;
                    }
                    nLumMod = i_int1;
                    if (nLumMod == 0)
                    {
                        nLumMod = 100000 - nLumOff;
                    }
                    else
                    {
                        nLumMod = 100000 - nLumMod;
                    }

                    // The theme value arrives as 0xRRGGBB, so its outer bytes are swapped before
                    // GetSchemeColor, which reads red from the low byte.
                    nColor = GetSchemeColor(((nColor >> 16) & 0xff) | (nColor & 0xff00) | ((nColor << 16) & 0xff0000), nLumMod, nLumOff);
                }
                else
                {
                    // With no tint the same swap is done byte by byte: 0x123456 becomes 0x563412.
                    r = (byte)((nColor >> 16) & 0xff);
                    g = (byte)((nColor >> 8) & 0xff);
                    b = (byte)(nColor & 0xff);
                    nColor = r | (g << 8) | (b << 16);
                }
            }
            else if ((pColorDefine->flag & 0x00000004) != 0)
            {
                // Explicit RGB values get the same swap.
                r = (byte)((pColorDefine->rgbvalue >> 16) & 0xff);
                g = (byte)((pColorDefine->rgbvalue >> 8) & 0xff);
                b = (byte)(pColorDefine->rgbvalue & 0xff);
                nColor = r | (g << 8) | (b << 16);
            }
            else if ((pColorDefine->flag & 0x00000001) != 0)
            {
                nColor = (Int32)GetPal(pColorDefine->index);
            }
            else if ((pColorDefine->flag & 0x00000002) != 0)
            {
                nColor = (Int32)GetPal(64);
            }
            else
            {
                nColor = (Int32)GetPal(bFG != 0 ? 65 : 64);
            }
            return (UInt32)nColor;
        }
        
        /// <summary>
        /// Same three-step order as GetDefCharWidth; the fixed fallback is 2048 / 8 + 2048 = 2304,
        /// the width SetDefaultWidth gives for 11 points.
        /// </summary>
        private unsafe Int32 GetDefColWidth()
        {
            Int32 lwidth;

            if (m_pBookInfo != null)
            {
                if (m_pBookInfo->pBook != null && m_pBookInfo->pSheet != null)
                {
                    if (m_pBookInfo->nDefColWidth == 0)
                    {
                        SetDefaultWidth();
                    }
                    if (m_pBookInfo->nDefColWidth > 0)
                    {
                        return lwidth = m_pBookInfo->nDefColWidth;
                    }
                }
            }
            if (m_pDefColWidth > 0)
            {
                return lwidth = m_pDefColWidth;
            }
            else
            {
                Int32 ps;
                Int32 int_ = 10 + 5;
                ps = (int)(int_ / 2.0 + .5);
                return lwidth = (2048 / ps) + 2048;
            }
        }

        /// <summary>
        /// The point size is turned into pixels at 96 per inch and halved with rounding: 11 points
        /// gives 15 pixels and ps 8, so the column width is 2048 / 8 + 2048 = 2304 and the
        /// character width 8. Both results are also copied to the instance fallbacks.
        /// </summary>
        private unsafe void SetDefaultWidth(tagBOOKINFO* pBookInfo)
        {
            Int32 ps;
            Int32 int_;

            int_ = (int)(pBookInfo->dDefFontPoint * 96 / 72 + .5);
            ps = (int)(int_ / 2.0 + .5);

            pBookInfo->nDefColWidth = (2048 / ps) + 2048;
            pBookInfo->nDefCharWidth = ps;

            m_pDefColWidth = pBookInfo->nDefColWidth;
            m_pDefCharWidth = pBookInfo->nDefCharWidth;
        }

        private unsafe void SetDefaultWidth()
        {
            if (m_pBookInfo == null)
            {
                return;
            }

            SetDefaultWidth(m_pBookInfo);
        }

        /// <summary>
        /// Sets errDontOpen when no book record is selected or it holds no book; callers return at
        /// once on false.
        /// </summary>
        private unsafe bool IsValid()
        {
            if (m_pBookInfo == null || m_pBookInfo->pBook == null)
            {
                SetError(xlErrorNo.errDontOpen);
                return false;
            }

           return true;
        }

        /// <summary>
        /// Treats null and empty alike, setting errParam.
        /// </summary>
        private bool IsValidString(string str)
        {
            if (str == null || str.Length == 0)
            {
                SetError(xlErrorNo.errParam);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Waits up to dwMilliseconds on the shared mutex: WAIT_OBJECT_0 (0) is success, while
        /// WAIT_TIMEOUT (0x102), WAIT_FAILED (0xFFFFFFFF) and any other result report false.
        /// </summary>
        private unsafe bool MutexSet(System.UInt32 dwMilliseconds)
        {
            System.UInt32 dwResult;

            if (m_dwTimeout >= 2147483647)
            {
                return true;
            }
            if (m_hMutex == null)
            {
                return false;
            }

            dwResult = Module.WaitForSingleObject(m_hMutex, dwMilliseconds);
            if (dwResult == 0x102 || dwResult == 0xFFFFFFFF)
            {
                return false;
            }
            if (dwResult != 0)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Releases the shared mutex; like MutexSet it returns true at once when m_dwTimeout is
        /// 2147483647 or more, so the two stay paired.
        /// </summary>
        private unsafe bool MutexReset()
        {
            if (m_dwTimeout >= 2147483647)
            {
                return true;
            }
            if (m_hMutex == null)
            {
                return false;
            }

            Module.ReleaseMutex(m_hMutex);

            return true;
        }

        /// <summary>
        /// Theme numbers are zero-based and the index lookup starts at 1, so theme 0 reads index 1;
        /// a negative theme gives -1.
        /// </summary>
        private Int32 GetThemeSchemeColorFromThemeNo(Int32 themeNo)
        {
            if (themeNo < 0)
            {
                return (-1);
            }
            return (GetThemeSchemeColorFromIndex(themeNo + 1));
        }

        /// <summary>
        /// Takes a colour with red in the low byte and luminance values in thousandths of a
        /// percent, and returns the same byte layout.
        /// </summary>
        private Int32 GetSchemeColor(Int32 nSchemeColor, Int32 lumMod, Int32 lumOff, Int32 nShade)
        {
            Byte r;
            Byte g;
            Byte b;

            // This one colour uses a fixed table keyed on lumMod / 1000 - 10, so lumMod 50000
            // gives case 40; lumMod values outside the table return the colour unchanged.
            if (nSchemeColor == 0x00E1ECEE)
            {
                switch ((lumMod / 1000) - 10)
                {
                    case 0:
                        return (0x00111B1D);
                    case 15:
                        return (0x002A454A);
                    case 40:
                        return (0x00548B94);
                    case 65:
                        return (0x0097BEC5);
                    case 80:
                        return (0x00C3D9DD);
                }
                return (0x00E1ECEE);
            }
            else if (nSchemeColor == 0x00ffffff && nShade == 50000)
            {
                // White with nShade 50000 maps to this fixed grey.
                return (0x00BCBCBC);
            }
            else if (lumMod != 0)
            {
                if (lumMod != 0)
                {
                    // Both values are scaled to whole percents: 60000 becomes 60.
                    lumMod = lumMod / 1000;
                }
                else lumMod = 0;

                if (lumOff != 0)
                {
                    lumOff = lumOff / 1000;
                }
                else lumOff = 0;

                r = (byte)(nSchemeColor & 0xff);
                g = (byte)((nSchemeColor >> 8) & 0xff);
                b = (byte)((nSchemeColor >> 16) & 0xff);

                // A non-zero lumOff lightens each channel toward 255 and ignores lumMod: r 100
                // with lumOff 40 adds 155 * 40 / 100 + 0.9 truncated to 62, giving 162.
                if (lumOff != 0)
                {
                    double int_;
                    if ((255 - r) * lumOff < 0) { int_ = -0.9; } else { int_ = 0.9; }
                    r = (byte)(((byte)(int)((255 - r) * lumOff / 100.0 + int_)) + r);
                    if ((255 - g) * lumOff < 0) { int_ = -0.9; } else { int_ = 0.9; }
                    g = (byte)(((byte)(int)((255 - g) * lumOff / 100.0 + int_)) + g);
                    if ((255 - b) * lumOff < 0) { int_ = -0.9; } else { int_ = 0.9; }
                    b = (byte)(((byte)(int)((255 - b) * lumOff / 100.0 + int_)) + b);

                    return (r | (g << 8) | (b << 16));
                }
                else
                {
                    // Otherwise each channel is scaled down by the lumMod percentage: r 200 with
                    // lumMod 75 loses 200 * 25 / 100 = 50 and becomes 150.
                    r = (byte)(r - r * (100 - lumMod) / 100);
                    g = (byte)(g - g * (100 - lumMod) / 100);
                    b = (byte)(b - b * (100 - lumMod) / 100);

                    return (r | (g << 8) | (b << 16));
                }
            }

            return (nSchemeColor);
        }

        /// <summary>
        /// nShade is 0 here, so the white-with-shade case never matches through this overload.
        /// </summary>
        private Int32 GetSchemeColor(Int32 nSchemeColor, Int32 lumMod, Int32 lumOff)
        {
            return (GetSchemeColor(nSchemeColor, lumMod, lumOff, 0));
        }

        /// <summary>
        /// Index 65 is white and anything outside 0 to 63, including 64, is 0; in range, the
        /// GetPalette cache is used when present, its 0xRRGGBB entry swapped so red sits in the low
        /// byte, and Module.GetPal answers otherwise.
        /// </summary>
        private unsafe UInt32 GetPal(Int32 index)
        {
            Int32 r, g, b;

            if (index == 65)
            {
                return ((UInt32)0x00ffffff);
            }
            if (index < 0 || index >= 64)
            {
                return ((UInt32)0x00000000);
            }
            if (m_pPalettes != null)
            {
                r = (Int32)((m_pPalettes[index] >> 16) & 0x000000ff);
                g = (Int32)((m_pPalettes[index] >> 8 ) & 0x000000ff);
                b = (Int32)((m_pPalettes[index]      ) & 0x000000ff);
                return ((UInt32)(r | (g << 8) | (b << 16)));
            }

            return ((UInt32)Module.GetPal(index));

        }

        /// <summary>
        /// Only stops the runtime from running a finalizer for this object.
        /// </summary>
        public void __dtor()
        {
            GC.SuppressFinalize(this);
        }
    }
}
