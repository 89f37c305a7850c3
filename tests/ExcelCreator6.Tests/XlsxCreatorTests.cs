/*
 * Each test builds a template workbook with NPOI, saves it to a temporary folder, drives
 * XlsxCreator over it the way calling code does, then reloads the saved file with NPOI and asserts
 * on values, styles, merges, sheets and page breaks. xUnit makes a new instance for every test, so
 * the constructor and Dispose give each test a folder of its own. Failures are checked through
 * ErrorNo and ErrorMessage, not caught exceptions.
 */
using System;
using System.Drawing;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using Xunit;

namespace ExcelCreator6.Tests
{
	/// <summary>
	/// 各テストは雛型ブックを作り、呼び出し側と同じ手順で XlsxCreator を使い、保存したファイルを NPOI で読み直す。
	/// </summary>
	public class XlsxCreatorTests : IDisposable
	{
		/// <summary>
		/// The GUID in "N" format is 32 hex digits with no hyphens, so folders of tests running in
		/// parallel never collide.
		/// </summary>
		private readonly string m_Dir = Path.Combine(Path.GetTempPath(), "xlsxcreator_" + Guid.NewGuid().ToString("N"));

		public XlsxCreatorTests()
		{
			Directory.CreateDirectory(m_Dir);
		}

		public void Dispose()
		{
			// Recursive delete also removes every book the test saved, so XlsxCreator must have
			// released its files by the time the using block ends.
			Directory.Delete(m_Dir, true);
		}

		/// <summary>
		/// FileMode.Create overwrites an earlier file of the same name, and the using block closes
		/// the stream so the file is complete before XlsxCreator opens it.
		/// </summary>
		private string Save(IWorkbook wb, string name)
		{
			string path = Path.Combine(m_Dir, name);
			using (FileStream fs = new FileStream(path, FileMode.Create))
			{
				wb.Write(fs, false);
			}
			return path;
		}

