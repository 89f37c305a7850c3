/*
 * Declares only enumerations, with no methods or state. Nearly every member has an explicit
 * number, so values written as plain integers keep their meaning only while these numbers stay
 * unchanged. Some sets are single-bit flags meant to be OR-ed together, and others keep their
 * values in separate numeric ranges.
 */
using System.Drawing;

namespace XlsxCrt
{
	#region enum

	/// <summary>
	/// Internal selector with consecutive values from 0 to 22; adding a member in the middle would
	/// shift the number of every member after it.
	/// </summary>
	internal enum xlAttr
		// for selecting cell attr readed
		{
			Format = 0,
			FontName = 1,
			FontPoint = 2,
			FontColor = 3,
			FontStyle = 4,
			FontULine = 5,
			LineRight = 6,
			LineLeft = 7,
			LineTop = 8,
			LineBottom = 9,
			LineRightUp = 10 ,
			LineLeftUp = 11 ,
			Box = 12,
			Pattern = 13 ,
			ForeColor = 14 ,
			BackColor = 15 ,
			PosHorz = 16 ,
			PosVert = 17 ,
			PosTurn = 18 ,
			OverReturn = 19 ,
			Fit = 20 ,
			Joint = 21 ,
			Break = 22
		}


	/// <summary>
	/// Each non-zero style uses only the top byte, stepping by 0x01000000, so the lower 24 bits of
	/// every value are zero; for example, xbsDouble &gt;&gt; 24 is 6.
	/// </summary>
	public enum xlBorderStyle
		// border parts style
		{
			xbsNone = 0 ,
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
			xbsDashDotDot  = 0x0B000000,
			xbsMediumDashDotDot = 0x0C000000,
			xbsSlantDashDot = 0x0D000000
		}


	/// <summary>
	/// Only the first two members have explicit values; xbtOver through xbtRight take 2, 3, 4 and 5
	/// from declaration order, so reordering them changes their numbers.
	/// </summary>
	public enum xlBoxType
		// border position type
		{
			xbtBox = 0,
			xbtLtc = 1,
			xbtOver,
			xbtUnder,
			xbtLeft,
			xbtRight
		}


	public enum xlClearMode
		// clear mode
		{
			clAll = 0,
			clValue = 1,
			clAttr = 2
		}

	/// <summary>
	/// Every value has the top bit set, so each is negative as an int; the low bits run from 0x08
	/// to 0x3F, and 0x01 through 0x07 are not used. Two members are declared out of numeric order,
	/// which matters only to code that relies on declaration order rather than values.
	/// </summary>
	public enum xlColor
		// objects color
		{
			xclAuto = -2147483648 , //0x80000000
			xclBlack = -2147483640 , // 0x80000008
			xclWhite = -2147483639 , // 0x80000009
			xclRed = -2147483638 , // 0x8000000a
			xclGreen = -2147483637 , // 0x8000000b
			xclBlue = -2147483636 , // 0x8000000c
			xclYellow = -2147483635 , // 0x8000000d
			xclPink = -2147483634 , // 0x8000000e
			xclCyan = -2147483633 , // 0x8000000f
			xclDarkRed = -2147483632 , // 0x80000010
			xclDarkGreen = -2147483631 , // 0x80000011
			xclDrakYellow = -2147483629 , // 0x80000013
			xclDrakBlue = -2147483630 , // 0x80000012
			xclPurple = -2147483628 , // 0x80000014
			xclBlueGreen = -2147483627 , // 0x80000015
			xclGray25 = -2147483626 , // 0x80000016
			xclGray50 = -2147483625 , // 0x80000017
			xclGray = -2147483624 , // 0x80000018
			xclPlum = -2147483623 , // 0x80000019
			xclIvory = -2147483622 , // 0x8000001A
			xclLightBlue = -2147483621 , // 0x8000001B
			xclDrakPurple = -2147483620 , // 0x8000001C
			xclCoral = -2147483619 , // 0x8000001D
			xclOceanBlue = -2147483618 , // 0x8000001E
			xclIceBlue = -2147483617 , // 0x8000001F
			xclDrakBlue2 = -2147483616 , // 0x80000020
			xclPink2 = -2147483615 , // 0x80000021
			xclYellow2 = -2147483614 , // 0x80000022
			xclCyan2 = -2147483613 , // 0x80000023
			xclPurple2 = -2147483612 , // 0x80000024
			xclDarkRed2 = -2147483611 , // 0x80000025
			xclBlueGreen2 = -2147483610 , // 0x80000026
			xclBlue2 = -2147483609 , // 0x80000027
			xclSkyBlue = -2147483608 , // 0x80000028
			xclLightCyan2 = -2147483607 , // 0x80000029
			xclLightGreen = -2147483606 , // 0x8000002A
			xclLightYellow = -2147483605 , // 0x8000002B
			xclVeilBlue = -2147483604 , // 0x8000002C
			xclRose = -2147483603 , // 0x8000002D
			xclLavender = -2147483602 , // 0x8000002E
			xclBeige = -2147483601 , // 0x8000002F
			xclLightBlue2 = -2147483600 , // 0x80000030
			xclAquaBlue = -2147483599 , // 0x80000031
			xclLime = -2147483598 , // 0x80000032
			xclGold = -2147483597 , // 0x80000033
			xclLightOrange = -2147483596 , // 0x80000034
			xclOrange = -2147483595 , // 0x80000035
			xclBlueGrey = -2147483594 , // 0x80000036
			xclGray40 = -2147483593 , // 0x80000037
			xclDarkBlueGreen = -2147483592 , // 0x80000038
			xclSeaGreen = -2147483591 , // 0x80000039
			xclDarkGreen2 = -2147483590 , // 0x8000003A
			xclOlive = -2147483589 , // 0x8000003B
			xclBrown = -2147483588 , // 0x8000003C
			xclPlum2 = -2147483587 , // 0x8000003D
			xclIndigo = -2147483586 , // 0x8000003E
			xclGray80 = -2147483585 // 0x8000003F
		}


