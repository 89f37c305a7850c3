' Looks up one household's benefit record by barcode and copies it into the form's fields, then
' loads that household's bank account row and, when memos are enabled, its memo. The three queries
' run in order and share one result flag, so each step runs only if every earlier step succeeded.
' The bank and memo queries are keyed on the household code and nationality category taken from
' the first query's row. Each failure shows a message and returns False, and any recordset that is
' still set is closed before the function returns.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ZXing

Partial Public Class frm個別受付
	Inherits frm受付系画面ベース

	'１世帯情報(給付基本情報)

	'銀行

	'メモ

	''' <summary>
	''' 世帯情報の検索中にエラーが起きるとFalse。(個別受付)
	''' </summary>
	''' <param name="strBarcode">検索するバーコード</param>
	Private Function doSearch_GetDataFamily(ByRef strBarcode As String) As Boolean
		Dim strSQL As String
		Dim rs1, rs2, rs3 As ADODB.Recordset
		Dim result As Boolean
		' Starting all three as Nothing lets the cleanup at the end tell which recordsets were
		' actually opened, even when a later query is skipped.
		rs1 = Nothing : rs2 = Nothing : rs3 = Nothing

		'Ｍ給付基本情報
		'  (主情報)    クエリー：給付基本情報を参照
		'  (付加情報)  クエリー：項目名(受付場所)を参照->[翻訳１]に受付場所
		strSQL = "SELECT TOP 1 d.*," & SQL_SERVER_DATE & "AS[サーバー日時],v1.[翻訳１]AS[受付場所S]"
		' Maps 国籍区分 0 and 1 to display text. Any other value yields an empty string.
		strSQL = strSQL & ",(CASE d.[国籍区分] WHEN 0 THEN '日本人' WHEN 1 THEN '外国人' ELSE '' END)AS[国籍区分S]"
		strSQL = strSQL & " FROM " & TableAccept("定額給付情報") & " d"
		strSQL = strSQL & " LEFT JOIN " & TableAccept("v項目名_受付場所") & " v1 ON d.[受付場所コード]=v1.[キー１]"
		strSQL = strSQL & " WHERE d.[種別コード]=" & gSystemMode.ToString
		' Rows whose 状態フラグ is at or above the DeleteWaiting code are excluded.
		strSQL = strSQL & " AND d.[状態フラグ]<" & CInt(ProgressCode.DeleteWaiting).ToString
		' Single quotes are doubled so the barcode cannot end the SQL literal. For example, A'B
		' becomes 'A''B'.
		strSQL = strSQL & " AND d.[バーコード]='" & strBarcode.Replace("'", "''") & "'"
		strSQL = strSQL & ";"
		result = gobjDB.RsSelect(strSQL, rs1, 60)
		If result = False Then
			ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
			' Clearing rs1 on failure keeps the cleanup from calling Close on it.
			rs1 = Nothing
		End If

		If result Then
			Try
				result = Not rs1.EOF
				If result = False Then
					ShowErrorMessageCommon("該当する給付情報がありません。", Me.Text)
					' Jumps past the copy with result False, so no later query runs. rs1 is still
					' set here and is closed in the cleanup.
					GoTo TheEnd
				End If
				'情報を内部変数にコピー,rs1
				Me.mバーコードS = GetDBString(rs1.Fields("バーコード").Value)
				m国籍区分I = GetDBInteger(rs1.Fields("国籍区分").Value)
				m世帯コードL = GetDBLong(rs1.Fields("世帯コード").Value)
				m支給番号L = GetDBLong(rs1.Fields("支給番号").Value)
				m代表者個人番号L = GetDBLong(rs1.Fields("代表者番号").Value)
				Me.m国籍区分S = GetDBString(rs1.Fields("国籍区分S").Value)
				Me.m受付場所S = GetDBString(rs1.Fields("受付場所S").Value)
				Me.m受付端末S = GetDBString(rs1.Fields("受付端末").Value)
				Me.m進捗状況I = GetDBProgressCode(rs1.Fields("状態フラグ").Value)
				Me.m発送日D = GetDBDate(rs1.Fields("発送日").Value)
				Me.m返戻日D = GetDBDate(rs1.Fields("返戻日").Value)
				Me.m返戻理由C = GetDBChar(rs1.Fields("返戻理由").Value)
				Me.m再発送日D = GetDBDate(rs1.Fields("再発送日").Value)
				Me.m受付日D = GetDBDate(rs1.Fields("受付日").Value)
				Me.m口座情報登録日D = GetDBDate(rs1.Fields("口座情報登録日").Value)
				Me.m審査日D = GetDBDate(rs1.Fields("審査日").Value)
				Me.m審査日時D = GetDBDate(rs1.Fields("審査日時").Value)
				' The flag is True unless the stored text is exactly "1".
				Me.m審査結果B = GetDBString(rs1.Fields("審査結果").Value) <> "1"
				Me.m不備理由C = GetDBChar(rs1.Fields("不備理由").Value)
				Me.m支給通知書発送日D = GetDBDate(rs1.Fields("支給通知書発送日").Value)
				Me.m振込み予定日D = GetDBDate(rs1.Fields("振込み予定日").Value)
				Me.m振込み日D = GetDBDate(rs1.Fields("振込み日").Value)
				Me.m振込み結果B = GetDBString(rs1.Fields("振込み結果").Value) <> "1"
				Me.m振込み障害理由C = GetDBChar(rs1.Fields("振込み障害理由").Value)
				Me.m辞退日D = GetDBDate(rs1.Fields("辞退日").Value)
				Me.m返金日D = GetDBDate(rs1.Fields("返金日").Value)
				Me.m返金理由C = GetDBChar(rs1.Fields("返金理由").Value)
				Me.m給付方法C = GetDBChar(rs1.Fields("給付方法").Value)
				' True only when the column equals the value gobjDBRelate returns for the
				' not-reached case.
				Me.m申請勧奨不達B = GetDBChar(rs1.Fields("申請勧奨不達").Value) = gobjDBRelate.GetNotReachDBValue(True)
				Me.m勧奨通知送付日D = GetDBDate(rs1.Fields("勧奨通知送付日").Value)
				Me.m不備通知送付日D = GetDBDate(rs1.Fields("不備通知送付日").Value)
				Me.m申請書転送日D = GetDBDate(rs1.Fields("申請書転送日").Value)
				Me.m勧奨通知転送日D = GetDBDate(rs1.Fields("勧奨通知転送日").Value)
				Me.m返金依頼書発送日D = GetDBDate(rs1.Fields("返金依頼書発送日").Value)
				Me.m返金受領書発送日D = GetDBDate(rs1.Fields("返金受領書発送日").Value)
				Me.m組戻し通知発送日D = GetDBDate(rs1.Fields("組戻し通知発送日").Value)
				' Negative values are clamped, so -1 becomes 0.
				Me.m再送付番号I = Math.Max(GetDBInteger(rs1.Fields("再送付番号").Value), 0)
				Me.m返金対象登録日D = GetDBDate(rs1.Fields("返金対象登録日").Value)
				Me.m返金口座登録日D = GetDBDate(rs1.Fields("返金口座登録日").Value)
				Me.m返金データ作成日D = GetDBDate(rs1.Fields("返金データ作成日").Value)
				Me.m組戻し理由C = GetDBChar(rs1.Fields("組戻し理由").Value)
				' This timestamp comes from the database server's clock as of this query, not from
				' the client's clock.
				Me.mServerNow = GetDBDate(rs1.Fields("サーバー日時").Value)
			Catch ex As Exception
				ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", ex.Message)
				result = False
			End Try
		End If