		private static IWorkbook Load(string path)
		{
			using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read))
			{
				// WorkbookFactory tells .xls from .xlsx by content, so one helper reads both
				// formats.
				return WorkbookFactory.Create(fs);
			}
		}

		private static ICell Put(ISheet sheet, int x, int y, string text)
		{
			// An existing row is reused so that cells put earlier on the same row are kept; x is
			// the column and y the row, both 0-based.
			IRow row = sheet.GetRow(y) ?? sheet.CreateRow(y);
			ICell cell = row.CreateCell(x);
			cell.SetCellValue(text);
			return cell;
		}

		private static string Text(ISheet sheet, int x, int y)
		{
			IRow row = sheet.GetRow(y);
			ICell cell = row == null ? null : row.GetCell(x);
			// A missing row or cell reads as "", the same as an empty cell.
			return cell == null ? "" : cell.ToString();
		}

		private static ICellStyle Style(ISheet sheet, int x, int y)
		{
			// Throws if the row or cell is absent, so it is only used on cells the test expects to
			// exist.
			return sheet.GetRow(y).GetCell(x).CellStyle;
		}

		// 履歴の出力(.xls): 変数の位置と書き込み、セルのコピー・貼り付け、行コピー
		[Fact]
		public void MarkersCellCopyAndRowCopyFillXlsTemplate()
		{
			HSSFWorkbook wb = new HSSFWorkbook();
			ISheet sh = wb.CreateSheet("履歴");
			Put(sh, 0, 0, "**国籍区分");
			Put(sh, 1, 0, "**氏名漢字");
			ICellStyle bottom = wb.CreateCellStyle();
			bottom.BorderBottom = BorderStyle.Medium;
			Put(sh, 1, 3, "**見出し").CellStyle = bottom;
			ICellStyle left = wb.CreateCellStyle();
			left.BorderLeft = BorderStyle.Thin;
			Put(sh, 0, 4, "**番号");
			Put(sh, 1, 4, "**内容").CellStyle = left;
			string book = Save(wb, "履歴情報.xls");

			using (XlsxCreator xls = new XlsxCreator())
			{
				xls.OpenBook(book, "");
				xls.Cell("**国籍区分").Str = "日本";
				// The two numbers offset from the marker: column +0, row +1, so this writes A2.
				xls.Cell("**国籍区分", 0, 1).Str = "二行目";
				// Width holds the marker's column and Height its row, giving 1 and 3 here.
				Size head = xls.GetVarNamePos("**見出し", 0);
				xls.Pos(head.Width, head.Height).Str = "見出し0";
				xls.Pos(head.Width, head.Height).Copy();
				xls.Pos(head.Width + 1, head.Height).Paste();
				xls.Pos(head.Width + 1, head.Height).Str = "見出し1";
				Size data = xls.GetVarNamePos("**内容", 0);
				int no = xls.GetVarNamePos("**番号", 0).Width;
				xls.Pos(data.Width, data.Height).Copy();
				xls.Pos(data.Width + 1, data.Height).Paste();
				for (int r = 0; r < 2; r++)
				{
					if (r > 0) xls.RowCopy(data.Height + r - 1, data.Height + r);
					xls.Pos(no, data.Height + r).Str = (r + 1).ToString();
					for (int c = 0; c < 2; c++) xls.Pos(data.Width + c, data.Height + r).Str = "d" + r + c;
				}
				Assert.Equal(xlErrorNo.errNoError, xls.ErrorNo);
				xls.CloseBook(true);
			}

			ISheet s = Load(book).GetSheetAt(0);
			Assert.Equal("日本", Text(s, 0, 0));
			Assert.Equal("二行目", Text(s, 0, 1));
			// The test expects a marker that was never written to read as empty after saving.
			Assert.Equal("", Text(s, 1, 0));
			Assert.Equal("見出し0", Text(s, 1, 3));
			Assert.Equal("見出し1", Text(s, 2, 3));
			Assert.Equal(BorderStyle.Medium, Style(s, 2, 3).BorderBottom);
			Assert.Equal(new[] { "1", "d00", "d01" }, new[] { Text(s, 0, 4), Text(s, 1, 4), Text(s, 2, 4) });
			Assert.Equal(new[] { "2", "d10", "d11" }, new[] { Text(s, 0, 5), Text(s, 1, 5), Text(s, 2, 5) });
			Assert.Equal(BorderStyle.Thin, Style(s, 2, 5).BorderLeft);
		}

		// 公表用帳表(.xlsx): セルの文字列の読み書き、縮小・結合・折り返し、罫線
		[Fact]
		public void CellTextAttributesMergesAndBordersFillXlsxTemplate()
		{
			XSSFWorkbook wb = new XSSFWorkbook();
			ISheet sh = wb.CreateSheet("公表");
			Put(sh, 0, 0, "＠自治体の公表");
			Put(sh, 0, 3, "閲覧月日");
			string book = Save(wb, "閲覧公表.xlsx");

			using (XlsxCreator xls = new XlsxCreator())
			{
				xls.OpenBook(book, "");
				xls.Cell("A1", 0, 0).Str = xls.Cell("A1", 0, 0).Str.Replace("＠自治体", "新潟市");
				Assert.Equal("閲覧月日", xls.Cell("A1", 0, 3).Str);
				xls.Cell("A1", 0, 4).Str = "5月1日";
				// "A" + 5 gives "A5"; addresses are 1-based, so this is the cell written at row
				// offset 4 on the line before.
				xls.Cell("A" + 5).Attr.Fit = true;
				xls.Cell("A5:A6").Attr.Joint = true;
				xls.Cell("A1", 1, 4).Str = "目的\n二行目";
				xls.Cell("B5:C6").Attr.Joint = true;
				xls.Cell("B5").Attr.OverReturn = true;
				xls.Cell("D5:F5").Attr.LineBottom(xlBorderStyle.xbsDashed, Color.Black);
				xls.Cell("A6:F6").Attr.LineBottom(xlBorderStyle.xbsThin, Color.Black);
				xls.Cell("A5:F6").Attr.LineLeft(xlBorderStyle.xbsThin, Color.Black);
				xls.Cell("F5:F6").Attr.LineRight(xlBorderStyle.xbsThin, Color.Red);
				Assert.Equal(xlErrorNo.errNoError, xls.ErrorNo);
				xls.CloseBook(true);
			}

			ISheet s = Load(book).GetSheetAt(0);
			Assert.Equal("新潟市の公表", Text(s, 0, 0));
			Assert.Equal("5月1日", Text(s, 0, 4));
			Assert.True(Style(s, 0, 4).ShrinkToFit);
			Assert.True(Style(s, 1, 4).WrapText);
			Assert.Equal("目的\n二行目", Text(s, 1, 4));
			Assert.Contains(s.MergedRegions, r => r.FormatAsString() == "A5:A6");
			Assert.Contains(s.MergedRegions, r => r.FormatAsString() == "B5:C6");
			Assert.Equal(BorderStyle.Dashed, Style(s, 4, 4).BorderBottom);
			Assert.Equal(BorderStyle.Thin, Style(s, 4, 5).BorderBottom);
			// D5 lies inside A5:F6, not on its left edge, so the left line is expected on every
			// cell of the range.
			Assert.Equal(BorderStyle.Thin, Style(s, 3, 4).BorderLeft);
			Assert.Equal(IndexedColors.Black.Index, Style(s, 3, 4).LeftBorderColor);
			Assert.Equal(BorderStyle.Thin, Style(s, 5, 5).BorderRight);
			Assert.Equal(IndexedColors.Red.Index, Style(s, 5, 5).RightBorderColor);
		}

		// 名簿抄本(.xls): シートの複写と削除、改ページ、範囲のクリア、値、行の高さ、行削除
		[Fact]
		public void SheetCopyBreaksClearAndDeleteBuildRosterPages()
		{
			HSSFWorkbook wb = new HSSFWorkbook();
			ISheet sh = wb.CreateSheet("雛型");
			Put(sh, 0, 0, "**区");
			Put(sh, 0, 1, "番号");
			Put(sh, 0, 2, "**番号");
			Put(sh, 1, 2, "**氏名");
			sh.GetRow(2).HeightInPoints = 20;
			string book = Save(wb, "閲覧名簿抄本.xls");

			using (XlsxCreator xls = new XlsxCreator())
			{
				xls.OpenBook(book, "");
				xls.SheetNo = 0;
				Size name = xls.GetVarNamePos("**氏名", 0);
				// Reads back the 20-point height set on the template row.
				Assert.Equal(20.0, xls.Pos(name.Width, name.Height).RowHeight2);
				xls.CopySheet(0, 1, "北区");
				xls.SheetNo = 1;
				for (int page = 1; page <= 2; page++)
				{
					// Page 1 receives template rows 0–2 at rows 3–5, page 2 at rows 6–8.
					for (int i = 0; i < 3; i++) xls.RowCopy(i, page * 3 + i);
					xls.Cell("**区", 0, page * 3).Str = "北区" + page;
					// The saved text is expected without the leading apostrophe but with the
					// spaces kept.
					xls.Pos(name.Width, page * 3 + name.Height).Value = "'  山田" + page;
					xls.Pos(0, page * 3 + name.Height).Value = page;
					xls.Pos(0, page * 3).Break = true;
				}
				// Row 8 is page 2's name row, so its cells read as empty after the delete shifts
				// it to row 5.
				xls.Pos(0, 8, 255, 8).Clear();
				// Removing the three template rows moves page 1 to rows 0–2 and page 2 to rows
				// 3–5.
				xls.RowDelete(0, 3);
				// Only the copied sheet "北区" is expected to remain.
				xls.DelSheet(0, 1);
				Assert.Equal(xlErrorNo.errNoError, xls.ErrorNo);
				xls.CloseBook(true);
			}

			IWorkbook result = Load(book);
			Assert.Equal(1, result.NumberOfSheets);
			ISheet s = result.GetSheetAt(0);
			Assert.Equal("北区", s.SheetName);
			Assert.Equal("北区1", Text(s, 0, 0));
			Assert.Equal("  山田1", Text(s, 1, 2));
			Assert.Equal(CellType.Numeric, s.GetRow(2).GetCell(0).CellType);
			Assert.Equal(1.0, s.GetRow(2).GetCell(0).NumericCellValue);
			Assert.Equal(20f, s.GetRow(2).HeightInPoints);
			Assert.Equal("北区2", Text(s, 0, 3));
			Assert.Equal("", Text(s, 0, 5));
			Assert.Equal("", Text(s, 1, 5));
			// A single break is expected, listed as 2, the row just above "北区2" at row 3.
			Assert.Equal(new[] { 2 }, s.RowBreaks);
		}

		// 設計ブックの読み込み(iDirect2): ReadBook で読み、CloseBook(True) でもファイルは変えない
		[Fact]
		public void ReadBookReadsCellsAndLeavesFileUnchanged()
		{
			XSSFWorkbook wb = new XSSFWorkbook();
			ISheet size = wb.CreateSheet("Size");
			Put(size, 0, 0, "Size");
			size.GetRow(0).CreateCell(1).SetCellValue(210);
			ISheet font = wb.CreateSheet("Font");
			Put(font, 0, 0, "Font");
			Put(font, 1, 0, "ipag.ttf");
			string path = Save(wb, "design.xlsx");
			byte[] before = File.ReadAllBytes(path);

			using (XlsxCreator xls = new XlsxCreator())
			{
				xls.ReadBook(path);
				xls.SheetNo = 1;
				Assert.Equal("Font", xls.Cell("A1", 0, 0).Str);
				Assert.Equal("ipag.ttf", xls.Cell("A1", 1, 0).Str);
				Assert.Equal("", xls.Cell("A1", 0, 1).Str);
				xls.SheetNo = 0;
				// The numeric 210 comes back through Str as the text "210".
				Assert.Equal("210", xls.Cell("A1", 1, 0).Str);
				xls.CloseBook(true);
				Assert.Equal(xlErrorNo.errNoError, xls.ErrorNo);
			}

			// Comparing bytes shows CloseBook(true) after ReadBook does not write the file.
			Assert.Equal(before, File.ReadAllBytes(path));
		}

		// できないこと・誤りは例外ではなくエラー番号とメッセージで返る
		[Fact]
		public void FailuresAndUnsupportedWorkReportErrorNumbers()
		{
			using (XlsxCreator xls = new XlsxCreator())
			{
				// A missing file gives a negative return and errDontOpen instead of an exception.
				Assert.True(xls.OpenBook(Path.Combine(m_Dir, "無い.xls"), "") < 0);
				Assert.Equal(xlErrorNo.errDontOpen, xls.ErrorNo);

				HSSFWorkbook wb = new HSSFWorkbook();
				wb.CreateSheet("Sheet1");
				string book = Save(wb, "空.xls");
				Assert.Equal(0, xls.OpenBook(book, ""));
				// An unknown marker sets errVarPoint, and the write is expected not to throw.
				xls.Cell("**無い").Str = "a";
				Assert.Equal(xlErrorNo.errVarPoint, xls.ErrorNo);
				Assert.NotEqual("エラーメッセージが取得できません。", xls.ErrorMessage);
				// The test expects SizeFree and an even-page Header2 each to report errFunction.
				xls.SizeFree(100, 100, "任意");
				Assert.Equal(xlErrorNo.errFunction, xls.ErrorNo);
				xls.Header2("", "中央", "", xlHeaderFooterType.xhtEven);
				Assert.Equal(xlErrorNo.errFunction, xls.ErrorNo);
				xls.CloseBook(false);
			}
		}
	}
}