	/// <summary>
	/// Codes come in separate blocks with gaps (1–9, 20–24, 31–38, 40–41, 50, 100, 300–305,
	/// 400–403); casting an unlisted integer still gives an xlErrorNo, but Enum.IsDefined returns
	/// false for it.
	/// </summary>
	public enum xlErrorNo
		// error number
		{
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
	/// Single-bit flags that can be combined; for example, xfsBold | xfsItalic is 0x03. xfsNormal
	/// is 0, the value when no flag is set.
	/// </summary>
	public enum xlFontStyle
		// font style
		{
			xfsNormal = 0x00,
			xfsBold = 0x01,
			xfsItalic = 0x02,
			xfsStrike = 0x04,
			xfsUp = 0x08,
			xfsDown = 0x10
		}


	/// <summary>
	/// xfuNone and xfuDefault share the value 0, so they compare equal, and ToString on 0 may
	/// return either name.
	/// </summary>
	public enum xlFontULine
		// font underline
		{
			xfuNone = 0x00,
			xfuDefault = 0x00,
			xfuNormal = 0x01,
			xfuDouble = 0x02
		}


	public enum xlHeaderFooterMode
		// header/footer mode
		{
			xhmNormal = 0,
			xhmOddEven = 1,
			xhmFirstPage = 2,
			xhmAll = 3
		}


	public enum xlHeaderFooterType
		// header/footer type
		{
			xhtNormal = 0,
			xhtEven = 1,
			xhtFirst = 2
		}


	/// <summary>
	/// Only two values, 0 and 1.
	/// </summary>
	public enum xlMaxEndPoint
		// calc max row/col or end data point
		{
			xarMaxPoint = 0x00,
			xarEndPoint = 0x01
		}


	public enum xlOrientation
		// paper orientation
		{
			xorLandscape = 0,
			xorDefault = 1,
			xorPortrait = 2
		}


	/// <summary>
	/// Values are not consecutive: 2, 4, 6 and 10 have no member.
	/// </summary>
	public enum xlPaperSize
		// paper size
		{
			xpsLetter = 1,
			xpsRejoer = 3,
			xpsRegal = 5,
			xpsExecutive = 7,
			xpsA3 = 8,
			xpsA4 = 9,
			xpsA5 = 11,
			xpsB4 = 12,
			xpsB5 = 13
		}


	/// <summary>
	/// Uses the same top-byte layout as xlBorderStyle, but here even xptNone is non-zero
	/// (0x01000000), so a zero value matches no member.
	/// </summary>
	public enum xlPatternType
		// cell fill pattern style
		{
			xptNone = 0x01000000,
			xptSolid = 0x02000000,
			xptMediumGray = 0x03000000,
			xptDarkGray = 0x04000000,
			xptLightGray = 0x05000000,
			xptDarkHorizontal = 0x06000000,
			xptDarkVertical = 0x07000000,
			xptDarkDown = 0x08000000,
			xptDarkUp = 0x09000000,
			xptDarkGrid = 0x0A000000,
			xptDarkTrellis = 0x0B000000,
			xptLightHorizontal = 0x0C000000,
			xptLightVertical = 0x0D000000,
			xptLightDown = 0x0E000000,
			xptLightUp = 0x0F000000,
			xptLightGrid = 0x10000000,
			xptLightTrellis = 0x11000000,
			xptGray125 = 0x12000000,
			xptGray0625 = 0x13000000
		}


	/// <summary>
	/// Horizontal values run from 0x14 to 0x1B and do not overlap those of xlPosVert (1–5) or
	/// xlPosTurn (0x64–0x67).
	/// </summary>
	public enum xlPosHorz
		// cell horizontal position
		{
			xphGeneral = 0x0014,
			xphLeft = 0x0015,
			xphCenter = 0x0016,
			xphRight = 0x0017,
			xphFill = 0x0018,
			xphJustify = 0x0019,
			xphCenterContinuous = 0x001a,
			xphDistributed = 0x001b
		}


	public enum xlPosTurn
		// cell text direction
		{
			xptHorz = 0x64,
			xptVert = 0x65,
			xptRvTurn90 = 0x66,
			xptTurn90 = 0x67
		}


	public enum xlPosVert
		// cell vertical position
		{
			xpvTop = 0x01,
			xpvCenter = 0x02,
			xpvBottom = 0x03,
			xpvJustify = 0x04,
			xpvDistributed = 0x05
		}

	/// <summary>
	/// Flags: xvmAll is 0, and the other members are single bits; for example, xvmInvalidAnswer |
	/// xvmInvalidCellText is 0x05.
	/// </summary>
	public enum xlVarInsertMode
		// var insert mode
		{
			xvmAll = 0x00,
			xvmInvalidAnswer = 0x01,
			xvmInvalidTextBox = 0x02,
			xvmInvalidCellText = 0x04
		}


	/// <summary>
	/// Each value is equal to the number in its own name.
	/// </summary>
	public enum xlVersion
		// file version
		{
			ver2007 = 2007,
			ver2010 = 2010
		}

	#endregion

}
