/*
 * Converts engine error numbers into the creator's error enum by a numeric cast.
 */
namespace ExcelCreator6
{
	public partial class XlsxCreator
	{
		/// <summary>
		/// XlsxCrt のエラー番号を同じ番号のエラーとしてセットする
		/// </summary>
		internal void SetError(global::XlsxCrt.xlErrorNo nErrorNo)
		{
			SetError((xlErrorNo)nErrorNo);
		}
	}
}
