/*
 * Declares the native entry points an xlsx workbook library relies on, then builds helper routines
 * on top of them that lay out native structures at fixed byte offsets. A block-cached file reader
 * (the FileIO routines) keeps 16 slots of 0x2005 bytes and serves reads, line reads and seeks from
 * 0x2000-byte blocks. Several pointer arrays share one layout (buffer, count, capacity and grow
 * step at 0, 4, 8 and 12) and one growth rule. Their owners delete the elements before emptying
 * the array. BSTR wrappers, chained pointer blocks, fraction and integer-power arithmetic, and
 * thin forwarders to the worksheet held at offset 8 of CXlsxSheetData complete the set.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

internal partial class Module
{
    // Methods
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void FreeBuffer(void* p0);
    /// <summary>
    /// Each extern below is bound as an unmanaged method. PreserveSig hands its return value back
    /// as is, and SuppressUnmanagedCodeSecurity drops the runtime security walk on each call.
    /// Strings cross as raw sbyte* (ANSI) or ushort* (UTF-16) pointers with no marshalling, so
    /// termination and ownership are the caller's business.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int _strnicmp(sbyte* p0, sbyte* p1, uint p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int lstrlenA(sbyte* p0);
    /// <summary>
    /// AllocBuffer is paired with FreeBuffer throughout this code: the file cache, the three
    /// wide-string buffers and both pointer block lists allocate with one and release with the
    /// other.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* AllocBuffer(uint p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int DeviceCapabilitiesA(sbyte* p0, sbyte* p1, ushort p2, sbyte* p3, _devicemodeA* p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* wcstok(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* wcscpy(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* wcsstr(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint wcslen(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* memcpy(void* p0, void* p1, uint p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void CoTaskMemFree(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* memset(void* p0, int p1, uint p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern uint GetLastError();
    /// <summary>
    /// CreateFileA, CreateFileW, SetFilePointer, ReadFile, WriteFile and CloseHandle are the Win32
    /// file calls. GetLastError and SetLastError read and set the calling thread's last error code.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* CreateFileA(sbyte* p0, uint p1, uint p2, _SECURITY_ATTRIBUTES* p3, uint p4, uint p5, void* p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern void SetLastError(uint p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* CreateFileW(ushort* p0, uint p1, uint p2, _SECURITY_ATTRIBUTES* p3, uint p4, uint p5, void* p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int CloseHandle(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint SetFilePointer(void* p0, int p1, int* p2, uint p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ReadFile(void* p0, void* p1, uint p2, uint* p3, _OVERLAPPED* p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WriteFile(void* p0, void* p1, uint p2, uint* p3, _OVERLAPPED* p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int GetVersionExA(_OSVERSIONINFOA* p0);
    /// <summary>
    /// InterlockedExchange atomically stores a 32-bit value and returns the previous one.
    /// InterlockedExchangePointer further down reuses it for pointers by treating them as 32-bit
    /// integers.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int InterlockedExchange(int* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern uint GetACP();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int GetLocaleInfoA(uint p0, uint p1, sbyte* p2, int p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern uint GetThreadLocale();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void _CxxThrowException(void* p0, _s__ThrowInfo* p1);
    /// <summary>
    /// SysAllocString, SysAllocStringLen, SysAllocStringByteLen, SysFreeString, SysStringLen and
    /// SysStringByteLen are the OLE BSTR routines behind the ComBstr helpers. SysStringLen counts
    /// characters and SysStringByteLen counts bytes.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint SysStringByteLen(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* SysAllocStringByteLen(sbyte* p0, uint p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void InitializeCriticalSection(_RTL_CRITICAL_SECTION* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void free(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern void _com_issue_error(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void delete(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* LocalFree(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* CreateMutexA(_SECURITY_ATTRIBUTES* p0, int p1, sbyte* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern uint GetCurrentProcessId();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int _wtoi(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void FormulaCtrlDestroy(CFormulaCtrl* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int FormulaCtrlParse(CFormulaCtrl* p0, ushort* p1, void* p2, void* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity, SpecialName]
    public static extern unsafe CFormulaCtrl* FormulaCtrlCreate(CFormulaCtrl* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_definedName* BookGetDefinedName(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookAddDefinedName(CXlsxBookData* p0, CDefinedNameKey* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* CharUpperW(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int memcmp(void* p0, void* p1, uint p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* SysAllocString(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void SysFreeString(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int VarNameFind(CXlsxVarName* p0, ushort* p1, int* p2, int* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CXlsxVarNameDef* VarNameGetAt(CXlsxVarName* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* @new(uint p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int CoInitialize(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int DeleteEnhMetaFile(HENHMETAFILE__* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern void CoUninitialize();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WideCharToMultiByte(uint p0, uint p1, ushort* p2, int p3, sbyte* p4, int p5, sbyte* p6, int* p7);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int NativeControl(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetAlignment(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CAlignmentKey* p5);
    /// <summary>
    /// ParseToken1 to ParseToken10 each take one UTF-16 string and return an int. KeywordText1 to
    /// KeywordText6 go the other way, from an int to a UTF-16 string pointer.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken1(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken2(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetFill(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CFillKey* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetNumFmt(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CNumFmtKey* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken3(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetFont(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CFontKey* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_fill* BookGetFill(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_font* BookGetFont(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_xf* BookGetXf(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_c* SheetDataGetCell(CT_sheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetClearRange(CT_worksheet* p0, int p1, int p2, int p3, int p4, int p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint GetTempFileNameA(sbyte* p0, sbyte* p1, uint p2, sbyte* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint GetTempPathA(uint p0, sbyte* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CXlsxSheetData* BookGetSheet(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookCopySheet(CXlsxBookData* p0, ushort* p1, int p2, ushort* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookSaveToZip(CXlsxBookData* p0, CXlsxZip* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ZipFinish(CXlsxZip* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity, SpecialName]
    public static extern unsafe CXlsxBookData* BookDataCreate(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity, SpecialName]
    public static extern unsafe CXlsxZip* ZipCreate(CXlsxZip* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ZipOpen(CXlsxZip* p0, ushort* p1, ushort* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern void XTRACE_END();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ZipSave(CXlsxZip* p0, ushort* p1);
    /// <summary>
    /// BookStep1 to BookStep10 all take only the book pointer and return an int status.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep1(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep2(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep3(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetMargins(CT_worksheet* p0, double p1, double p2, double p3, double p4, double p5, double p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetPageSetup(CT_worksheet* p0, int p1, int p2, int p3, int p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep4(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookMoveSheet(CXlsxBookData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* SheetGetName(CXlsxSheetData* p0, ATL.CComBSTR* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetCellOption(CXlsxSheetData* p0, int p1, int p2, int p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetShiftCells(CXlsxSheetData* p0, int p1, int p2, int p3, int p4);
    /// <summary>
    /// SheetAction1 to SheetAction18 all take the sheet pointer plus zero to three ints and return
    /// an int status.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction1(CXlsxSheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction2(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction3(CXlsxSheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction4(CXlsxSheetData* p0, int p1, int p2, int p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction5(CXlsxSheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction6(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction7(CXlsxSheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* GetSheetNameString(ATL.CComBSTR* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* SysAllocStringLen(ushort* p0, uint p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int MultiByteToWideChar(uint p0, uint p1, sbyte* p2, int p3, ushort* p4, int p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* GetColumnStr(ATL.CComBSTR* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint SysStringLen(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int lstrlenW(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int A1toXY(ushort* p0, int* p1, int* p2, int* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetPrinterSettings(CXlsxSheetData* p0, CXlsxPrinterSettingsBin* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* GlobalFree(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int GlobalUnlock(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* GlobalLock(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int PrintDlgA(tagPDA* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe sbyte* lstrcpyA(sbyte* p0, sbyte* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ClosePrinter(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int DocumentPropertiesA(HWND__* p0, void* p1, sbyte* p2, _devicemodeA* p3, _devicemodeA* p4, uint p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int OpenPrinterA(sbyte* p0, void** p1, _PRINTER_DEFAULTSA* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetCenterMode(CT_worksheet* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* SheetGetHeaderText(CXlsxSheetData* p0, ATL.CComBSTR* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* SheetGetFooterText(CXlsxSheetData* p0, ATL.CComBSTR* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep5(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep6(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep7(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_border* BookGetBorder(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int GetTextExtentPoint32W(HDC__* p0, ushort* p1, int p2, tagSIZE* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* SelectObject(HDC__* p0, void* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetPrinterSettings(CXlsxSheetData* p0, CXlsxPrinterSettingsBin* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetGetPageSetup(CT_worksheet* p0, int* p1, int* p2, int* p3, int* p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int wcscmp(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetGetMargins(CT_worksheet* p0, double* p1, double* p2, double* p3, double* p4, double* p5, double* p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction8(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetRange(CXlsxSheetData* p0, int p1, int* p2, int* p3, int* p4, int* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int CellGetValue(CT_c* p0, CXlsxCellValue* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetDataRemoveCell(CT_sheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetDataFindCell(CT_sheetData* p0, int* p1, int* p2, CT_row** p3, CT_c** p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText1(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_numFmt* BookGetNumFmt(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetBreak(CT_worksheet* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetColumnWidth(CXlsxSheetData* p0, int p1, double* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe double _wtof(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_col* SheetGetColumn(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction9(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetRowHeight(CXlsxSheetData* p0, int p1, double* p2, int p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_row* SheetGetRow(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction10(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction11(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction12(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetColumnStyle(CXlsxSheetData* p0, int p1, int* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetGetRowStyle(CXlsxSheetData* p0, int p1, int* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetGetCenterMode(CT_worksheet* p0, int* p1);
    /// <summary>
    /// OpenClipboard, EmptyClipboard, SetClipboardData and CloseClipboard are the Win32 clipboard
    /// calls. Once SetClipboardData succeeds, the clipboard owns the memory handle passed to it,
    /// which is normally one from GlobalAlloc.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int CloseClipboard();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* SetClipboardData(uint p0, void* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int EmptyClipboard();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int OpenClipboard(HWND__* p0);
    /// <summary>
    /// CreateEnhMetaFileA returns a recording device context. CloseEnhMetaFile ends recording and
    /// returns the metafile handle, which is later released with DeleteEnhMetaFile.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe HENHMETAFILE__* CloseEnhMetaFile(HDC__* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe HDC__* CreateEnhMetaFileA(HDC__* p0, sbyte* p1, tagRECT* p2, sbyte* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction13(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int NativeControl2(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int NativeControl3();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken4(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken5(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken6(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint hexToUint(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int wcsnicmp(ushort* p0, ushort* p1, uint p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CXlsxDrawValue* SheetGetDrawing(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken7(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken8(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken9(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe HENHMETAFILE__* SetEnhMetaFileBits(uint p0, byte* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int DeleteObject(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int PlayEnhMetaFile(HDC__* p0, HENHMETAFILE__* p1, tagRECT* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ExtSelectClipRgn(HDC__* p0, HRGN__* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe HRGN__* CreateRectRgnIndirect(tagRECT* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SetViewportOrgEx(HDC__* p0, int p1, int p2, tagPOINT* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* GlobalAlloc(uint p0, uint p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAddDrawing(CXlsxSheetData* p0, CXlsxDrawValue* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ParseToken10(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText2(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText3(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText4(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText5(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* KeywordText6(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetRangeAction1(CXlsxSheetData* p0, int p1, int p2, int p3, int p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetDataSetCell(CT_sheetData* p0, int p1, int p2, CXlsxCellValue* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction14(CXlsxSheetData* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetRangeAction2(CXlsxSheetData* p0, int p1, int p2, int p3, int p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetBorder(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CBorderDefine* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetBorder2(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CBorderDefine* p5);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetBorderPart(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CBorderDefine* p5, int p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetBorderPart2(CXlsxSheetData* p0, int p1, int p2, int p3, int p4, CBorderDefine* p5, int p6);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void FreeWideString(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetColumnWidth(CXlsxSheetData* p0, int p1, double p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetRowHeight(CXlsxSheetData* p0, int p1, double p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetName(CXlsxSheetData* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookSetOption(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetSetOption(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep8(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction15(CXlsxSheetData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookSetValue(CXlsxBookData* p0, ushort* p1, double p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int VarBstrCat(ushort* p0, ushort* p1, ushort** p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetHeaderFooter(CT_worksheet* p0, ushort* p1, int p2, int p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction16(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction17(CXlsxSheetData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetDataGetExtent(CT_sheetData* p0, int* p1, int* p2, int p3, int p4);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetSetMode(CT_worksheet* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void XlsxBaseRelease(CXlsxBase* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int FormulaCtrlGetText(CFormulaCtrl* p0, ATL.CComBSTR* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep9(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* BookGetSharedString(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int TxBodySetText(CT_txBody* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* iToBstr(ATL.CComBSTR* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ATL.CComBSTR* dblToBstr(ATL.CComBSTR* p0, double p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* _i64tow(long p0, ushort* p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetDeleteColumn(CT_worksheet* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int WorksheetDeleteRow(CT_worksheet* p0, int p1, int p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe CT_rgbColor* BookGetColor(CXlsxBookData* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int BookStep10(CXlsxBookData* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int wcsicmp(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int SheetAction18(CXlsxSheetData* p0);
    /// <summary>
    /// CreateMutexA, WaitForSingleObject and ReleaseMutex are the Win32 mutex calls. A thread has
    /// to release a mutex once for every successful wait on it.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe uint WaitForSingleObject(void* p0, uint p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int ReleaseMutex(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* memmove(void* p0, void* p1, uint p2);
    /// <summary>
    /// malloc and free back every pointer array below: their slot buffers are released with free in
    /// the Destruct, SetCount and Grow helpers, never with FreeBuffer.
    /// </summary>
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* malloc(uint p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void __CxxUnregisterExceptionObject(void* p0, int p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int __CxxRegisterExceptionObject(void* p0, void* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int __CxxQueryExceptionSize();
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int __CxxDetectRethrow(void* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int __CxxExceptionFilter(void* p0, void* p1, int p2, void* p3);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe sbyte* _gcvt(double p0, int p1, sbyte* p2);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe ushort* wcscat(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int _wcsicmp(ushort* p0, ushort* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern double fabs(double p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int _wtol(ushort* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe double modf(double p0, double* p1);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe int atol(sbyte* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern ushort towupper(ushort p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int iswalpha(ushort p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe double atof(sbyte* p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern double floor(double p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern int labs(int p0);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
    public static extern unsafe void GetLocalTime(_SYSTEMTIME* p0);

    /// <summary>
    /// Font enumeration callback. lprm carries the address of a caller-owned LOGFONTA as a 32-bit
    /// integer, and the reported font is copied into it whole; 60 bytes is the size of LOGFONTA.
    /// lpntm and dwType are ignored. Returning 0 tells the enumerating API to stop, so only the
    /// first font reported is kept.
    /// </summary>
    public static unsafe int EnumFontsProc(tagLOGFONTA* lpnlf, tagTEXTMETRICA* lpntm, uint dwType, int lprm)
    {
        // Turning the int back into a pointer works only where pointers are 32 bits wide, as the
        // rest of this code also assumes.
        tagLOGFONTA* target = (tagLOGFONTA*) lprm;
        memcpy(target, lpnlf, 60);
        return 0;
    }

    /// <summary>
    /// Writes a default width and length for a paper-size code into the two out parameters, which
    /// are written on every path. The switch runs on lPaperType minus one, so code 1 lands in case
    /// 0. Codes 1 to 41, 43, 45 and 46 have their own pair. Codes 42 and 44 have no case, and they,
    /// zero, negative codes and any code above 46 all take the default pair. Several codes share a
    /// pair, and some pairs are another pair with width and length swapped.
    /// </summary>
    public static unsafe void _GetDefPaperSize(int lPaperType, short* pPaperWidth, short* pPaperLength)
    {
        // Subtracting one turns the code into a zero-based label. An lPaperType of int.MinValue
        // wraps on the subtraction to int.MaxValue and so takes the default.
        switch ((lPaperType - 1))
        {
            case 0:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xaf2;
                break;

            case 1:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xaf2;
                break;

            // Cases 2 and 3 hold the same two numbers in opposite order, and case 0x10 repeats
            // case 2.
            case 2:
                *pPaperWidth = 0xaf2;
                *pPaperLength = 0x10e6;
                break;

            case 3:
                *pPaperWidth = 0x10e6;
                *pPaperLength = 0xaf2;
                break;

            case 4:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xde4;
                break;

            case 5:
                *pPaperWidth = 0x575;
                *pPaperLength = 0x86f;
                break;

            case 6:
                *pPaperWidth = 0x731;
                *pPaperLength = 0xa6b;
                break;

            case 7:
                *pPaperWidth = 0xb9a;
                *pPaperLength = 0x1068;
                break;

            case 8:
                *pPaperWidth = 0x834;
                *pPaperLength = 0xb9a;
                break;

            case 9:
                *pPaperWidth = 0x834;
                *pPaperLength = 0xb9a;
                break;

            case 10:
                *pPaperWidth = 0x5c8;
                *pPaperLength = 0x834;
                break;

            case 11:
                *pPaperWidth = 0x9c4;
                *pPaperLength = 0xdd4;
                break;

            case 12:
                *pPaperWidth = 0x71c;
                *pPaperLength = 0xa0a;
                break;

            case 13:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xce6;
                break;

            case 14:
                *pPaperWidth = 0x866;
                *pPaperLength = 0xabe;
                break;

            case 15:
                *pPaperWidth = 0x9ec;
                *pPaperLength = 0xde4;
                break;

            case 0x10:
                *pPaperWidth = 0xaf2;
                *pPaperLength = 0x10e6;
                break;

            case 0x11:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xaf2;
                break;

            case 0x12:
                *pPaperWidth = 0x3d8;
                *pPaperLength = 0x8ce;
                break;

            case 0x13:
                *pPaperWidth = 0x417;
                *pPaperLength = 0x96d;
                break;

            case 20:
                *pPaperWidth = 0x477;
                *pPaperLength = 0xa4b;
                break;

            case 0x15:
                *pPaperWidth = 0x4b6;
                *pPaperLength = 0xaf2;
                break;

            case 0x16:
                *pPaperWidth = 0x4f6;
                *pPaperLength = 0xb69;
                break;

            case 0x17:
                *pPaperWidth = 0x10e6;
                *pPaperLength = 0x15d4;
                break;

            case 0x18:
                *pPaperWidth = 0x15d4;
                *pPaperLength = 0x21bc;
                break;

            case 0x19:
                *pPaperWidth = 0x21bc;
                *pPaperLength = 0x2ba8;
                break;

            case 0x1a:
                *pPaperWidth = 0x44c;
                *pPaperLength = 0x898;
                break;

            case 0x1b:
                *pPaperWidth = 0x654;
                *pPaperLength = 0x8f2;
                break;

            case 0x1c:
                *pPaperWidth = 0xca8;
                *pPaperLength = 0x11e4;
                break;

            case 0x1d:
                *pPaperWidth = 0x8f2;
                *pPaperLength = 0xca8;
                break;

            case 30:
                *pPaperWidth = 0x474;
                *pPaperLength = 0x654;
                break;

            case 0x1f:
                *pPaperWidth = 0x474;
                *pPaperLength = 0x8f2;
                break;

            case 0x20:
                *pPaperWidth = 0x9c4;
                *pPaperLength = 0xdca;
                break;

            case 0x21:
                *pPaperWidth = 0x6e0;
                *pPaperLength = 0x9c4;
                break;

            case 0x22:
                *pPaperWidth = 0x6e0;
                *pPaperLength = 0x4e2;
                break;

            case 0x23:
                *pPaperWidth = 0x44c;
                *pPaperLength = 0x8fc;
                break;

            case 0x24:
                *pPaperWidth = 0x3d8;
                *pPaperLength = 0x771;
                break;

            case 0x25:
                *pPaperWidth = 0x6b2;
                *pPaperLength = 0x673;
                break;

            case 0x26:
                *pPaperWidth = 0xec2;
                *pPaperLength = 0xaf2;
                break;

            case 0x27:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xbe8;
                break;

            case 0x28:
                *pPaperWidth = 0x86f;
                *pPaperLength = 0xce6;
                break;

            // The labels jump from 0x28 to 0x2a and then to 0x2c, so 0x29 and 0x2b (codes 42 and
            // 44) fall through to the default.
            case 0x2a:
                *pPaperWidth = 0x3e8;
                *pPaperLength = 0x5c8;
                break;

            case 0x2c:
                *pPaperWidth = 0x9ec;
                *pPaperLength = 0xaf2;
                break;

            case 0x2d:
                *pPaperWidth = 0xee2;
                *pPaperLength = 0xaf2;
                break;

            // Any code without a case gets this pair, the same one cases 8 and 9 give.
            default:
                *pPaperWidth = 0x834;
                *pPaperLength = 0xb9a;
                break;
        }
    }

    /// <summary>
    /// Constructs a CFileIO in place. FileIOInit sets up the block cache first, and then a non-null
    /// name is opened with the given create and access flags. A null name leaves the reader closed
    /// with its open flag at zero, ready for a later FileIOOpen. Returns self so construction can
    /// be chained, like the other Construct helpers here.
    /// </summary>
    [SpecialName]
    public static unsafe CFileIO* FileIOConstruct(CFileIO* self, sbyte* lpFileName, uint dwCreate, uint dwAccess)
    {
        FileIOInit(self);
        if (lpFileName != null)
        {
            FileIOOpen(self, lpFileName, dwCreate, dwAccess);
        }
        return self;
    }

    /// <summary>
    /// Same as the ANSI overload but for a UTF-16 name. The matching FileIOOpen overload is chosen
    /// by the pointer type.
    /// </summary>
    [SpecialName]
    public static unsafe CFileIO* FileIOConstruct(CFileIO* self, ushort* lpFileName, uint dwCreate, uint dwAccess)
    {
        FileIOInit(self);
        if (lpFileName != null)
        {
            FileIOOpen(self, lpFileName, dwCreate, dwAccess);
        }
        return self;
    }

    /// <summary>
    /// Lays out the reader. +0 is the error code, +4 the file handle, +8 the open flag, +12 the
    /// slot count, +16 the slot buffer and +28 the read position. +20 acts as the end of data in
    /// FileIORead and FileIOSeek, and +24 and +32 are zeroed as well. The slot count is fixed at
    /// 0x10, and each slot takes 0x2005 bytes, so 16 × 0x2005 = 131,152 bytes are allocated.
    /// </summary>
    public static unsafe void FileIOInit(CFileIO* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 12) = 0x10;
        // The size is read back from +12 rather than written as a constant, so changing the slot
        // count set just above changes both this allocation and the memset below.
        tagBLOCKBUF* blocks = (tagBLOCKBUF*) AllocBuffer((uint) (*(int*) ((byte*) self + 12) * 0x2005));
        *(tagBLOCKBUF**) ((byte*) self + 16) = blocks;
        *(int*) ((byte*) self + 20) = 0;
        *(int*) ((byte*) self + 24) = 0;
        *(int*) ((byte*) self + 28) = 0;
        *(int*) ((byte*) self + 32) = 0;
        // Zeroing puts every slot in a known state before any block is loaded, including the five
        // bytes past each 0x2000-byte data area.
        memset(*(void**) ((byte*) self + 16), 0, (uint) (*(int*) ((byte*) self + 12) * 0x2005));
    }

    /// <summary>
    /// Closes first, so the cached slots are flushed through FileIOFlushBlock while the slot buffer
    /// still exists, and only then releases the buffer. Swapping the two calls would flush from
    /// freed memory.
    /// </summary>
    public static unsafe void FileIODestruct(CFileIO* self)
    {
        FileIOClose(self);
        FreeBuffer(*(void**) ((byte*) self + 16));
    }

    /// <summary>
    /// Does nothing unless the open flag at +8 is set, so calling it a second time, or on a reader
    /// that was never opened, changes nothing.
    /// </summary>
    public static unsafe void FileIOClose(CFileIO* self)
    {
        if (*(int*) ((byte*) self + 8) != 0)
        {
            *(int*) self = 0;
            // The error field was reset just before this loop, so it ends at 0 only if every flush
            // succeeds. Every slot index is flushed, and a failed flush records 0x10004 but the
            // loop goes on, so later slots are still flushed and the handle is still closed.
            for (int i = 0; i < *(int*) ((byte*) self + 12); i++)
            {
                if (FileIOFlushBlock(self, i) == 0)
                {
                    *(int*) self = 0x10004;
                }
            }
            // A zero handle is skipped. In both cases the handle and the open flag are then
            // cleared, so later reads and seeks report the not-open code 0x10003.
            if (*(void**) ((byte*) self + 4) != null)
            {
                CloseHandle(*(void**) ((byte*) self + 4));
            }
            *(int*) ((byte*) self + 4) = 0;
            *(int*) ((byte*) self + 8) = 0;
        }
    }

    /// <summary>
    /// Maps a seek mode onto the three modes FileIOSeek accepts. 0, 1 and 2 pass through unchanged
    /// and every other value becomes 0, so a mode of 7 turns into an absolute seek. self is not
    /// read.
    /// </summary>
    public static unsafe uint FileIOSeekMode(CFileIO* self, uint mod)
    {
        switch (mod)
        {
            case 0:
                return 0;

            case 1:
                return 1;

            case 2:
                return 2;
        }
        return 0;
    }

    /// <summary>
    /// Moves the read position at +28 without touching the file or the cache; the next FileIORead
    /// loads whatever block the new position falls in. Mode 0 sets the position to nOff, mode 1
    /// adds nOff to it, and mode 2 sets it to the end value at +20 minus nOff. On success it
    /// returns the new position with the error reset to 0. It returns 0 with 0x10003 when not open
    /// and 0 with 0x10005 for an unknown mode. A position of 0 and a failure both return 0, so only
    /// the error field tells them apart.
    /// </summary>
    public static unsafe int FileIOSeek(CFileIO* self, int nOff, uint dwMode)
    {
        if (*(int*) ((byte*) self + 8) == 0)
        {
            *(int*) self = 0x10003;
            return 0;
        }
        switch (dwMode)
        {
            case 0:
                *(int*) ((byte*) self + 28) = nOff;
                break;

            case 1:
                *(int*) ((byte*) self + 28) += nOff;
                break;

            // Mode 2 counts nOff back from the end: with 1000 at +20, an nOff of 50 puts the
            // position at 950. No mode clamps the result, so a position past the end is stored as
            // given and makes the next FileIORead fail with 0x10001.
            case 2:
                *(int*) ((byte*) self + 28) = *(int*) ((byte*) self + 20) - nOff;
                break;

            default:
                *(int*) self = 0x10005;
                return 0;
        }
        *(int*) self = 0;
        return *(int*) ((byte*) self + 28);
    }

    /// <summary>
    /// Copies up to nSize bytes from the current position into lpBuf through the block cache and
    /// advances the position by what it copied. The request is first cut so it stops at the end of
    /// data. Each pass then asks FileIOLoadBlock for the slot holding block position / 0x2000 and
    /// copies from position % 0x2000, never past that block's end. Returns the byte count with
    /// error 0. On failure it returns 0 with 0x10003 (not open), 0x10001 (at or past the end) or
    /// 0x10002 (block load failed).
    /// </summary>
    public static unsafe int FileIORead(CFileIO* self, void* lpBuf, int nSize)
    {
        if (*(int*) ((byte*) self + 8) == 0)
        {
            *(int*) self = 0x10003;
            return 0;
        }
        if (*(int*) ((byte*) self + 28) >= *(int*) ((byte*) self + 20))
        {
            *(int*) self = 0x10001;
            return 0;
        }
        // The request is trimmed to what is left: with the end at 100, position 90 and nSize 25,
        // nSize becomes 10.
        if ((*(int*) ((byte*) self + 28) + nSize) > *(int*) ((byte*) self + 20))
        {
            nSize = *(int*) ((byte*) self + 20) - *(int*) ((byte*) self + 28);
        }
        int total = 0;
        byte* dest = (byte*) lpBuf;
        while (nSize != 0)
        {
            // FileIOLoadBlock receives the file block number and returns the slot index caching
            // it, or -1. The slot index, not the block number, selects the 0x2005-byte stride into
            // the buffer.
            int index = FileIOLoadBlock(self, *(int*) ((byte*) self + 28) / 0x2000);
            // A failure in a later pass still returns 0, even though earlier passes already copied
            // bytes into lpBuf and moved the position past them.
            if (index == -1)
            {
                *(int*) self = 0x10002;
                return 0;
            }
            int offset = *(int*) ((byte*) self + 28) % 0x2000;
            // A copy never crosses a block boundary. For example, position 0x1FFE with nSize 5
            // copies 2 bytes from block 0; the next pass starts at 0x2000 and copies the remaining
            // 3 from block 1 at offset 0.
            int count = ((0x2000 - offset) < nSize) ? (0x2000 - offset) : nSize;
            // A negative offset comes only from a negative position, because C# % keeps the sign
            // of its left operand; such a position is reported with the block-load code.
            if ((index < 0) || (offset < 0))
            {
                *(int*) self = 0x10002;
                return 0;
            }
            memcpy(dest, *(byte**) ((byte*) self + 16) + index * 0x2005 + offset, (uint) count);
            dest += count;
            *(int*) ((byte*) self + 28) += count;
            nSize -= count;
            total += count;
        }
        *(int*) self = 0;
        return total;
    }

    /// <summary>
    /// Reads one line of single-byte text into lpBuf with one FileIORead call per byte. It stops at
    /// CR, LF, the end of data or nSize - 1 bytes, and always leaves a terminating zero. Returns
    /// the line length from lstrlenA without the line end, or -1 when nothing was read: at the end
    /// of data, or when nSize is 1 or less. Example: with "AB\r\nC" ahead and nSize 16, it reads A,
    /// B and CR, skips one more byte, puts a zero over the CR and returns 2, with the position left
    /// at C.
    /// </summary>
    public static unsafe int FileIOReadLine(CFileIO* self, void* lpBuf, int nSize)
    {
        *(int*) self = 0;
        byte* dest = (byte*) lpBuf;
        int count = 0;
        // The whole buffer is zeroed up front, so when the loop stops at the size limit or at the
        // end of data, dest already points at a zero byte.
        memset(lpBuf, 0, (uint) nSize);
        while (count < (nSize - 1))
        {
            // A short read ends the line. FileIORead's error field then tells the end of data
            // apart from a failed block load.
            if (FileIORead(self, dest, 1) != 1)
            {
                break;
            }
            count++;
            // The line-end byte is counted, so a line holding only CR or LF gives count 1 and
            // returns 0 rather than the -1 reserved for the end of data.
            if (dest[0] == 13 || dest[0] == 10)
            {
                break;
            }
            dest++;
        }
        if (count == 0)
        {
            return -1;
        }
        // After a CR, one more byte is passed over by a relative seek without being read, so a CR
        // LF pair is consumed as one line end.
        if (dest[0] == 13)
        {
            FileIOSeek(self, 1, 1);
        }
        // Overwrites the CR or LF with the terminator. On the other exits this byte is already
        // zero from the memset.
        dest[0] = 0;
        return lstrlenA((sbyte*) lpBuf);
    }

    /// <summary>
    /// Swaps a pointer atomically by handing both the slot and the new value to the 32-bit
    /// InterlockedExchange, and returns the previous pointer. This matches the 4-byte pointers the
    /// rest of this code assumes.
    /// </summary>
    public static unsafe void* InterlockedExchangePointer(void** pp, void* pNew)
    {
        return (void*) InterlockedExchange((int*) pp, (int) pNew);
    }

    /// <summary>
    /// Returns the constant 3 on every call.
    /// </summary>
    public static uint GetDefaultValue()
    {
        return 3;
    }

    /// <summary>
    /// Stores the HRESULT in the first four bytes, the only field this constructor sets.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CAtlException* AtlExceptionConstruct(ATL.CAtlException* self, int hr)
    {
        *(int*) self = hr;
        return self;
    }

    /// <summary>
    /// Zeroes the first 0x18 (24) bytes, the size of a critical section on 32-bit Windows. The
    /// section cannot be entered until CriticalSectionInit has run on it.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComCriticalSection* CriticalSectionConstruct(ATL.CComCriticalSection* self)
    {
        memset(self, 0, 0x18);
        return self;
    }

    /// <summary>
    /// Initializes the critical section and turns a structured exception raised by
    /// InitializeCriticalSection into an HRESULT instead of letting it escape. The result is 0 on
    /// success, one fixed negative code when the exception code equals -1073741801, and another
    /// negative code for any other exception.
    /// </summary>
    public static unsafe int CriticalSectionInit(ATL.CComCriticalSection* self)
    {
        int result = 0;
        try
        {
            InitializeCriticalSection((_RTL_CRITICAL_SECTION*) self);
        }
        catch
        {
            if (-1073741801 == Marshal.GetExceptionCode())
            {
                result = -2147024882;
            }
            else
            {
                result = -2147467259;
            }
        }
        return result;
    }

    /// <summary>
    /// Copy-constructs a BSTR wrapper from another wrapper through ComBstrCopy. A null source gives
    /// a null copy with no error. A non-null source that yields null is treated as an allocation
    /// failure and thrown as an HRESULT through ThrowHResult.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrConstruct(ATL.CComBSTR* self, ATL.CComBSTR* src)
    {
        *(ushort**) self = ComBstrCopy(src);
        if (!ComBstrIsNull(src) && *(ushort**) self == null)
        {
            ThrowHResult(-2147024882);
        }
        return self;
    }

    /// <summary>
    /// True only when no BSTR is held; an allocated empty string counts as not null.
    /// </summary>
    public static unsafe bool ComBstrIsNull(ATL.CComBSTR* self)
    {
        return (*(ushort**) self == null);
    }

    /// <summary>
    /// A negative HRESULT, meaning failure, is raised through _com_issue_error. Zero and every
    /// positive success code return quietly.
    /// </summary>
    public static void CheckHResult(int hr)
    {
        if (hr < 0)
        {
            _com_issue_error(hr);
        }
    }

    /// <summary>
    /// All the work is done in CellsSetPosition; x, y and RelativFlg are passed through unchanged.
    /// </summary>
    [SpecialName]
    public static unsafe CCells* CellsConstruct(CCells* self, int x, int y, int RelativFlg)
    {
        CellsSetPosition(self, x, y, RelativFlg);
        return self;
    }

    /// <summary>
    /// Resets the formula area at index pos in the pointer array held at byte 2 of the control.
    /// When pos is at or past the count, it changes nothing and returns 0. Otherwise it sets +1 to
    /// -1, the first byte to 143 and byte +33 to 1, adjusts two 16-bit counters at +29 and +31, and
    /// returns 1. A negative pos passes the count test but becomes a huge unsigned index, so
    /// FormulaAreaArrayGetAt throws.
    /// </summary>
    public static unsafe int FormulaCtrlResetArea(CFormulaCtrl* self, int pos)
    {
        ATL.FormulaAreaPtrArray* areas = (ATL.FormulaAreaPtrArray*) ((byte*) self + 2);
        int count = (int) FormulaAreaArrayGetCount(areas);
        if (count <= pos)
        {
            return 0;
        }
        CFormulaArea* area = *FormulaAreaArrayGetAt(areas, (uint) pos);
        *(int*) ((byte*) area + 1) = -1;
        *(sbyte*) area = unchecked((sbyte) 143);
        *(sbyte*) ((byte*) area + 33) = 1;
        // For an area after the first, one unit moves from the +29 counter to the +31 counter
        // while +29 is above zero; for example, +29 = 3 and +31 = 1 become 2 and 2.
        if ((pos > 0) && (*(short*) ((byte*) area + 29) > 0))
        {
            *(short*) ((byte*) area + 29) = (short) (*(short*) ((byte*) area + 29) - 1);
            *(short*) ((byte*) area + 31) = (short) (*(short*) ((byte*) area + 31) + 1);
        }
        // The first area only gains one in +31 and its +29 counter is left alone. count > 0 always
        // holds here, because count > pos was already checked.
        if ((pos == 0) && (count > 0))
        {
            *(short*) ((byte*) area + 31) = (short) (*(short*) ((byte*) area + 31) + 1);
        }
        return 1;
    }

    /// <summary>
    /// Puts a cell value into its empty state: +0 = 1, the double at +12 = -1.0, the int at +20 and
    /// the 64-bit value at +24 = -1, +32 = 0, +36 = -1 and +40 = 0. Bytes 4 to 11 are not written,
    /// so they keep whatever the caller's memory held.
    /// </summary>
    public static unsafe void CellValueInit(CXlsxCellValue* self)
    {
        *(int*) self = 1;
        *(double*) ((byte*) self + 12) = -1.0;
        *(int*) ((byte*) self + 32) = 0;
        *(int*) ((byte*) self + 20) = -1;
        *(long*) ((byte*) self + 24) = -1L;
        *(int*) ((byte*) self + 36) = -1;
        *(int*) ((byte*) self + 40) = 0;
    }

    /// <summary>
    /// Zeroes the two leading ints only; anything after byte 8 is left as it was.
    /// </summary>
    [SpecialName]
    public static unsafe CXlsxPrinterSettingsBin* PrinterSettingsBinConstruct(CXlsxPrinterSettingsBin* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        return self;
    }

    [SpecialName]
    public static unsafe CXlsxDrawPos* DrawPosConstruct(CXlsxDrawPos* self)
    {
        DrawPosClear(self);
        return self;
    }

    /// <summary>
    /// All four ints are set to -1, not 0, whereas DrawStyleRefClear and the other Clear helpers
    /// here write zeros.
    /// </summary>
    public static unsafe void DrawPosClear(CXlsxDrawPos* self)
    {
        *(int*) ((byte*) self + 12) = -1;
        *(int*) ((byte*) self + 8) = -1;
        *(int*) ((byte*) self + 4) = -1;
        *(int*) self = -1;
    }

    [SpecialName]
    public static unsafe CXlsxDrawStyle_Ref* DrawStyleRefConstruct(CXlsxDrawStyle_Ref* self)
    {
        DrawStyleRefClear(self);
        return self;
    }

    /// <summary>
    /// Clears all five ints (20 bytes), the same stride DrawStyleConstruct uses to step between its
    /// four records.
    /// </summary>
    public static unsafe void DrawStyleRefClear(CXlsxDrawStyle_Ref* self)
    {
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) self = 0;
        *(int*) ((byte*) self + 16) = 0;
    }

    /// <summary>
    /// Four CXlsxDrawStyle_Ref records sit at 20-byte steps (0, 20, 40, 60). Each is constructed,
    /// which already zeroes it, and DrawStyleClear then zeroes them once more, so the result is 80
    /// zero bytes.
    /// </summary>
    [SpecialName]
    public static unsafe CXlsxDrawStyle* DrawStyleConstruct(CXlsxDrawStyle* self)
    {
        DrawStyleRefConstruct((CXlsxDrawStyle_Ref*) self);
        DrawStyleRefConstruct((CXlsxDrawStyle_Ref*) ((byte*) self + 20));
        DrawStyleRefConstruct((CXlsxDrawStyle_Ref*) ((byte*) self + 40));
        DrawStyleRefConstruct((CXlsxDrawStyle_Ref*) ((byte*) self + 60));
        DrawStyleClear(self);
        return self;
    }

    /// <summary>
    /// Clears the same four records. DrawValueClear calls this for the style block at +360 of a
    /// drawing value.
    /// </summary>
    public static unsafe void DrawStyleClear(CXlsxDrawStyle* self)
    {
        DrawStyleRefClear((CXlsxDrawStyle_Ref*) self);
        DrawStyleRefClear((CXlsxDrawStyle_Ref*) ((byte*) self + 20));
        DrawStyleRefClear((CXlsxDrawStyle_Ref*) ((byte*) self + 40));
        DrawStyleRefClear((CXlsxDrawStyle_Ref*) ((byte*) self + 60));
    }

    [SpecialName]
    public static unsafe CXlsxDrawScene3d_rot* Scene3dRotConstruct(CXlsxDrawScene3d_rot* self)
    {
        Scene3dRotClear(self);
        return self;
    }

    /// <summary>
    /// Zeroes the three ints at 0, 4 and 8.
    /// </summary>
    public static unsafe void Scene3dRotClear(CXlsxDrawScene3d_rot* self)
    {
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) self = 0;
    }

    [SpecialName]
    public static unsafe CXlsxDrawSp3d* Sp3dConstruct(CXlsxDrawSp3d* self)
    {
        Sp3dClear(self);
        return self;
    }

    /// <summary>
    /// Zeroes six ints covering bytes 0 to 23.
    /// </summary>
    public static unsafe void Sp3dClear(CXlsxDrawSp3d* self)
    {
        *(int*) ((byte*) self + 4) = 0;
        *(int*) self = 0;
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 20) = 0;
        *(int*) ((byte*) self + 16) = 0;
    }

    /// <summary>
    /// Frees only the BSTR held at +4 of the fill.
    /// </summary>
    public static unsafe void SolidFillDestruct(CXlsxDrawSolidFill* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) ((byte*) self + 4));
    }

    /// <summary>
    /// Deletes every non-null gradient stop in the pointer array at +44, then empties the array.
    /// The deletes have to come first: GsArrayCallDestructors, which RemoveAll reaches, has an
    /// empty loop body and frees none of the stops, so emptying first would lose the only pointers
    /// to them.
    /// </summary>
    public static unsafe void GradFillDestroyList(CXlsxDrawGradFill* self)
    {
        ATL.GradFillGsPtrArray* list = (ATL.GradFillGsPtrArray*) ((byte*) self + 44);
        int count = (int) GsArrayGetCount(list);
        for (int i = 0; i < count; i++)
        {
            // The count is read once before the loop and i stays below it, so the bounds check in
            // GsArrayGetAt does not throw here.
            CXlsxDrawGradFillGs* element = *GsArrayGetAt(list, (uint) i);
            if (element != null)
            {
                GradFillGsDelete(element, 1);
            }
        }
        GsArrayRemoveAll(list);
    }

    /// <summary>
    /// Scalar deleting destructor. It always runs GradFillGsDestruct, but frees the memory with
    /// delete only when bit 0 of flags is set, so flags 0 destroys an object whose storage belongs
    /// to someone else. Returns self in both cases, which after a delete is a freed address.
    /// </summary>
    public static unsafe void* GradFillGsDelete(CXlsxDrawGradFillGs* self, uint flags)
    {
        GradFillGsDestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    /// <summary>
    /// Frees the BSTR at +4 of the stop.
    /// </summary>
    public static unsafe void GradFillGsDestruct(CXlsxDrawGradFillGs* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) ((byte*) self + 4));
    }

    /// <summary>
    /// Frees the BSTR held at offset 0 of the font record.
    /// </summary>
    public static unsafe void TxBodyFontDestruct(CXlsxDrawTxBody_font* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) self);
    }

    /// <summary>
    /// Same delete-then-empty pattern as GradFillDestroyList, applied to the run array at the start
    /// of the paragraph. The runs are deleted before RunArrayRemoveAll drops the pointers.
    /// </summary>
    public static unsafe void TxBodyParagraphDestroyRuns(CXlsxDrawTxBody_p* self)
    {
        ATL.TxBodyRunPtrArray* list = (ATL.TxBodyRunPtrArray*) self;
        int count = (int) RunArrayGetCount(list);
        for (int i = 0; i < count; i++)
        {
            CXlsxDrawTxBody_r* element = *RunArrayElementAt(list, (uint) i);
            if (element != null)
            {
                TxBodyRunDelete(element, 1);
            }
        }
        RunArrayRemoveAll(list);
    }

    /// <summary>
    /// Scalar deleting destructor for a run: it destructs every time and frees only when bit 0 of
    /// flags is set.
    /// </summary>
    public static unsafe void* TxBodyRunDelete(CXlsxDrawTxBody_r* self, uint flags)
    {
        TxBodyRunDestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    /// <summary>
    /// Zeroes nine ints from +16 to +48 and clears the embedded run at +52. Bytes 0 to 15, where
    /// TxBodyDestroyParagraphs finds its paragraph array, are not touched, so clearing a text body
    /// neither frees nor forgets its paragraphs.
    /// </summary>
    public static unsafe void TxBodyClear(CXlsxDrawTxBody* self)
    {
        *(int*) ((byte*) self + 32) = 0;
        *(int*) ((byte*) self + 24) = 0;
        *(int*) ((byte*) self + 20) = 0;
        *(int*) ((byte*) self + 16) = 0;
        *(int*) ((byte*) self + 48) = 0;
        *(int*) ((byte*) self + 40) = 0;
        *(int*) ((byte*) self + 44) = 0;
        *(int*) ((byte*) self + 36) = 0;
        *(int*) ((byte*) self + 28) = 0;
        TxBodyRunClear((CXlsxDrawTxBody_r*) ((byte*) self + 52));
    }

    /// <summary>
    /// Same delete-then-empty pattern for the paragraph array at offset 0 of the text body. Each
    /// paragraph is deleted with flag 1 before ParagraphArrayRemoveAll releases the slot buffer.
    /// </summary>
    public static unsafe void TxBodyDestroyParagraphs(CXlsxDrawTxBody* self)
    {
        ATL.TxBodyParagraphPtrArray* list = (ATL.TxBodyParagraphPtrArray*) self;
        int count = (int) ParagraphArrayGetCount(list);
        for (int i = 0; i < count; i++)
        {
            CXlsxDrawTxBody_p* element = *ParagraphArrayElementAt(list, (uint) i);
            if (element != null)
            {
                TxBodyParagraphDelete(element, 1);
            }
        }
        ParagraphArrayRemoveAll(list);
    }

    /// <summary>
    /// Scalar deleting destructor for a paragraph: it destructs every time and frees only when bit
    /// 0 of flags is set.
    /// </summary>
    public static unsafe void* TxBodyParagraphDelete(CXlsxDrawTxBody_p* self, uint flags)
    {
        TxBodyParagraphDestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    /// <summary>
    /// Empty body: destroying the list does not free its guides, which AvLstDestroyGuides alone
    /// releases.
    /// </summary>
    public static unsafe void AvLstDestruct(CXlsxDrawAvLst* self)
    {
    }

    /// <summary>
    /// Same delete-then-empty pattern for the guide array at offset 0 of the list.
    /// </summary>
    public static unsafe void AvLstDestroyGuides(CXlsxDrawAvLst* self)
    {
        ATL.AvLstGuidePtrArray* list = (ATL.AvLstGuidePtrArray*) self;
        int count = (int) GuideArrayGetCount(list);
        for (int i = 0; i < count; i++)
        {
            CXlsxDrawAvLst_gd* element = *GuideArrayElementAt(list, (uint) i);
            if (element != null)
            {
                AvLstGuideDelete(element, 1);
            }
        }
        GuideArrayRemoveAll(list);
    }

    /// <summary>
    /// Scalar deleting destructor for a guide: it destructs every time and frees only when bit 0 of
    /// flags is set.
    /// </summary>
    public static unsafe void* AvLstGuideDelete(CXlsxDrawAvLst_gd* self, uint flags)
    {
        AvLstGuideDestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    /// <summary>
    /// Resets a drawing value field by field. The two CXlsxDrawPos records at 0 and 16 become -1, a
    /// run of ints from +48 to +88 becomes 0 except +84, which gets -1. Then the embedded solid
    /// fill (+92), gradient fill (+120), BlipFill (+192), Ln (+292), style (+360) and text body
    /// (+440) are reset through their own Clear helpers.
    /// </summary>
    public static unsafe void DrawValueClear(CXlsxDrawValue* self)
    {
        DrawPosClear((CXlsxDrawPos*) self);
        DrawPosClear((CXlsxDrawPos*) ((byte*) self + 16));
        *(int*) ((byte*) self + 60) = 0;
        *(int*) ((byte*) self + 64) = 0;
        *(int*) ((byte*) self + 80) = 0;
        *(int*) ((byte*) self + 76) = 0;
        *(int*) ((byte*) self + 72) = 0;
        *(int*) ((byte*) self + 68) = 0;
        *(int*) ((byte*) self + 48) = 0;
        *(int*) ((byte*) self + 52) = 0;
        *(int*) ((byte*) self + 56) = 0;
        *(int*) ((byte*) self + 88) = 0;
        *(int*) ((byte*) self + 84) = -1;
        SolidFillClear((CXlsxDrawSolidFill*) ((byte*) self + 92));
        GradFillClear((CXlsxDrawGradFill*) ((byte*) self + 120));
        BlipFillClear((CXlsxDrawBlipFill*) ((byte*) self + 192));
        LnClear((CXlsxDrawLn*) ((byte*) self + 292));
        DrawStyleClear((CXlsxDrawStyle*) ((byte*) self + 360));
        TxBodyClear((CXlsxDrawTxBody*) ((byte*) self + 440));
        *(int*) ((byte*) self + 572) = 0;
        *(int*) ((byte*) self + 568) = 0;
        // The five ints at +592, +596, +600, +604 and +608 get int.MaxValue (0x7fffffff) rather
        // than 0. Bytes 576 to 591 are not written.
        for (int i = 0; i < 5; i++)
        {
            *(int*) ((byte*) self + 592 + i * 4) = 0x7fffffff;
        }
        *(int*) ((byte*) self + 612) = 0;
        *(int*) ((byte*) self + 616) = 0;
    }

    /// <summary>
    /// Layout: a flag word at 0, the RGB value at +4, theme at +8, indexed at +12, an int at +16
    /// and a double at +20, 28 bytes in all. Every field starts at zero, so no flag is set.
    /// </summary>
    [SpecialName]
    public static unsafe CColorDefine* ColorDefineConstruct(CColorDefine* self)
    {
        *(int*) ((byte*) self + 16) = 0;
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) self = 0;
        *(double*) ((byte*) self + 20) = 0.0;
        return self;
    }

    /// <summary>
    /// Sets flag bit 1 and stores the value at +4. The setters only OR their own bit in and never
    /// clear the others, so SetRgb followed by SetTheme leaves the flags at 3 with both values
    /// stored.
    /// </summary>
    public static unsafe void ColorDefineSetRgb(CColorDefine* self, uint param)
    {
        *(int*) self |= 1;
        *(int*) ((byte*) self + 4) = (int) param;
    }

    /// <summary>
    /// Sets flag bit 4 and stores the value at +12.
    /// </summary>
    public static unsafe void ColorDefineSetIndexed(CColorDefine* self, uint param)
    {
        *(int*) self |= 4;
        *(int*) ((byte*) self + 12) = (int) param;
    }

    /// <summary>
    /// Sets flag bit 2 and stores the value at +8.
    /// </summary>
    public static unsafe void ColorDefineSetTheme(CColorDefine* self, uint param)
    {
        *(int*) self |= 2;
        *(int*) ((byte*) self + 8) = (int) param;
    }

    [SpecialName]
    public static unsafe CAlignmentKey* AlignmentKeyConstruct(CAlignmentKey* self)
    {
        AlignmentKeyClear(self);
        return self;
    }

    /// <summary>
    /// Clears all ten ints (40 bytes), the span XFKeyConstruct reserves for the alignment key at
    /// +32.
    /// </summary>
    public static unsafe void AlignmentKeyClear(CAlignmentKey* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 16) = 0;
        *(int*) ((byte*) self + 20) = 0;
        *(int*) ((byte*) self + 24) = 0;
        *(int*) ((byte*) self + 28) = 0;
        *(int*) ((byte*) self + 32) = 0;
        *(int*) ((byte*) self + 36) = 0;
    }

    [SpecialName]
    public static unsafe CProtectionKey* ProtectionKeyConstruct(CProtectionKey* self)
    {
        ProtectionKeyClear(self);
        return self;
    }

    /// <summary>
    /// +0 starts at 1, not 0, and the two ints after it are 0.
    /// </summary>
    public static unsafe void ProtectionKeyClear(CProtectionKey* self)
    {
        *(int*) self = 1;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
    }

    /// <summary>
    /// Reads the count of the child pointer array embedded at byte 0x2e (46) of the object.
    /// </summary>
    public static unsafe int XlsxBaseGetChildCount(CXlsxBase* self)
    {
        uint count = BaseArrayGetCount((ATL.XlsxBasePtrArray*) ((byte*) self + 0x2e));
        return (int) count;
    }

    /// <summary>
    /// Returns child 0, or null when there are none. Checking the count first avoids the throw
    /// BaseArrayGetAt raises for index 0 of an empty array.
    /// </summary>
    public static unsafe CXlsxBase* XlsxBaseGetFirstChild(CXlsxBase* self)
    {
        if (XlsxBaseGetChildCount(self) != 0)
        {
            return *BaseArrayGetAt((ATL.XlsxBasePtrArray*) ((byte*) self + 0x2e), 0);
        }
        return null;
    }

    /// <summary>
    /// Sets +12 to -1 and +16 to 0; bytes 0 to 11 are not touched.
    /// </summary>
    public static unsafe void DefinedNameKeyClear(CDefinedNameKey* self)
    {
        *(int*) ((byte*) self + 12) = -1;
        *(int*) ((byte*) self + 16) = 0;
    }

    /// <summary>
    /// The color record sits at +4, after a leading int at 0 that is set to 0 once the color is
    /// built.
    /// </summary>
    [SpecialName]
    public static unsafe CBorderDefine* BorderDefineConstruct(CBorderDefine* self)
    {
        ColorDefineConstruct((CColorDefine*) ((byte*) self + 4));
        *(int*) self = 0;
        return self;
    }

    /// <summary>
    /// Only the embedded color at +56 is initialized; bytes 0 to 55 keep whatever they held.
    /// </summary>
    [SpecialName]
    public static unsafe CFontDefine* FontDefineConstruct(CFontDefine* self)
    {
        ColorDefineConstruct((CColorDefine*) ((byte*) self + 56));
        return self;
    }

    /// <summary>
    /// FillDefineConstruct builds the two colors at +56 and +84, 28 bytes each and ending at 112 =
    /// 0x70, and memset then zeroes all 0x70 bytes. ColorDefineConstruct writes only zeros, so the
    /// result is 112 zero bytes either way.
    /// </summary>
    [SpecialName]
    public static unsafe CFillKey* FillKeyConstruct(CFillKey* self)
    {
        FillDefineConstruct((CFillDefine*) self);
        memset(self, 0, 0x70);
        return self;
    }

    /// <summary>
    /// Only the two colors are initialized; bytes 0 to 55 are left as they were.
    /// </summary>
    [SpecialName]
    public static unsafe CFillDefine* FillDefineConstruct(CFillDefine* self)
    {
        ColorDefineConstruct((CColorDefine*) ((byte*) self + 56));
        ColorDefineConstruct((CColorDefine*) ((byte*) self + 84));
        return self;
    }

    /// <summary>
    /// Frees the BSTR held at offset 0 of the key.
    /// </summary>
    public static unsafe void FontKeyDestruct(CFontKey* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) self);
    }

    /// <summary>
    /// Zeroes the int at 0 only; the BSTR at +4 stays held until NumFmtKeyDestruct frees it.
    /// </summary>
    public static unsafe void NumFmtKeyClear(CNumFmtKey* self)
    {
        *(int*) self = 0;
    }

    public static unsafe void NumFmtKeyDestruct(CNumFmtKey* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) ((byte*) self + 4));
    }

    /// <summary>
    /// Builds the alignment key at +32 (40 bytes, up to +72) and the protection key at +72, then
    /// XFKeyClear zeroes the eight ints from 0 to 28 in front of them.
    /// </summary>
    [SpecialName]
    public static unsafe CXFKey* XFKeyConstruct(CXFKey* self)
    {
        AlignmentKeyConstruct((CAlignmentKey*) ((byte*) self + 32));
        ProtectionKeyConstruct((CProtectionKey*) ((byte*) self + 72));
        XFKeyClear(self);
        return self;
    }

    /// <summary>
    /// Touches only bytes 0 to 31, so the alignment and protection keys keep their values when an
    /// XF key is cleared.
    /// </summary>
    public static unsafe void XFKeyClear(CXFKey* self)
    {
        *(int*) ((byte*) self + 20) = 0;
        *(int*) ((byte*) self + 28) = 0;
        *(int*) ((byte*) self + 24) = 0;
        *(int*) ((byte*) self + 16) = 0;
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) self = 0;
    }

    /// <summary>
    /// Inserting rows is a positive shift of ycnt rows at row sy through SheetShiftCells, with both
    /// column arguments at 0.
    /// </summary>
    public static unsafe int SheetInsertRows(CXlsxSheetData* self, int sy, int ycnt)
    {
        return SheetShiftCells(self, 0, 0, sy, ycnt);
    }

    /// <summary>
    /// Deleting is the same call with the count negated: ycnt 3 at row 10 passes -3.
    /// </summary>
    public static unsafe int SheetDeleteRows(CXlsxSheetData* self, int sy, int ycnt)
    {
        return SheetShiftCells(self, 0, 0, sy, -ycnt);
    }

    /// <summary>
    /// SheetSetBorderMode0 to SheetSetBorderMode3 differ only in the last argument they give
    /// SheetSetBorderPart, which equals the digit in their name.
    /// </summary>
    public static unsafe int SheetSetBorderMode2(CXlsxSheetData* self, int sx, int sy, int ex, int ey, CBorderDefine* pBorderDefine)
    {
        return SheetSetBorderPart(self, sx, sy, ex, ey, pBorderDefine, 2);
    }

    public static unsafe int SheetSetBorderMode3(CXlsxSheetData* self, int sx, int sy, int ex, int ey, CBorderDefine* pBorderDefine)
    {
        return SheetSetBorderPart(self, sx, sy, ex, ey, pBorderDefine, 3);
    }

    public static unsafe int SheetSetBorderMode1(CXlsxSheetData* self, int sx, int sy, int ex, int ey, CBorderDefine* pBorderDefine)
    {
        return SheetSetBorderPart(self, sx, sy, ex, ey, pBorderDefine, 1);
    }

    public static unsafe int SheetSetBorderMode0(CXlsxSheetData* self, int sx, int sy, int ex, int ey, CBorderDefine* pBorderDefine)
    {
        return SheetSetBorderPart(self, sx, sy, ex, ey, pBorderDefine, 0);
    }

    /// <summary>
    /// The worksheet model is a pointer stored at +8 of CXlsxSheetData. This wrapper and the Sheet
    /// wrappers after it read that pointer and pass their own arguments through unchanged,
    /// returning the callee's int.
    /// </summary>
    public static unsafe int SheetSetMargins(CXlsxSheetData* self, double Left, double Right, double Top, double Bottom, double Header, double Footer)
    {
        return WorksheetSetMargins(*(CT_worksheet**) ((byte*) self + 8), Left, Right, Top, Bottom, Header, Footer);
    }

    public static unsafe int SheetGetMargins(CXlsxSheetData* self, double* Left, double* Right, double* Top, double* Bottom, double* Header, double* Footer)
    {
        return WorksheetGetMargins(*(CT_worksheet**) ((byte*) self + 8), Left, Right, Top, Bottom, Header, Footer);
    }

    public static unsafe int SheetSetPageSetup(CXlsxSheetData* self, int PaperSize, int Scale, int Orientation, int PageOrder)
    {
        return WorksheetSetPageSetup(*(CT_worksheet**) ((byte*) self + 8), PaperSize, Scale, Orientation, PageOrder);
    }

    public static unsafe int SheetGetPageSetup(CXlsxSheetData* self, int* PaperSize, int* Scale, int* Orientation, int* PageOrder)
    {
        return WorksheetGetPageSetup(*(CT_worksheet**) ((byte*) self + 8), PaperSize, Scale, Orientation, PageOrder);
    }

    public static unsafe int SheetSetCenterMode(CXlsxSheetData* self, int CenterMode)
    {
        return WorksheetSetCenterMode(*(CT_worksheet**) ((byte*) self + 8), CenterMode);
    }

    public static unsafe int SheetGetCenterMode(CXlsxSheetData* self, int* pCenterMode)
    {
        return WorksheetGetCenterMode(*(CT_worksheet**) ((byte*) self + 8), pCenterMode);
    }

    public static unsafe int SheetSetBreak(CXlsxSheetData* self, int sx)
    {
        return WorksheetSetBreak(*(CT_worksheet**) ((byte*) self + 8), sx);
    }

    public static unsafe int SheetSetMode(CXlsxSheetData* self, int Mode)
    {
        return WorksheetSetMode(*(CT_worksheet**) ((byte*) self + 8), Mode);
    }

    public static unsafe int SheetSetHeaderFooter(CXlsxSheetData* self, ushort* wszNewSheetName, int bFooterMode, int Mode)
    {
        return WorksheetSetHeaderFooter(*(CT_worksheet**) ((byte*) self + 8), wszNewSheetName, bFooterMode, Mode);
    }

    /// <summary>
    /// bDeleteThisData is passed through as is; the range corners sx, sy, ex and ey are not
    /// reordered or checked here.
    /// </summary>
    public static unsafe int SheetClearRange(CXlsxSheetData* self, int sx, int sy, int ex, int ey, int bDeleteThisData)
    {
        return WorksheetClearRange(*(CT_worksheet**) ((byte*) self + 8), sx, sy, ex, ey, bDeleteThisData);
    }

    public static unsafe int SheetDeleteColumn(CXlsxSheetData* self, int sx, int bDeleteThisData)
    {
        return WorksheetDeleteColumn(*(CT_worksheet**) ((byte*) self + 8), sx, bDeleteThisData);
    }

    public static unsafe int SheetDeleteRow(CXlsxSheetData* self, int sy, int bDeleteThisData)
    {
        return WorksheetDeleteRow(*(CT_worksheet**) ((byte*) self + 8), sy, bDeleteThisData);
    }

    /// <summary>
    /// The variable-name table is embedded at +32 of the sheet data rather than reached through a
    /// pointer, so its address is computed, not loaded.
    /// </summary>
    public static unsafe int SheetFindVarName(CXlsxSheetData* self, ushort* str, int* startpos, int* varcnt)
    {
        return VarNameFind((CXlsxVarName*) ((byte*) self + 32), str, startpos, varcnt);
    }

    public static unsafe CXlsxVarNameDef* SheetGetVarName(CXlsxSheetData* self, int index)
    {
        return VarNameGetAt((CXlsxVarName*) ((byte*) self + 32), index);
    }

    /// <summary>
    /// Copies the UTF-16 string that starts 0x4e bytes into the object pointed to by +12 into a new
    /// BSTR in result. A failed allocation throws inside ComBstrConstruct.
    /// </summary>
    public static unsafe ATL.CComBSTR* SheetGetNameBstr(CXlsxSheetData* self, ATL.CComBSTR* result)
    {
        ComBstrConstruct(result, (ushort*) (*(byte**) ((byte*) self + 12) + 0x4e));
        return result;
    }

    /// <summary>
    /// The option word at +64 is read directly.
    /// </summary>
    public static unsafe int SheetGetOption(CXlsxSheetData* self)
    {
        return *(int*) ((byte*) self + 64);
    }

    /// <summary>
    /// Replaces the whole option word; it does not OR bits into the existing value.
    /// </summary>
    public static unsafe void SheetSetOptionFlags(CXlsxSheetData* self, int bFlg)
    {
        *(int*) ((byte*) self + 64) = bFlg;
    }

    /// <summary>
    /// Reorders the arguments for BookCopySheet, which takes the new name and insert position
    /// before the source name.
    /// </summary>
    public static unsafe int BookDuplicateSheet(CXlsxBookData* self, ushort* wszSrcSheetName, ushort* wszNewSheetName, int InsertPosition)
    {
        return BookCopySheet(self, wszNewSheetName, InsertPosition, wszSrcSheetName);
    }

    /// <summary>
    /// Only the BSTR at +2088 is initialized, to null; BookInfoDestruct frees that same field.
    /// </summary>
    [SpecialName]
    public static unsafe XlsxCrt.tagBOOKINFO* BookInfoConstruct(XlsxCrt.tagBOOKINFO* self)
    {
        ComBstrConstruct((ATL.CComBSTR*) ((byte*) self + 2088));
        return self;
    }

    /// <summary>
    /// Scalar deleting destructor for the reader: FileIODestruct closes and releases the cache, and
    /// delete runs only when bit 0 of flags is set.
    /// </summary>
    public static unsafe void* FileIODelete(CFileIO* self, uint flags)
    {
        FileIODestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    /// <summary>
    /// Scalar deleting destructor for the book info; the memory is freed only when bit 0 of flags
    /// is set.
    /// </summary>
    public static unsafe void* BookInfoDelete(XlsxCrt.tagBOOKINFO* self, uint flags)
    {
        BookInfoDestruct(self);
        if ((flags & 1) != 0)
        {
            delete(self);
        }
        return self;
    }

    public static unsafe void BookInfoDestruct(XlsxCrt.tagBOOKINFO* self)
    {
        ComBstrDestruct((ATL.CComBSTR*) ((byte*) self + 2088));
    }

    /// <summary>
    /// The pointer arrays here share one layout: the element buffer at 0, the count at +4, the
    /// capacity at +8 and the grow step at +12, with 4-byte slots.
    /// </summary>
    public static unsafe uint FormulaAreaArrayGetCount(ATL.FormulaAreaPtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    /// <summary>
    /// Appends one pointer and returns its index, which is the count before the append. When the
    /// array is full it grows to at least count + 1 and throws if that fails, so the returned index
    /// always has room. Example: count 3 and capacity 3 trigger growth, the pointer lands in slot
    /// 3, the count becomes 4 and 3 is returned.
    /// </summary>
    public static unsafe uint FormulaAreaArrayAdd(ATL.FormulaAreaPtrArray* self, CFormulaArea** element)
    {
        uint index = (uint) *(int*) ((byte*) self + 4);
        if (index >= (uint) *(int*) ((byte*) self + 8))
        {
            if (!FormulaAreaArrayGrow(self, index + 1))
            {
                ThrowHResult(-2147024882);
            }
        }
        // The two-argument @new only returns the slot address, so this is placement construction
        // of a pointer slot.
        CFormulaArea** slot = (CFormulaArea**) @new(4, *(CFormulaArea***) self + index);
        if (slot != null)
        {
            *slot = *element;
        }
        *(int*) ((byte*) self + 4) += 1;
        return index;
    }

    /// <summary>
    /// Returns the address of slot iElement. An index at or past the count throws, and that
    /// includes any negative int cast to uint.
    /// </summary>
    public static unsafe CFormulaArea** FormulaAreaArrayGetAt(ATL.FormulaAreaPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CFormulaArea***) self + iElement;
    }

    /// <summary>
    /// Starts empty with no buffer, capacity 0 and a grow step of 0, which selects the automatic
    /// growth rule in GsArrayGrow.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.GradFillGsPtrArray* GsArrayConstruct(ATL.GradFillGsPtrArray* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 12) = 0;
        return self;
    }

    public static unsafe uint GsArrayGetCount(ATL.GradFillGsPtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    /// <summary>
    /// Shrinks to 0 and keeps the grow step (-1 means unchanged), which frees the slot buffer. The
    /// stops it pointed to are not freed.
    /// </summary>
    public static unsafe void GsArrayRemoveAll(ATL.GradFillGsPtrArray* self)
    {
        GsArraySetCount(self, 0, -1);
    }

    public static unsafe CXlsxDrawGradFillGs** GsArrayGetAt(ATL.GradFillGsPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawGradFillGs***) self + iElement;
    }

    /// <summary>
    /// Frees the slot buffer if there is one. The stops are not deleted here; GradFillDestroyList
    /// releases them.
    /// </summary>
    public static unsafe void GsArrayDestruct(ATL.GradFillGsPtrArray* self)
    {
        if (*(void**) self != null)
        {
            GsArrayCallDestructors(*(CXlsxDrawGradFillGs***) self, (uint) *(int*) ((byte*) self + 4));
            free(*(void**) self);
        }
    }

    public static unsafe uint RunArrayGetCount(ATL.TxBodyRunPtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    public static unsafe void RunArrayRemoveAll(ATL.TxBodyRunPtrArray* self)
    {
        RunArraySetCount(self, 0, -1);
    }

    /// <summary>
    /// RunArrayGetAt and RunArrayElementAt have the same body: both check the bounds and return the
    /// slot address.
    /// </summary>
    public static unsafe CXlsxDrawTxBody_r** RunArrayGetAt(ATL.TxBodyRunPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawTxBody_r***) self + iElement;
    }

    public static unsafe CXlsxDrawTxBody_r** RunArrayElementAt(ATL.TxBodyRunPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawTxBody_r***) self + iElement;
    }

    /// <summary>
    /// Frees the run slot buffer if one exists; the runs themselves are not deleted.
    /// </summary>
    public static unsafe void RunArrayDestruct(ATL.TxBodyRunPtrArray* self)
    {
        if (*(void**) self != null)
        {
            RunArrayCallDestructors(*(CXlsxDrawTxBody_r***) self, (uint) *(int*) ((byte*) self + 4));
            free(*(void**) self);
        }
    }

    /// <summary>
    /// Starts empty with no buffer and grow step 0, the automatic growth rule.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.TxBodyParagraphPtrArray* ParagraphArrayConstruct(ATL.TxBodyParagraphPtrArray* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 12) = 0;
        return self;
    }

    public static unsafe uint ParagraphArrayGetCount(ATL.TxBodyParagraphPtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    public static unsafe void ParagraphArrayRemoveAll(ATL.TxBodyParagraphPtrArray* self)
    {
        ParagraphArraySetCount(self, 0, -1);
    }

    /// <summary>
    /// Same bounds check and slot address as ParagraphArrayElementAt below.
    /// </summary>
    public static unsafe CXlsxDrawTxBody_p** ParagraphArrayGetAt(ATL.TxBodyParagraphPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawTxBody_p***) self + iElement;
    }

    public static unsafe CXlsxDrawTxBody_p** ParagraphArrayElementAt(ATL.TxBodyParagraphPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawTxBody_p***) self + iElement;
    }

    /// <summary>
    /// Frees the paragraph slot buffer if one exists; the paragraphs are deleted only by
    /// TxBodyDestroyParagraphs.
    /// </summary>
    public static unsafe void ParagraphArrayDestruct(ATL.TxBodyParagraphPtrArray* self)
    {
        if (*(void**) self != null)
        {
            ParagraphArrayCallDestructors(*(CXlsxDrawTxBody_p***) self, (uint) *(int*) ((byte*) self + 4));
            free(*(void**) self);
        }
    }

    /// <summary>
    /// Starts empty with no buffer and grow step 0, the automatic growth rule.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.AvLstGuidePtrArray* GuideArrayConstruct(ATL.AvLstGuidePtrArray* self)
    {
        *(int*) self = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 12) = 0;
        return self;
    }

    public static unsafe uint GuideArrayGetCount(ATL.AvLstGuidePtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    public static unsafe void GuideArrayRemoveAll(ATL.AvLstGuidePtrArray* self)
    {
        GuideArraySetCount(self, 0, -1);
    }

    /// <summary>
    /// Same bounds check and slot address as GuideArrayElementAt below.
    /// </summary>
    public static unsafe CXlsxDrawAvLst_gd** GuideArrayGetAt(ATL.AvLstGuidePtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawAvLst_gd***) self + iElement;
    }

    public static unsafe CXlsxDrawAvLst_gd** GuideArrayElementAt(ATL.AvLstGuidePtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxDrawAvLst_gd***) self + iElement;
    }

    /// <summary>
    /// Frees the guide slot buffer if one exists; the guides themselves stay allocated.
    /// </summary>
    public static unsafe void GuideArrayDestruct(ATL.AvLstGuidePtrArray* self)
    {
        if (*(void**) self != null)
        {
            GuideArrayCallDestructors(*(CXlsxDrawAvLst_gd***) self, (uint) *(int*) ((byte*) self + 4));
            free(*(void**) self);
        }
    }

    public static unsafe uint BaseArrayGetCount(ATL.XlsxBasePtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    public static unsafe CXlsxBase** BaseArrayGetAt(ATL.XlsxBasePtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxBase***) self + iElement;
    }

    /// <summary>
    /// Removes nCount slots starting at iElement and closes the gap by moving the tail down.
    /// Example: with count 5, iElement 1 and nCount 2, the two slots after index 2 move to indexes
    /// 1 and 2 and the count becomes 3. A range ending past the count throws. The removed children
    /// are not deleted, because BaseArrayCallDestructors has an empty loop body.
    /// </summary>
    public static unsafe void BaseArrayRemoveAt(ATL.XlsxBasePtrArray* self, uint iElement, uint nCount)
    {
        if ((iElement + nCount) > (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        uint nElements = (uint) *(int*) ((byte*) self + 4) - (iElement + nCount);
        BaseArrayCallDestructors(*(CXlsxBase***) self + iElement, nCount);
        if (nElements > 0)
        {
            BaseArrayMoveElements(*(CXlsxBase***) self + iElement, *(CXlsxBase***) self + (iElement + nCount), nElements);
        }
        *(int*) ((byte*) self + 4) -= (int) nCount;
    }

    public static unsafe uint VarNameDefArrayGetCount(ATL.VarNameDefPtrArray* self)
    {
        return (uint) *(int*) ((byte*) self + 4);
    }

    /// <summary>
    /// Returns the address of slot iElement and throws for any index at or past the count.
    /// </summary>
    public static unsafe CXlsxVarNameDef** VarNameDefArrayGetAt(ATL.VarNameDefPtrArray* self, uint iElement)
    {
        if (iElement >= (uint) *(int*) ((byte*) self + 4))
        {
            ThrowHResult(-2147024809);
        }
        return *(CXlsxVarNameDef***) self + iElement;
    }

    /// <summary>
    /// memmove, not memcpy, because RemoveAt shifts a range onto itself whenever the tail is longer
    /// than the gap. The byte count assumes 4-byte pointers.
    /// </summary>
    public static unsafe void BaseArrayMoveElements(CXlsxBase** pDest, CXlsxBase** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    /// <summary>
    /// Makes room for at least nNewSize slots without changing the count. A first allocation takes
    /// max(grow step, nNewSize). Later ones add the grow step to the capacity, or, when the step is
    /// 0, add count / 8 clamped to 4 to 1024, and take nNewSize instead if that is larger. Existing
    /// slots are moved into the new buffer before the old one is freed. On allocation failure it
    /// returns false with the array unchanged.
    /// </summary>
    public static unsafe bool FormulaAreaArrayGrow(ATL.FormulaAreaPtrArray* self, uint nNewSize)
    {
        if (nNewSize > (uint) *(int*) ((byte*) self + 8))
        {
            if (*(void**) self == null)
            {
                uint size = ((uint) *(int*) ((byte*) self + 12) > nNewSize) ? (uint) *(int*) ((byte*) self + 12) : nNewSize;
                *(void**) self = malloc(size * 4);
                if (*(void**) self == null)
                {
                    return false;
                }
                *(int*) ((byte*) self + 8) = (int) size;
            }
            else
            {
                uint growBy = (uint) *(int*) ((byte*) self + 12);
                if (growBy == 0)
                {
                    // Example with step 0: count and capacity 40 with nNewSize 41 give 40 / 8 = 5,
                    // so the capacity becomes 45. With a count of 8, the step of 1 is raised to
                    // the minimum of 4.
                    growBy = (uint) *(int*) ((byte*) self + 4) / 8;
                    growBy = (growBy < 4) ? 4 : ((growBy > 0x400) ? 0x400 : growBy);
                }
                uint nElements = (nNewSize < ((uint) *(int*) ((byte*) self + 8) + growBy))
                    ? ((uint) *(int*) ((byte*) self + 8) + growBy)
                    : nNewSize;
                CFormulaArea** elements = (CFormulaArea**) malloc(nElements * 4);
                if (elements == null)
                {
                    return false;
                }
                FormulaAreaArrayMoveElements(elements, *(CFormulaArea***) self, (uint) *(int*) ((byte*) self + 4));
                free(*(void**) self);
                *(CFormulaArea***) self = elements;
                *(int*) ((byte*) self + 8) = (int) nElements;
            }
        }
        return true;
    }

    /// <summary>
    /// Sets the count to nNewSize, and the grow step too unless nGrowBy is -1. Size 0 frees the
    /// slot buffer and zeroes count and capacity. A size within capacity only runs the constructor
    /// or destructor helpers on the added or dropped slots. A larger size grows first and returns
    /// false, count unchanged, if that fails; the grow step has been stored by then either way.
    /// </summary>
    public static unsafe bool GsArraySetCount(ATL.GradFillGsPtrArray* self, uint nNewSize, int nGrowBy)
    {
        if (nGrowBy != -1)
        {
            *(int*) ((byte*) self + 12) = nGrowBy;
        }
        uint count = (uint) *(int*) ((byte*) self + 4);
        // Only this branch releases memory; shrinking to a non-zero size keeps the capacity.
        if (nNewSize == 0)
        {
            if (*(void**) self != null)
            {
                GsArrayCallDestructors(*(CXlsxDrawGradFillGs***) self, count);
                free(*(void**) self);
                *(int*) self = 0;
            }
            *(int*) ((byte*) self + 4) = 0;
            *(int*) ((byte*) self + 8) = 0;
        }
        else if (nNewSize <= (uint) *(int*) ((byte*) self + 8))
        {
            if (nNewSize > count)
            {
                GsArrayCallConstructors(*(CXlsxDrawGradFillGs***) self + count, nNewSize - count);
            }
            else if (count > nNewSize)
            {
                GsArrayCallDestructors(*(CXlsxDrawGradFillGs***) self + nNewSize, count - nNewSize);
            }
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        else
        {
            if (!GsArrayGrow(self, nNewSize))
            {
                return false;
            }
            GsArrayCallConstructors(*(CXlsxDrawGradFillGs***) self + count, nNewSize - count);
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        return true;
    }

    /// <summary>
    /// Same growth rule as FormulaAreaArrayGrow, applied to gradient stop slots.
    /// </summary>
    public static unsafe bool GsArrayGrow(ATL.GradFillGsPtrArray* self, uint nNewSize)
    {
        if (nNewSize > (uint) *(int*) ((byte*) self + 8))
        {
            if (*(void**) self == null)
            {
                uint size = ((uint) *(int*) ((byte*) self + 12) > nNewSize) ? (uint) *(int*) ((byte*) self + 12) : nNewSize;
                *(void**) self = malloc(size * 4);
                if (*(void**) self == null)
                {
                    return false;
                }
                *(int*) ((byte*) self + 8) = (int) size;
            }
            else
            {
                uint growBy = (uint) *(int*) ((byte*) self + 12);
                if (growBy == 0)
                {
                    growBy = (uint) *(int*) ((byte*) self + 4) / 8;
                    growBy = (growBy < 4) ? 4 : ((growBy > 0x400) ? 0x400 : growBy);
                }
                uint nElements = (nNewSize < ((uint) *(int*) ((byte*) self + 8) + growBy))
                    ? ((uint) *(int*) ((byte*) self + 8) + growBy)
                    : nNewSize;
                CXlsxDrawGradFillGs** elements = (CXlsxDrawGradFillGs**) malloc(nElements * 4);
                if (elements == null)
                {
                    return false;
                }
                GsArrayMoveElements(elements, *(CXlsxDrawGradFillGs***) self, (uint) *(int*) ((byte*) self + 4));
                free(*(void**) self);
                *(CXlsxDrawGradFillGs***) self = elements;
                *(int*) ((byte*) self + 8) = (int) nElements;
            }
        }
        return true;
    }

    /// <summary>
    /// The loop body is empty, so destroying slots here releases nothing. The stops have to be
    /// freed by their owners before the array shrinks.
    /// </summary>
    public static unsafe void GsArrayCallDestructors(CXlsxDrawGradFillGs** pElements, uint nElements)
    {
        for (uint i = 0; i < nElements; i++)
        {
        }
    }

    /// <summary>
    /// Same count and grow-step logic as GsArraySetCount, applied to the run array.
    /// </summary>
    public static unsafe bool RunArraySetCount(ATL.TxBodyRunPtrArray* self, uint nNewSize, int nGrowBy)
    {
        if (nGrowBy != -1)
        {
            *(int*) ((byte*) self + 12) = nGrowBy;
        }
        uint count = (uint) *(int*) ((byte*) self + 4);
        if (nNewSize == 0)
        {
            if (*(void**) self != null)
            {
                RunArrayCallDestructors(*(CXlsxDrawTxBody_r***) self, count);
                free(*(void**) self);
                *(int*) self = 0;
            }
            *(int*) ((byte*) self + 4) = 0;
            *(int*) ((byte*) self + 8) = 0;
        }
        else if (nNewSize <= (uint) *(int*) ((byte*) self + 8))
        {
            if (nNewSize > count)
            {
                RunArrayCallConstructors(*(CXlsxDrawTxBody_r***) self + count, nNewSize - count);
            }
            else if (count > nNewSize)
            {
                RunArrayCallDestructors(*(CXlsxDrawTxBody_r***) self + nNewSize, count - nNewSize);
            }
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        else
        {
            if (!RunArrayGrow(self, nNewSize))
            {
                return false;
            }
            RunArrayCallConstructors(*(CXlsxDrawTxBody_r***) self + count, nNewSize - count);
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        return true;
    }

    /// <summary>
    /// Same growth rule as FormulaAreaArrayGrow, applied to run slots.
    /// </summary>
    public static unsafe bool RunArrayGrow(ATL.TxBodyRunPtrArray* self, uint nNewSize)
    {
        if (nNewSize > (uint) *(int*) ((byte*) self + 8))
        {
            if (*(void**) self == null)
            {
                uint size = ((uint) *(int*) ((byte*) self + 12) > nNewSize) ? (uint) *(int*) ((byte*) self + 12) : nNewSize;
                *(void**) self = malloc(size * 4);
                if (*(void**) self == null)
                {
                    return false;
                }
                *(int*) ((byte*) self + 8) = (int) size;
            }
            else
            {
                uint growBy = (uint) *(int*) ((byte*) self + 12);
                if (growBy == 0)
                {
                    growBy = (uint) *(int*) ((byte*) self + 4) / 8;
                    growBy = (growBy < 4) ? 4 : ((growBy > 0x400) ? 0x400 : growBy);
                }
                uint nElements = (nNewSize < ((uint) *(int*) ((byte*) self + 8) + growBy))
                    ? ((uint) *(int*) ((byte*) self + 8) + growBy)
                    : nNewSize;
                CXlsxDrawTxBody_r** elements = (CXlsxDrawTxBody_r**) malloc(nElements * 4);
                if (elements == null)
                {
                    return false;
                }
                RunArrayMoveElements(elements, *(CXlsxDrawTxBody_r***) self, (uint) *(int*) ((byte*) self + 4));
                free(*(void**) self);
                *(CXlsxDrawTxBody_r***) self = elements;
                *(int*) ((byte*) self + 8) = (int) nElements;
            }
        }
        return true;
    }

    /// <summary>
    /// Empty loop body: no run is released when slots are dropped.
    /// </summary>
    public static unsafe void RunArrayCallDestructors(CXlsxDrawTxBody_r** pElements, uint nElements)
    {
        for (uint i = 0; i < nElements; i++)
        {
        }
    }

    /// <summary>
    /// Same count and grow-step logic as GsArraySetCount, applied to the paragraph array.
    /// </summary>
    public static unsafe bool ParagraphArraySetCount(ATL.TxBodyParagraphPtrArray* self, uint nNewSize, int nGrowBy)
    {
        if (nGrowBy != -1)
        {
            *(int*) ((byte*) self + 12) = nGrowBy;
        }
        uint count = (uint) *(int*) ((byte*) self + 4);
        if (nNewSize == 0)
        {
            if (*(void**) self != null)
            {
                ParagraphArrayCallDestructors(*(CXlsxDrawTxBody_p***) self, count);
                free(*(void**) self);
                *(int*) self = 0;
            }
            *(int*) ((byte*) self + 4) = 0;
            *(int*) ((byte*) self + 8) = 0;
        }
        else if (nNewSize <= (uint) *(int*) ((byte*) self + 8))
        {
            if (nNewSize > count)
            {
                ParagraphArrayCallConstructors(*(CXlsxDrawTxBody_p***) self + count, nNewSize - count);
            }
            else if (count > nNewSize)
            {
                ParagraphArrayCallDestructors(*(CXlsxDrawTxBody_p***) self + nNewSize, count - nNewSize);
            }
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        else
        {
            if (!ParagraphArrayGrow(self, nNewSize))
            {
                return false;
            }
            ParagraphArrayCallConstructors(*(CXlsxDrawTxBody_p***) self + count, nNewSize - count);
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        return true;
    }

    /// <summary>
    /// Same growth rule as FormulaAreaArrayGrow, applied to paragraph slots.
    /// </summary>
    public static unsafe bool ParagraphArrayGrow(ATL.TxBodyParagraphPtrArray* self, uint nNewSize)
    {
        if (nNewSize > (uint) *(int*) ((byte*) self + 8))
        {
            if (*(void**) self == null)
            {
                uint size = ((uint) *(int*) ((byte*) self + 12) > nNewSize) ? (uint) *(int*) ((byte*) self + 12) : nNewSize;
                *(void**) self = malloc(size * 4);
                if (*(void**) self == null)
                {
                    return false;
                }
                *(int*) ((byte*) self + 8) = (int) size;
            }
            else
            {
                uint growBy = (uint) *(int*) ((byte*) self + 12);
                if (growBy == 0)
                {
                    growBy = (uint) *(int*) ((byte*) self + 4) / 8;
                    growBy = (growBy < 4) ? 4 : ((growBy > 0x400) ? 0x400 : growBy);
                }
                uint nElements = (nNewSize < ((uint) *(int*) ((byte*) self + 8) + growBy))
                    ? ((uint) *(int*) ((byte*) self + 8) + growBy)
                    : nNewSize;
                CXlsxDrawTxBody_p** elements = (CXlsxDrawTxBody_p**) malloc(nElements * 4);
                if (elements == null)
                {
                    return false;
                }
                ParagraphArrayMoveElements(elements, *(CXlsxDrawTxBody_p***) self, (uint) *(int*) ((byte*) self + 4));
                free(*(void**) self);
                *(CXlsxDrawTxBody_p***) self = elements;
                *(int*) ((byte*) self + 8) = (int) nElements;
            }
        }
        return true;
    }

    /// <summary>
    /// Empty loop body: no paragraph is released when slots are dropped.
    /// </summary>
    public static unsafe void ParagraphArrayCallDestructors(CXlsxDrawTxBody_p** pElements, uint nElements)
    {
        for (uint i = 0; i < nElements; i++)
        {
        }
    }

    /// <summary>
    /// Same count and grow-step logic as GsArraySetCount, applied to the guide array.
    /// </summary>
    public static unsafe bool GuideArraySetCount(ATL.AvLstGuidePtrArray* self, uint nNewSize, int nGrowBy)
    {
        if (nGrowBy != -1)
        {
            *(int*) ((byte*) self + 12) = nGrowBy;
        }
        uint count = (uint) *(int*) ((byte*) self + 4);
        if (nNewSize == 0)
        {
            if (*(void**) self != null)
            {
                GuideArrayCallDestructors(*(CXlsxDrawAvLst_gd***) self, count);
                free(*(void**) self);
                *(int*) self = 0;
            }
            *(int*) ((byte*) self + 4) = 0;
            *(int*) ((byte*) self + 8) = 0;
        }
        else if (nNewSize <= (uint) *(int*) ((byte*) self + 8))
        {
            if (nNewSize > count)
            {
                GuideArrayCallConstructors(*(CXlsxDrawAvLst_gd***) self + count, nNewSize - count);
            }
            else if (count > nNewSize)
            {
                GuideArrayCallDestructors(*(CXlsxDrawAvLst_gd***) self + nNewSize, count - nNewSize);
            }
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        else
        {
            if (!GuideArrayGrow(self, nNewSize))
            {
                return false;
            }
            GuideArrayCallConstructors(*(CXlsxDrawAvLst_gd***) self + count, nNewSize - count);
            *(int*) ((byte*) self + 4) = (int) nNewSize;
        }
        return true;
    }

    /// <summary>
    /// Same growth rule as FormulaAreaArrayGrow, applied to guide slots.
    /// </summary>
    public static unsafe bool GuideArrayGrow(ATL.AvLstGuidePtrArray* self, uint nNewSize)
    {
        if (nNewSize > (uint) *(int*) ((byte*) self + 8))
        {
            if (*(void**) self == null)
            {
                uint size = ((uint) *(int*) ((byte*) self + 12) > nNewSize) ? (uint) *(int*) ((byte*) self + 12) : nNewSize;
                *(void**) self = malloc(size * 4);
                if (*(void**) self == null)
                {
                    return false;
                }
                *(int*) ((byte*) self + 8) = (int) size;
            }
            else
            {
                uint growBy = (uint) *(int*) ((byte*) self + 12);
                if (growBy == 0)
                {
                    growBy = (uint) *(int*) ((byte*) self + 4) / 8;
                    growBy = (growBy < 4) ? 4 : ((growBy > 0x400) ? 0x400 : growBy);
                }
                uint nElements = (nNewSize < ((uint) *(int*) ((byte*) self + 8) + growBy))
                    ? ((uint) *(int*) ((byte*) self + 8) + growBy)
                    : nNewSize;
                CXlsxDrawAvLst_gd** elements = (CXlsxDrawAvLst_gd**) malloc(nElements * 4);
                if (elements == null)
                {
                    return false;
                }
                GuideArrayMoveElements(elements, *(CXlsxDrawAvLst_gd***) self, (uint) *(int*) ((byte*) self + 4));
                free(*(void**) self);
                *(CXlsxDrawAvLst_gd***) self = elements;
                *(int*) ((byte*) self + 8) = (int) nElements;
            }
        }
        return true;
    }

    /// <summary>
    /// Empty loop body: no guide is released when slots are dropped.
    /// </summary>
    public static unsafe void GuideArrayCallDestructors(CXlsxDrawAvLst_gd** pElements, uint nElements)
    {
        for (uint i = 0; i < nElements; i++)
        {
        }
    }

    /// <summary>
    /// Empty loop body, which is why BaseArrayRemoveAt leaves the removed children allocated.
    /// </summary>
    public static unsafe void BaseArrayCallDestructors(CXlsxBase** pElements, uint nElements)
    {
        for (uint i = 0; i < nElements; i++)
        {
        }
    }

    /// <summary>
    /// Moves nElements × 4 bytes; the Grow helpers call it to carry existing slots into a new
    /// buffer.
    /// </summary>
    public static unsafe void FormulaAreaArrayMoveElements(CFormulaArea** pDest, CFormulaArea** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    public static unsafe void GsArrayMoveElements(CXlsxDrawGradFillGs** pDest, CXlsxDrawGradFillGs** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    public static unsafe void RunArrayMoveElements(CXlsxDrawTxBody_r** pDest, CXlsxDrawTxBody_r** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    public static unsafe void ParagraphArrayMoveElements(CXlsxDrawTxBody_p** pDest, CXlsxDrawTxBody_p** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    public static unsafe void GuideArrayMoveElements(CXlsxDrawAvLst_gd** pDest, CXlsxDrawAvLst_gd** pSrc, uint nElements)
    {
        memmove(pDest, pSrc, nElements * 4);
    }

    /// <summary>
    /// Placement form: it ignores the size and returns _P, so the caller's own slot serves as the
    /// storage.
    /// </summary>
    public static unsafe void* @new(uint __unnamed000, void* _P)
    {
        return _P;
    }

    /// <summary>
    /// Appends another wrapper's string and throws on a negative HRESULT, returning self so appends
    /// can be chained.
    /// </summary>
    public static unsafe ATL.CComBSTR* ComBstrAppend(ATL.CComBSTR* self, ATL.CComBSTR* bstrSrc)
    {
        int hr = ComBstrAppendBstr(self, *(ushort**) bstrSrc);
        if (hr < 0)
        {
            ThrowHResult(hr);
        }
        return self;
    }

    /// <summary>
    /// Frees the held BSTR and sets the pointer to zero so the wrapper can be reused; SysFreeString
    /// accepts null.
    /// </summary>
    public static unsafe void ComBstrEmpty(ATL.CComBSTR* self)
    {
        SysFreeString(*(ushort**) self);
        *(int*) self = 0;
    }

    /// <summary>
    /// Same as the wrapper overload but for a raw zero-terminated string, which goes through
    /// ComBstrAppendString.
    /// </summary>
    public static unsafe ATL.CComBSTR* ComBstrAppend(ATL.CComBSTR* self, ushort* pszSrc)
    {
        int hr = ComBstrAppendString(self, pszSrc);
        if (hr < 0)
        {
            ThrowHResult(hr);
        }
        return self;
    }

    /// <summary>
    /// The length comes from lstrlenW through ocslen, so lpsz must be zero-terminated.
    /// </summary>
    public static unsafe int ComBstrAppendString(ATL.CComBSTR* self, ushort* lpsz)
    {
        return ComBstrAppendString(self, lpsz, ocslen(lpsz));
    }

    /// <summary>
    /// Builds a new BSTR of length + nLen characters, copies in the old text and then nLen
    /// characters of lpsz, and terminates it. Only after that does it free the old string and store
    /// the new one. Because the old string is freed last, lpsz may point into self's own text. On
    /// allocation failure it returns the negative code and leaves self untouched.
    /// </summary>
    public static unsafe int ComBstrAppendString(ATL.CComBSTR* self, ushort* lpsz, int nLen)
    {
        // Returns 0 without change for a null lpsz, or for nLen 0 when a string is already held.
        // With no string held and nLen 0 it still allocates, leaving an empty but non-null BSTR.
        if ((lpsz == null) || ((*(ushort**) self != null) && (nLen == 0)))
        {
            return 0;
        }
        int length = (int) ComBstrLength(self);
        ushort* bstr = SysAllocStringLen(null, (uint) (length + nLen));
        if (bstr == null)
        {
            return -2147024882;
        }
        if (*(ushort**) self != null)
        {
            memcpy(bstr, *(ushort**) self, (uint) (length * 2));
        }
        // Example: "ab" plus "cde" gives length 2 and nLen 3, so a 5-character BSTR is allocated.
        // The old text fills bytes 0 to 3, the new text starts at byte 4, and the terminator goes
        // at character 5.
        memcpy((byte*) bstr + length * 2, lpsz, (uint) (nLen * 2));
        *(short*) ((byte*) bstr + (length + nLen) * 2) = 0;
        SysFreeString(*(ushort**) self);
        *(ushort**) self = bstr;
        return 0;
    }

    public static unsafe int ocslen(ushort* x)
    {
        return lstrlenW(x);
    }

    /// <summary>
    /// Converts an ANSI string with A2WBSTR, where -1 means the length is taken from the
    /// terminator. A null source gives a null wrapper, and a failed conversion throws.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrConstruct(ATL.CComBSTR* self, sbyte* pSrc)
    {
        if (pSrc != null)
        {
            *(ushort**) self = A2WBSTR(pSrc, -1);
            if (*(ushort**) self == null)
            {
                ThrowHResult(-2147024882);
            }
        }
        else
        {
            *(int*) self = 0;
        }
        return self;
    }

    [SpecialName]
    public static unsafe ATL._ATL_SAFE_ALLOCA_IMPL.AllocaBuffer* AllocaBufferConstruct(ATL._ATL_SAFE_ALLOCA_IMPL.AllocaBuffer* self)
    {
        *(int*) self = 0;
        return self;
    }

    /// <summary>
    /// Releases memory with free, so it pairs with malloc, not with AllocBuffer.
    /// </summary>
    public static unsafe void FreeMemory(void* p)
    {
        free(p);
    }

    /// <summary>
    /// nNull is not read; only the held pointer is compared with null, so an allocated empty string
    /// is not equal to null.
    /// </summary>
    [SpecialName]
    public static unsafe bool ComBstrEqualsNull(ATL.CComBSTR* self, int nNull)
    {
        return (*(ushort**) self == null);
    }

    [SpecialName]
    public static unsafe bool ComBstrNotEqualsNull(ATL.CComBSTR* self, int nNull)
    {
        return !ComBstrEqualsNull(self, nNull);
    }

    /// <summary>
    /// Copies pSrc with SysAllocString, so the wrapper owns its own copy and pSrc stays the
    /// caller's.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrConstruct(ATL.CComBSTR* self, ushort* pSrc)
    {
        if (pSrc == null)
        {
            *(int*) self = 0;
        }
        else
        {
            *(ushort**) self = SysAllocString(pSrc);
            if (*(ushort**) self == null)
            {
                ThrowHResult(-2147024882);
            }
        }
        return self;
    }

    /// <summary>
    /// Gives the address of the stored pointer so an out parameter can fill it. It does not free
    /// the current value first.
    /// </summary>
    public static unsafe ushort** ComBstrAddress(ATL.CComBSTR* self)
    {
        return (ushort**) self;
    }

    public static unsafe ushort* ComBstrValue(ATL.CComBSTR* self)
    {
        return *(ushort**) self;
    }

    /// <summary>
    /// Returns a count of characters, not bytes, and 0 for a null string.
    /// </summary>
    public static unsafe uint ComBstrLength(ATL.CComBSTR* self)
    {
        if (*(ushort**) self == null)
        {
            return 0;
        }
        return SysStringLen(*(ushort**) self);
    }

    /// <summary>
    /// Compares the two held pointers as 32-bit ints and does nothing when they match, which covers
    /// self-assignment. Otherwise it frees the current string, copies the source, and throws if a
    /// non-null source produced no copy. In that case self has already been freed and holds null.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrAssign(ATL.CComBSTR* self, ATL.CComBSTR* src)
    {
        if (*(int*) self != *(int*) src)
        {
            SysFreeString(*(ushort**) self);
            *(ushort**) self = ComBstrCopy(src);
            if (!ComBstrIsNull(src) && (*(ushort**) self == null))
            {
                ThrowHResult(-2147024882);
            }
        }
        return self;
    }

    /// <summary>
    /// A pSrc equal to the held pointer changes nothing. Otherwise the held string is freed before
    /// SysAllocString copies pSrc, and a null pSrc leaves the wrapper null.
    /// </summary>
    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrAssign(ATL.CComBSTR* self, ushort* pSrc)
    {
        if (pSrc != *(ushort**) self)
        {
            SysFreeString(*(ushort**) self);
            if (pSrc != null)
            {
                *(ushort**) self = SysAllocString(pSrc);
                if (*(ushort**) self == null)
                {
                    ThrowHResult(-2147024882);
                }
            }
            else
            {
                *(int*) self = 0;
            }
        }
        return self;
    }

    /// <summary>
    /// Frees the string without clearing the pointer, so the wrapper must not be read again unless
    /// it is reconstructed.
    /// </summary>
    public static unsafe void ComBstrDestruct(ATL.CComBSTR* self)
    {
        SysFreeString(*(ushort**) self);
    }

    [SpecialName]
    public static unsafe ATL.CComBSTR* ComBstrConstruct(ATL.CComBSTR* self)
    {
        *(int*) self = 0;
        return self;
    }

    /// <summary>
    /// Integer absolute value through labs; the double overload below uses fabs.
    /// </summary>
    public static int abs(int _X)
    {
        return labs(_X);
    }

    public static double abs(double _X)
    {
        return fabs(_X);
    }

    /// <summary>
    /// Integer exponents go through PowerInt's repeated squaring rather than a floating-point power
    /// routine.
    /// </summary>
    public static double pow(double _X, int _Y)
    {
        return PowerInt(_X, _Y);
    }

    /// <summary>
    /// Keeps the given BSTR pointer at 0 without copying it and zeroes the four fields after it.
    /// +16 is the flag BstrDestruct checks.
    /// </summary>
    [SpecialName]
    public static unsafe _bstr* BstrConstruct(_bstr* self, ushort* bstr)
    {
        *(ushort**) self = bstr;
        *(int*) ((byte*) self + 12) = 0;
        *(int*) ((byte*) self + 8) = 0;
        *(int*) ((byte*) self + 4) = 0;
        *(int*) ((byte*) self + 16) = 0;
        return self;
    }

    /// <summary>
    /// Frees the two buffers at +4 and +12 only while +16 is zero; a non-zero +16 leaves them
    /// alone. The BSTR at 0 is never freed here.
    /// </summary>
    public static unsafe void BstrDestruct(_bstr* self)
    {
        if (*(int*) ((byte*) self + 16) == 0)
        {
            FreeBuffer(*(void**) ((byte*) self + 4));
            FreeBuffer(*(void**) ((byte*) self + 12));
        }
    }

    /// <summary>
    /// Hands the stored wide string to BstrConvert and returns whatever pointer that yields.
    /// </summary>
    public static unsafe sbyte* BstrToAnsi(_bstr* self)
    {
        return BstrConvert(self, *(ushort**) self);
    }

    /// <summary>
    /// Greatest common divisor by repeated subtraction with a modulo shortcut, returning 0 when
    /// either input is 0. Example with 12 and 18: 18 % 12 = 6, so 18 becomes 6, then 12 % 6 = 0
    /// returns 6. The values DoubleToFraction passes are never negative.
    /// </summary>
    public static int GreatestCommonDivisor(int first, int second)
    {
        if ((first == 0) || (second == 0))
        {
            return 0;
        }
        while (true)
        {
            if (first > second)
            {
                if ((first % second) == 0)
                {
                    return second;
                }
                first -= second;
            }
            else if (second > first)
            {
                if ((second % first) == 0)
                {
                    return first;
                }
                second -= first;
            }
            else if (first == second)
            {
                return first;
            }
        }
    }

    /// <summary>
    /// Approximates dbl as numerator / denominator with denominators from 2 up to 10^digit - 1,
    /// writes the reduced pair to *pnum and *pden, and returns 0 on every path. dbl is scaled by
    /// scale × 100 to an integer, and each candidate denominator's unit is divided into it. The
    /// first exact fit with a non-zero quotient wins. Failing that, the smallest remainder wins,
    /// and a later denominator wins a tie.
    /// </summary>
    public static unsafe int DoubleToFraction(double dbl, int digit, int* pden, int* pnum)
    {
        int limit = (int) pow(10.0, digit);
        int scale;
        if (digit == 1)
        {
            scale = limit;
        }
        else
        {
            // For digit above 1 the scale is limit^digit, for example 100^2 = 10000 at digit 2, so
            // the products grow quickly with digit.
            scale = (int) pow((double) limit, digit);
        }
        long bestRemainder = scale * 100L;
        int denominator = 0;
        int numerator = 0;
        int divisor = 2;
        // Example at digit 1: limit 10, scale 10, factor 1000, so 0.75 scales to 750. Divisor 2:
        // unit 500, quotient 1, remainder 250. Divisor 3: unit 333, quotient 2, remainder 84.
        // Divisor 4: unit 250, quotient 3, remainder 0, so 3/4 is taken at once.
        long scaled = (long) (dbl * (scale * 100L));
        // Zero and negative values skip the search and come out as 0/0. So does a positive value
        // too small to give a non-zero quotient for any divisor.
        if (scaled > 0)
        {
            while (divisor < limit)
            {
                long unit = (long) ((1.0 / divisor) * (scale * 100L));
                long quotient = scaled / unit;
                long remainder = scaled % unit;
                if ((remainder == 0) && (quotient != 0))
                {
                    numerator = (int) quotient;
                    denominator = divisor;
                    break;
                }
                // Values of 1 or more give improper fractions: 1.5 at digit 1 scales to 1500 and
                // fits divisor 2 exactly, giving 3/2.
                if ((remainder <= bestRemainder) && (quotient != 0))
                {
                    numerator = (int) quotient;
                    denominator = divisor;
                    bestRemainder = remainder;
                }
                divisor++;
            }
        }
        else
        {
            denominator = 0;
            numerator = denominator;
        }
        // A 0/0 result gives a divisor of 0, and the guards below keep that from causing a
        // division by zero.
        int gcd = GreatestCommonDivisor(numerator, denominator);
        *pden = (gcd != 0) ? (denominator / gcd) : denominator;
        *pnum = (gcd != 0) ? (numerator / gcd) : numerator;
        return 0;
    }

    /// <summary>
    /// AfcDateTimeInit runs first, and then the date double at +12 is set to 0.0.
    /// </summary>
    [SpecialName]
    public static unsafe CAfcDateTime* AfcDateTimeConstruct(CAfcDateTime* self)
    {
        AfcDateTimeInit(self);
        *(double*) ((byte*) self + 12) = 0.0;
        return self;
    }

    /// <summary>
    /// Sets the date through AfcDateTimeSetDate from the value pDate points to.
    /// </summary>
    [SpecialName]
    public static unsafe CAfcDateTime* AfcDateTimeConstruct(CAfcDateTime* self, double* pDate)
    {
        AfcDateTimeInit(self);
        AfcDateTimeSetDate(self, pDate);
        return self;
    }

    [SpecialName]
    public static unsafe CAfcDateTime* AfcDateTimeConstruct(CAfcDateTime* self, ushort wYear, ushort wMonth, ushort wDay, ushort wHour, ushort wMinute, ushort wSecond)
    {
        AfcDateTimeInit(self);
        AfcDateTimeSetDate(self, wYear, wMonth, wDay, wHour, wMinute, wSecond);
        return self;
    }

    /// <summary>
    /// DateFromParts writes its result straight into the date at +12, and its int status is
    /// returned as is.
    /// </summary>
    public static unsafe int AfcDateTimeSetDate(CAfcDateTime* self, ushort wYear, ushort wMonth, ushort wDay, ushort wHour, ushort wMinute, ushort wSecond)
    {
        return DateFromParts(wYear, wMonth, wDay, wHour, wMinute, wSecond, (double*) ((byte*) self + 12));
    }

    public static unsafe double AfcDateTimeGetDate(CAfcDateTime* self)
    {
        return *(double*) ((byte*) self + 12);
    }

    /// <summary>
    /// Holds cnt2 UTF-16 characters: the count at +4, the byte size cnt2 × 2 at 0 and the buffer at
    /// +8. A cnt2 of 0 means 256 characters, 512 bytes. The buffer is not zeroed, and
    /// WideStringBufferDestruct frees it with FreeBuffer.
    /// </summary>
    [SpecialName]
    public static unsafe WideStringBuffer* WideStringBufferConstruct(WideStringBuffer* self, int cnt2)
    {
        if (cnt2 == 0)
        {
            cnt2 = 0x100;
        }
        *(int*) ((byte*) self + 4) = cnt2;
        *(int*) self = cnt2 * 2;
        *(void**) ((byte*) self + 8) = AllocBuffer((uint) (cnt2 * 2));
        return self;
    }

    public static unsafe void WideStringBufferDestruct(WideStringBuffer* self)
    {
        FreeBuffer(*(void**) ((byte*) self + 8));
    }

    public static unsafe ushort* WideStringBufferGet(WideStringBuffer* self)
    {
        return *(ushort**) ((byte*) self + 8);
    }

    /// <summary>
    /// A list of pointer slots kept in chained blocks of 4. +20 is the slots per block, +8 the
    /// block size 4 × 4 + 4 (the last 4 bytes link to the next block) and +4 the first block. +0 is
    /// one past the highest index requested, and +12 and +16 are the last index looked up and its
    /// slot address, with -1 meaning none. The first block is allocated and zeroed here, so every
    /// slot and link starts null.
    /// </summary>
    [SpecialName]
    public static unsafe SmallPointerBlockList* SmallPointerBlockListConstruct(SmallPointerBlockList* self)
    {
        *(int*) ((byte*) self + 20) = 4;
        *(int*) self = 0;
        *(int*) ((byte*) self + 12) = -1;
        *(int*) ((byte*) self + 8) = *(int*) ((byte*) self + 20) * 4 + 4;
        void* block = AllocBuffer((uint) *(int*) ((byte*) self + 8));
        *(void**) ((byte*) self + 4) = block;
        memset(block, 0, (uint) *(int*) ((byte*) self + 8));
        return self;
    }

    public static unsafe void SmallPointerBlockListDestruct(SmallPointerBlockList* self)
    {
        if (*(void**) ((byte*) self + 4) != null)
        {
            SmallPointerBlockListFreeBlocks(self);
        }
    }

    /// <summary>
    /// Returns the address of slot idx, creating zeroed blocks along the chain as needed, so new
    /// slots read as null. Asking for the last index again returns the cached address at once.
    /// Otherwise the high-water mark at 0 is raised to idx + 1 when needed.
    /// </summary>
    public static unsafe ushort** SmallPointerBlockListGetAt(SmallPointerBlockList* self, int idx)
    {
        if (*(int*) ((byte*) self + 12) == idx)
        {
            return *(ushort***) ((byte*) self + 16);
        }
        *(int*) self = (*(int*) self < (idx + 1)) ? (idx + 1) : *(int*) self;
        byte* block = *(byte**) ((byte*) self + 4);
        // Each pass steps to the next block, and the bound idx - (per - 1) makes the number of
        // hops idx / per. Example with 4 per block and idx 9: the bound is 6, passes run at i = 0
        // and 4, and two hops reach the block for indexes 8 to 11, where the slot is 9 % 4 = 1.
        for (int i = 0; i < (idx - (*(int*) ((byte*) self + 20) - 1)); i += *(int*) ((byte*) self + 20))
        {
            byte** next = (byte**) (block + *(int*) ((byte*) self + 20) * 4);
            if (*next == null)
            {
                block = (byte*) AllocBuffer((uint) *(int*) ((byte*) self + 8));
                memset(block, 0, (uint) *(int*) ((byte*) self + 8));
                *next = block;
            }
            else
            {
                block = *next;
            }
        }
        *(int*) ((byte*) self + 12) = idx;
        *(byte**) ((byte*) self + 16) = block + (idx % *(int*) ((byte*) self + 20)) * 4;
        return *(ushort***) ((byte*) self + 16);
    }

    /// <summary>
    /// Same structure with 16 slots per block, so each block takes 16 × 4 + 4 = 68 bytes.
    /// </summary>
    [SpecialName]
    public static unsafe PointerBlockList* PointerBlockListConstruct(PointerBlockList* self)
    {
        *(int*) ((byte*) self + 20) = 0x10;
        *(int*) self = 0;
        *(int*) ((byte*) self + 12) = -1;
        *(int*) ((byte*) self + 8) = *(int*) ((byte*) self + 20) * 4 + 4;
        void* block = AllocBuffer((uint) *(int*) ((byte*) self + 8));
        *(void**) ((byte*) self + 4) = block;
        memset(block, 0, (uint) *(int*) ((byte*) self + 8));
        return self;
    }

    public static unsafe void PointerBlockListDestruct(PointerBlockList* self)
    {
        if (*(void**) ((byte*) self + 4) != null)
        {
            PointerBlockListFreeBlocks(self);
        }
    }

    /// <summary>
    /// Same walk as SmallPointerBlockListGetAt with 16 per block. idx 40 has a bound of 25 and
    /// makes two hops (at i = 0 and 16) to the block for indexes 32 to 47, then returns slot 40 %
    /// 16 = 8.
    /// </summary>
    public static unsafe ushort** PointerBlockListGetAt(PointerBlockList* self, int idx)
    {
        if (*(int*) ((byte*) self + 12) == idx)
        {
            return *(ushort***) ((byte*) self + 16);
        }
        *(int*) self = (*(int*) self < (idx + 1)) ? (idx + 1) : *(int*) self;
        byte* block = *(byte**) ((byte*) self + 4);
        for (int i = 0; i < (idx - (*(int*) ((byte*) self + 20) - 1)); i += *(int*) ((byte*) self + 20))
        {
            byte** next = (byte**) (block + *(int*) ((byte*) self + 20) * 4);
            if (*next == null)
            {
                block = (byte*) AllocBuffer((uint) *(int*) ((byte*) self + 8));
                memset(block, 0, (uint) *(int*) ((byte*) self + 8));
                *next = block;
            }
            else
            {
                block = *next;
            }
        }
        *(int*) ((byte*) self + 12) = idx;
        *(byte**) ((byte*) self + 16) = block + (idx % *(int*) ((byte*) self + 20)) * 4;
        return *(ushort***) ((byte*) self + 16);
    }

    [SpecialName]
    public static unsafe LargeWideStringBuffer* LargeWideStringBufferConstruct(LargeWideStringBuffer* self, int cnt2)
    {
        if (cnt2 == 0)
        {
            cnt2 = 0x7fff;
        }
        *(int*) ((byte*) self + 4) = cnt2;
        *(int*) self = cnt2 * 2;
        *(void**) ((byte*) self + 8) = AllocBuffer((uint) (cnt2 * 2));
        return self;
    }

    public static unsafe void LargeWideStringBufferDestruct(LargeWideStringBuffer* self)
    {
        FreeBuffer(*(void**) ((byte*) self + 8));
    }

    public static unsafe ushort* LargeWideStringBufferGet(LargeWideStringBuffer* self)
    {
        return *(ushort**) ((byte*) self + 8);
    }

    [SpecialName]
    public static unsafe SmallWideStringBuffer* SmallWideStringBufferConstruct(SmallWideStringBuffer* self, int cnt2)
    {
        if (cnt2 == 0)
        {
            cnt2 = 1;
        }
        *(int*) ((byte*) self + 4) = cnt2;
        *(int*) self = cnt2 * 2;
        *(void**) ((byte*) self + 8) = AllocBuffer((uint) (cnt2 * 2));
        return self;
    }

    public static unsafe void SmallWideStringBufferDestruct(SmallWideStringBuffer* self)
    {
        FreeBuffer(*(void**) ((byte*) self + 8));
    }

    public static unsafe ushort* SmallWideStringBufferGet(SmallWideStringBuffer* self)
    {
        return *(ushort**) ((byte*) self + 8);
    }

    /// <summary>
    /// Follows the link in each block's last slot and frees every block in the chain, then zeroes
    /// the head pointer. The pointers stored in the slots are not freed.
    /// </summary>
    public static unsafe void SmallPointerBlockListFreeBlocks(SmallPointerBlockList* self)
    {
        byte* block = *(byte**) ((byte*) self + 4);
        while (block != null)
        {
            byte* next = *(byte**) (block + *(int*) ((byte*) self + 20) * 4);
            FreeBuffer(block);
            block = next;
        }
        *(int*) ((byte*) self + 4) = 0;
    }

    /// <summary>
    /// Same chain walk as the small list, stepping 16 slots to reach each link.
    /// </summary>
    public static unsafe void PointerBlockListFreeBlocks(PointerBlockList* self)
    {
        byte* block = *(byte**) ((byte*) self + 4);
        while (block != null)
        {
            byte* next = *(byte**) (block + *(int*) ((byte*) self + 20) * 4);
            FreeBuffer(block);
            block = next;
        }
        *(int*) ((byte*) self + 4) = 0;
    }

    /// <summary>
    /// Raises _X to an integer power by repeated squaring: each set bit of |_Y| multiplies the
    /// result by the current square. Example 10^3: result becomes 10, _X becomes 100, then result
    /// becomes 1000 and the exponent reaches 0. _Y = 0 returns 1.0, and a negative _Y returns the
    /// reciprocal, so 2^-2 gives 0.25.
    /// </summary>
    public static double PowerInt(double _X, int _Y)
    {
        // Taking the magnitude as uint keeps int.MinValue workable: its negation wraps back to
        // int.MinValue, which casts to 2,147,483,648.
        uint exponent = (_Y >= 0) ? (uint) _Y : (uint) -_Y;
        double result = 1.0;
        while (true)
        {
            if ((exponent & 1) != 0)
            {
                result *= _X;
            }
            exponent = exponent >> 1;
            if (exponent == 0)
            {
                return (_Y < 0) ? (1.0 / result) : result;
            }
            _X *= _X;
        }
    }
}
