/*
 * Defines the numeric codes that this component shares with the XlsxCrt engine, so values can be
 * cast across the two libraries. Error numbers, border styles, version, header and footer,
 * orientation and insert modes carry the engine's values, and XlsAttr and SetError rely on this
 * with plain casts.
 */
namespace ExcelCreator6
{
	/// <summary>
	/// エラー番号。XlsxCrt.xlErrorNo と同じ番号に、このコンポーネントのエラーを足したもの。
	/// </summary>
	public enum xlErrorNo
	{
		/// <summary>
		/// SetError casts engine codes straight into this enum, so every value here must keep the
		/// engine's number; otherwise an engine code would arrive under the wrong name or as an
		/// unnamed value.
		/// </summary>
		errNoError = 0,
		errDontOpen = 1,
		errFileHandle = 2,
		errNotOpen = 3,
		errSheetNo = 4,
		errWrite = 5,
		errAction = 6,
		errDataCat = 7,
		errErrorValue = 8,
		errComboFile = 9,
		errClear = 20,
		errCopy = 21,
		errPaste = 22,
		errInsert = 23,
		errDelete = 24,
		errLength = 31,
		errLocate = 32,
		errAttr = 33,
		errParam = 34,
		errNoData = 35,
		errEndOfData = 36,
		errVarPoint = 37,
		errBreakCount = 38,
		errMemory1 = 40,
		errMemory2 = 41,
		errOther = 50,
		errFunction = 100,
		errDupOpen = 200,
		errNotSheet = 201,
		errAppError = 202,
		errSaveAbort = 203,
		errNotVariable = 204,
		errFileType = 205,
		errVersion = 206,
		errSaveStream = 207,
		errSaveDelete = 208,
		errCreate = 300,
		errTempCreate = 301,
		errTempOpen = 302,
		errStream = 303,
		errProtect = 304,
		errDoubleOpen = 305,
		errMutex = 400,
		errMaxFileName = 401,
		errInvalidFileName = 402,
		errEmbedFile = 403
	}

	/// <summary>
	/// 設計時の単位。番号は Visual Basic の ScaleMode に合わせる。
	/// </summary>
	public enum xlScaleMode
	{
		xlAdjustToNone = 0,
		xsmTwips = 1,
		xsmPoint = 2,
		xsmPixel = 3,
		xlScale4 = 4,
		xsmInch = 5,
		xsmMillimeter = 6,
		xsmCentimeter = 7
	}

	/// <summary>
	/// 罫線の種類(XlsxCrt.xlBorderStyle と同じ値)
	/// </summary>
	public enum xlBorderStyle
	{
		xbsNone = 0,
		/// <summary>
		/// The style sits in the high byte, so each step is 0x01000000. XlsAttr casts these values
		/// directly to the engine's enum, which works only while both tables hold the same numbers.
		/// </summary>
		xbsThin = 0x01000000,
		xbsMedium = 0x02000000,
		xbsDashed = 0x03000000,
		xbsDotted = 0x04000000,
		xbsThick = 0x05000000,
		xbsDouble = 0x06000000,
		xbsHair = 0x07000000,
		xbsMediumDashed = 0x08000000,
		xbsDashDot = 0x09000000,
		xbsMediumDashDot = 0x0A000000,
		xbsDashDotDot = 0x0B000000,
		xbsMediumDashDotDot = 0x0C000000,
		xbsSlantDashDot = 0x0D000000
	}

	// 以下は XlsxCrt の同名の列挙型と同じ値
	public enum xlVersion
	{
		/// <summary>
		/// The values are the year numbers themselves, not a small index.
		/// </summary>
		ver2007 = 2007,
		ver2010 = 2010
	}

	public enum xlHeaderFooterMode
	{
		xhmNormal = 0,
		xhmOddEven = 1,
		xhmFirstPage = 2,
		xhmAll = 3
	}

	public enum xlHeaderFooterType
	{
		xhtNormal = 0,
		xhtEven = 1,
		xhtFirst = 2
	}

	public enum xlMaxEndPoint
	{
		xarMaxPoint = 0x00,
		xarEndPoint = 0x01
	}

	public enum xlOrientation
	{
		xorLandscape = 0,
		xorDefault = 1,
		xorPortrait = 2
	}

	public enum xlVarInsertMode
	{
		/// <summary>
		/// These are bit flags 1, 2 and 4, so they can be combined with OR; 0 sets no bit.
		/// </summary>
		xvmAll = 0x00,
		xvmInvalidAnswer = 0x01,
		xvmInvalidTextBox = 0x02,
		xvmInvalidCellText = 0x04
	}

	/// <summary>
	/// 印刷時の中央揃え(1 のビットが水平、2 のビットが垂直)
	/// </summary>
	public enum xlPageCenter
	{
	}

	/// <summary>
	/// ページの印刷順序(0 が上から下、1 が左から右)
	/// </summary>
	public enum xlPageOrder
	{
	}

	public enum xlImageType
	{
	}

	public enum xlPDFEncryptionType
	{
	}

	public enum xlPDFPermit
	{
	}

	public enum xlProgressType
	{
	}

	public enum LegacyDraw
	{
	}

	/// <summary>
	/// 入力値の種類(XlsxCrt.DataValidation.type の値)
	/// </summary>
	public enum DataValidationType
	{
		/// <summary>
		/// 3 is the engine's value for a list rule, in which case DataValidation.data holds the
		/// list items.
		/// </summary>
		List = 3
	}

	public enum DataValidationOperator
	{
	}
}