TheEnd:

		If result Then
			'銀行情報
			strSQL = "SELECT i.*,b.[銀行名],b.[支店名]"
			strSQL = strSQL & " FROM " & TableAccept(Me.bankInfoTableName) & " i"
			' Bank and branch names are joined only when 支給方法区分 is '1'. The master's codes are
			' cast to numbers, so a stored code such as '0005' matches 5.
			strSQL = strSQL & " LEFT JOIN " & TableAccept("銀行マスタ") & " b ON i.[支給方法区分]='1' AND i.[金融機関コード]=CAST(b.[銀行コード] AS smallint) AND i.[支店コード]=CAST(b.[支店コード] AS int)"
			strSQL = strSQL & " WHERE [種別コード]=" & gSystemMode.ToString
			' Reads the nationality category from rs1 again, so rs1 must stay open until the memo
			' query is built.
			strSQL = strSQL & " AND [国籍区分]=" & GetDBInteger(rs1.Fields("国籍区分").Value)
			strSQL = strSQL & " AND [世帯コード]=" & Me.m世帯コードL.ToString
			' A null 削除フラグ counts as not deleted.
			strSQL = strSQL & " AND ([削除フラグ]='0' OR [削除フラグ]IS NULL);"
			result = gobjDB.RsSelect(strSQL, rs2, 60)
			If result = False Then
				ShowErrorMessageDB(Me.bankInfoTableName & "の検索中にエラーが発生しました。", gobjDB.エラー内容)
				rs2 = Nothing
			End If
		End If

		If result Then
			Try
				' A missing bank row is not an error. The account fields keep whatever values they
				' held before. When there are several rows, only the first is read.
				If rs2.EOF = False Then
					Me.m支給方法区分C = GetDBChar(rs2.Fields("支給方法区分").Value)
					Me.m金融機関区分C = GetDBChar(rs2.Fields("金融機関区分").Value)
					Me.m金融機関コードI = GetDBInteger(rs2.Fields("金融機関コード").Value)
					Me.m支店コードI = GetDBInteger(rs2.Fields("支店コード").Value)
					Me.m金融機関名S = GetDBString(rs2.Fields("銀行名").Value)
					Me.m支店名S = GetDBString(rs2.Fields("支店名").Value)
					Me.m口座種別C = GetDBChar(rs2.Fields("口座種類コード").Value)
					Me.m口座番号I = GetDBInteger(rs2.Fields("口座番号").Value)
					Me.m口座名義人カナS = GetDBString(rs2.Fields("口座名義人カナ").Value)
				End If
			Catch ex As Exception
				ShowErrorMessageDB(Me.bankInfoTableName & "の検索中にエラーが発生しました。", ex.Message)
				result = False
			End Try
		End If

		' When memos are disabled, this step is skipped and result keeps its value from the bank
		' step.
		If result And mUseableMemo Then
			'メモ
			strSQL = "SELECT * FROM " & TableMemo("メモ情報")
			strSQL = strSQL & " WHERE [種別コード]=" & gSystemMode.ToString
			strSQL = strSQL & " AND [国籍区分]=" & GetDBInteger(rs1.Fields("国籍区分").Value)
			strSQL = strSQL & " AND [世帯コード]=" & Me.m世帯コードL.ToString
			result = gobjDB.RsSelect(strSQL, rs3, 60)
			If result = False Then
				ShowErrorMessageDB("メモ情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
				rs3 = Nothing
			End If
		End If

		If result And mUseableMemo Then
			Try
				' A missing memo row leaves mメモS unchanged.
				If rs3.EOF = False Then
					mメモS = GetDBString(rs3.Fields("メモ").Value)
				End If
			Catch ex As Exception
				ShowErrorMessageDB("メモ情報の検索中にエラーが発生しました。", ex.Message)
				result = False
			End Try
		End If

		'後始末
		If rs1 IsNot Nothing Then
			rs1.Close() : rs1 = Nothing
		End If

		If rs2 IsNot Nothing Then
			rs2.Close() : rs2 = Nothing
		End If

		If rs3 IsNot Nothing Then
			rs3.Close() : rs3 = Nothing
		End If

		doSearch_GetDataFamily = result

	End Function


End Class
