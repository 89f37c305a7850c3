' Searches the election register for one viewing application and turns the rows found into a
' printed or PDF extract. On load it reads the application and the detail settings, shows either
' the personal panel (method "02") or the extract panel, and lets 検索条件取得 turn the inputs into a
' C選挙人台帳管理.st選挙人台帳 that 検索実行 runs. The result cursor m抽出 is shared state: the grid is filled from
' it, and cmd出力_Click rewinds it and hands it to doプレビュー or doPDF, which each read it to EOF
' before the output is recorded. Switching the list type replaces m抽出 and clears the grid, so
' output always needs a fresh search. C抄本抽出 adds the per-row filter that decides which rows reach
' the CSV.
Imports iClassLibrary

Partial Public Class frm閲覧名簿抄本出力
	Inherits EturanKanri.frmベース

	Private Structure stSearchCriteria
		Dim 抽出人数 As Integer
		Dim 抽出開始ページ As Integer
		Dim 抽出開始行 As Integer
	End Structure

	Private Structure st詳細設定
		Dim 表示方法_DV As String
		Dim 表示方法_抹消者 As String
	End Structure

	Private Enum col
		住民コード = 0
		カナ氏名
		漢字氏名
		性別
		生年月日
		現住所
		備考
	End Enum

	''' <summary>
	''' Returns " AND &lt;field&gt; = &lt;enm該当._非該当 as an integer&gt;" when the state is "0", or
	''' when it is "2" and the viewing method is "01". Any other combination gives "", so a caller
	''' can append the result without checking it; e.g. state "2" with method "02" adds nothing.
	''' </summary>
	Private Function getStateCondition(ByVal strField As String, ByVal strState As String, ByVal str閲覧方法CD As String) As String
		Dim strSql As String = ""

		If strState = "0" OrElse (strState = "2" AndAlso str閲覧方法CD = "01") Then
			strSql &= " AND " & strField & " = " & CInt(enm該当._非該当).ToString("d")
		End If

		Return strSql
	End Function

	''' <summary>
	''' Builds the body of a WHERE clause, without the WHERE keyword, against the alias d. strWhere
	''' is empty before the first condition and " AND" after it, so conditions join without a
	''' leading AND. Only members that are not Nothing add a condition, and an all-empty criteria
	''' object gives "".
	''' </summary>
	Private Function getWhere(ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳) As String

		Dim strSql As String = ""
		Dim strWhere As String = ""
		Dim strand As String = ""
		Dim str町丁目条件 As String = ""
		Dim str投票区条件 As String = ""
		Dim i状態 As Integer = 0
		Dim int該当() As Integer
		Dim strSettingState As String


		If obj選挙人台帳.個人番号 IsNot Nothing Then
			strSql &= strWhere & " d.d_kojin = " & m管理.SqlString(obj選挙人台帳.個人番号)
			strWhere = " AND"
		End If
		' The two multi-value lists are pasted into IN (...) unchanged, so they must already be
		' comma-separated SQL literals, as Getカンマ区切り閲覧範囲 builds them.
		If obj選挙人台帳.町丁字コード_複数 IsNot Nothing Then
			str町丁目条件 = " d.d_maticd in (" & obj選挙人台帳.町丁字コード_複数 & ")"
		End If

		If obj選挙人台帳.投票区_複数 IsNot Nothing Then
			str投票区条件 = " d.d_tou in (" & obj選挙人台帳.投票区_複数 & ")"
		End If

		' When both lists are set they are ORed inside one parenthesis, so a person matches by
		' town or by precinct. When only one is set, it alone is used.
		If str町丁目条件 <> "" AndAlso str投票区条件 <> "" Then
			strSql &= strWhere & " (" & str町丁目条件 & " OR " & str投票区条件 & ")"
			strWhere = " AND"
		ElseIf Not str町丁目条件 = "" Then
			strSql &= strWhere & str町丁目条件
			strWhere = " AND"
		ElseIf Not str投票区条件 = "" Then
			strSql &= strWhere & str投票区条件
			strWhere = " AND"
		End If

		'投票区
		If obj選挙人台帳.投票区 IsNot Nothing Then
			strSql &= strWhere & " d.d_tou = " & m管理.SqlString(obj選挙人台帳.投票区)
			strWhere = " AND"
		End If

		'登録番号
		If obj選挙人台帳.簿冊番号 IsNot Nothing Then
			strSql &= strWhere & " d.d_bo = " & m管理.SqlString(obj選挙人台帳.簿冊番号)
			strWhere = " AND"
		End If

		' With start page P and start row R, rows count from (page P and row >= R) onward, plus
		' every later page; e.g. P=3, R=10 keeps page 3 from row 10 and all of page 4 and after.
		' When R is below 1, the test is just page >= P. CONVERT(int) makes "10" compare after "9"
		' instead of as text.
		If obj選挙人台帳.出力開始ページ >= 1 Then
			strSql &= strWhere & "("
			If obj選挙人台帳.出力開始行 >= 1 Then
				strSql &= "("
				strSql &= "CONVERT(int, d.d_pj) = " & obj選挙人台帳.出力開始ページ.ToString & " AND "
				strSql &= "CONVERT(int, d.d_gyo) >= " & obj選挙人台帳.出力開始行.ToString
				strSql &= ")"
				strSql &= " OR CONVERT(int, d.d_pj) > " & obj選挙人台帳.出力開始ページ.ToString
			Else
				strSql &= "CONVERT(int, d.d_pj) >= " & obj選挙人台帳.出力開始ページ.ToString
			End If
			strSql &= ")"
			strWhere = " AND"
		End If

		'行番号
		If obj選挙人台帳.行番号 IsNot Nothing Then
			strSql &= strWhere & " d.d_gyo = " & m管理.SqlString(obj選挙人台帳.行番号)
			strWhere = " AND"
		End If

		'カナ氏名
		If obj選挙人台帳.カナ氏名 IsNot Nothing Then
			strSql &= strWhere
			' A search text containing a half- or full-width space is matched against the raw
			' column. Without one, half-width spaces are removed from the column first, so an
			' unspaced input still prefix-matches a spaced stored name. The trailing % makes both
			' forms prefix matches.
			If obj選挙人台帳.カナ氏名.IndexOf(" "c) >= 0 OrElse obj選挙人台帳.カナ氏名.IndexOf("　"c) >= 0 Then
				strSql &= " d.d_kana"
			Else
				strSql &= " REPLACE(d.d_kana,' ','')"
			End If
			strSql &= " LIKE " & m管理.SqlString(obj選挙人台帳.カナ氏名 & "%")
			strWhere = " AND"
		End If

		'漢字氏名
		If obj選挙人台帳.漢字氏名 IsNot Nothing Then
			' The N placed before the quoted literal makes it a Unicode literal, so kanji compare
			' correctly.
			strSql &= strWhere & " d.d_kanji LIKE N" & m管理.SqlString(obj選挙人台帳.漢字氏名 & "%")
			strWhere = " AND"
		End If

		'生年月日
		If obj選挙人台帳.生年月日 IsNot Nothing Then
			' The single birth date goes through Day_Conv(..., "S") before comparing. The from/to
			' bounds below are used as given, since 検索条件取得 has already converted them with
			' dateToSearch.
			strSql &= strWhere & " d.d_bday = " & m管理.SqlString(icom_Win.Day_Conv(obj選挙人台帳.生年月日, "S"))
			strWhere = " AND"
		End If

		'生年月日From
		If obj選挙人台帳.生年月日from IsNot Nothing Then
			strSql &= strWhere & " d.d_bday >= " & m管理.SqlString(obj選挙人台帳.生年月日from)
			strWhere = " AND"
		End If

		'生年月日To
		If obj選挙人台帳.生年月日to IsNot Nothing Then
			strSql &= strWhere & " d.d_bday <= " & m管理.SqlString(obj選挙人台帳.生年月日to)
			strWhere = " AND"
		End If

		'性別
		If obj選挙人台帳.性別 IsNot Nothing Then
			strSql &= strWhere & " d.d_sex = " & m管理.SqlString(obj選挙人台帳.性別)
			strWhere = " AND"
		End If

		'抽出条件_初めて名簿に載った人
		If obj選挙人台帳.抽出条件_初めて名簿に載った人 = "1" Then
			strSql &= strWhere & " d.d_syokai = " & m管理.SqlString("1")
			strWhere = " AND"

		End If

		If False Then
			'状態による制限をかける
			ReDim int該当(3)

			With mobj詳細設定管理
				int該当(0) = SettingToFlag(.表示方法_ＤＶ)
				int該当(1) = SettingToFlag(.表示方法_１１条)
				int該当(2) = SettingToFlag(.表示方法_抹消者)
				int該当(3) = SettingToFlag(.表示方法_転出者)
			End With

			strSettingState = mWeb.GetListStateWhereSql(int該当, (i状態 <> 1))
			If strSettingState <> String.Empty Then
				strSql &= strWhere & strSettingState
				strWhere = " AND"
			End If
		End If

		Return strSql

	End Function

	''' <summary>
	''' Maps the setting "1" or "2" to 1 or 2. Anything else, including Nothing or an empty string,
	''' gives 0.
	''' </summary>
	Private Function SettingToFlag(ByVal pSetting As String) As Integer
		If pSetting = "1" OrElse pSetting = "2" Then
			Return CInt(pSetting)
		End If
		Return 0

	End Function

	''' <summary>
	''' Widens a query to whole households. The existing conditions move into the CTE d2 over strDB,
	''' and the WITH clause is put in front of strSql. strWhere becomes an EXISTS that matches the
	''' person themselves or anyone sharing a non-empty d_setai with a matched row. strWhere must
	''' come in without the WHERE keyword, and the outer query must alias its table as d.
	''' </summary>
	Private Sub get同一世帯(ByVal strDB As String, ByRef strSql As String, ByRef strWhere As String)
		Dim strSqlTmp As String = ""

		'同一世帯を取出すためにSQLを変更する
		strSqlTmp &= "WITH d2 AS ("
		strSqlTmp &= " select * from " & strDB
		strSqlTmp &= " where " & strWhere
		strSqlTmp &= ")"

		strSql = strSqlTmp & strSql
		strWhere = " EXISTS ("
		strWhere &= " SELECT 1 FROM d2 WHERE "
		strWhere &= "    (d.d_kojin = d2.d_kojin)"
		' The IsNull(...) <> '' guard keeps people with a blank household code from all matching
		' one another through the empty value.
		strWhere &= " OR (IsNull(d2.d_setai, '') <> '' AND d.d_setai = d2.d_setai)"
		strWhere &= " )"


	End Sub

	''' <summary>
	''' 閲覧状態の取得を行うSELECT文字列の取得
	''' </summary>
	Private Function GetListStateDataSql() As String
		' Joins the CASE columns for indexes 0 to 3 into one select list named [条件該当0] to [条件該当3].
		' Each expression ends in ")", so AS can follow it without a space.
		Dim strData As String
		Dim i As Integer = 0

		strData = Me.GetListStateSql(0)
		strData &= "AS[条件該当" & 0.ToString() & "]"

		strData &= "," & Me.GetListStateSql(1)
		strData &= "AS[条件該当" & 1.ToString() & "]"

		strData &= "," & Me.GetListStateSql(2)
		strData &= "AS[条件該当" & 2.ToString() & "]"

		strData &= "," & Me.GetListStateSql(3)
		strData &= "AS[条件該当" & 3.ToString() & "]"


		Return strData
	End Function

	''' <summary>
	''' Returns a CASE expression that is 1 when the row's code column holds one of the listed codes
	''' and 0 otherwise. Index 2 tests two columns, and a match on either gives 1. Any index outside
	''' 0 to 3 gives an empty string.
	''' </summary>
	Private Function GetListStateSql(ByRef intFlagShowIndex As Integer) As String
		Dim strData As String = Nothing

		Select Case intFlagShowIndex
			Case 0
				strData = "(CASE"
				strData &= " WHEN (d.[d_dv] = '1') THEN 1"
				strData &= " ELSE 0 END)"

			Case 1
				strData = "(CASE"
				strData &= " WHEN (d.[d_sjiu1] = '21') THEN 1"
				strData &= " ELSE 0 END)"

			Case 2
				strData = "(CASE"
				strData &= " WHEN (d.[d_sjiu2] IN("
				strData &= "'35',"
				strData &= "'31',"
				strData &= "'33')) THEN 1"
				strData &= " WHEN (d.[d_jjiu] IN("
				strData &= "'41',"
				strData &= "'42',"
				strData &= "'43')) THEN 1"
				strData &= " ELSE 0 END)"

			Case 3
				strData = "(CASE"
				strData &= " WHEN (d.[d_outjiu] IN("
				strData &= "'11',"
				strData &= "'12',"
				strData &= "'13')) THEN 1"
				strData &= " ELSE 0 END)"

			Case Else
				strData = String.Empty
		End Select

		Return strData
	End Function

	''' <summary>
	''' Loads the detail settings into mobj詳細設定管理. On failure it puts the fixed text plus the
	''' manager's error detail into strメッセージ and returns False.
	''' </summary>
	Private Function 詳細設定表示(ByRef strメッセージ As String) As Boolean
		Dim flgReturn As Boolean = False
		With mobj詳細設定管理
			If .詳細設定検索() = False Then
				strメッセージ = "詳細設定情報の取得でエラーが発生しました。"
				strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
			Else
				flgReturn = True
			End If
		End With
		Return flgReturn

	End Function

	Private Sub cmd終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd終了.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Points the report at the template folder (application folder + cSourceFolder) and the output
	''' folder (application folder + cTempFolder). It returns True in every case.
	''' </summary>
	Private Function 帳票ファイル設定(ByVal obj帳票 As C帳票_共通部) As Boolean
		Dim flgReturn As Boolean = False
		Dim strSourceFolder As String = ""
		Dim strTempFolder As String = ""
		Dim f As String = ""

		strSourceFolder = My.Application.Info.DirectoryPath & cSourceFolder
		f = Dir(strSourceFolder & obj帳票.雛型ファイル名)
		obj帳票.雛型ファイルパス = strSourceFolder
		obj帳票.作成ファイルパス = My.Application.Info.DirectoryPath & cTempFolder
		flgReturn = True

		Return flgReturn
	End Function

	'***************************************************
	'機能：帳票イメージをプレビュー画面に表示する
	'引数：obj抽出
	'戻値：
	'機能：Webデータを基本の抽出とする。更新もとでなく、参照していい？
	'   ：Web上にない場合は、新規印刷なのか、改製なのか区別するための情報がない
	'***************************************************
	Private Function doプレビュー(ByVal obj抽出 As C抄本抽出) As Boolean
		Dim flgReturn As Boolean = False
		Dim obj帳票 As C帳票_閲覧名簿抄本
		Dim strPDFFolder As String
		Dim strMessage As String = ""
		Dim strFile As String

		strPDFFolder = ""

		obj帳票 = New C帳票_閲覧名簿抄本()
		obj帳票.Is通常選挙 = opt名簿区分_通常選挙.Checked
		If 帳票ファイル設定(obj帳票) = False Then
			'メッセージ
		End If

		Me.Cursor = Cursors.WaitCursor
		' The file-name suffix is read from the current row, so the extract must sit on a row;
		' cmd出力_Click calls MoveFirst before this.
		obj帳票.付加ファイル名 = "_" & obj抽出.FieldValue("行政区名")
		flgReturn = obj帳票.ファイル作成(obj抽出)

		If flgReturn = True Then
			strPDFFolder = obj帳票.作成ファイルパス & obj帳票.作成ファイル名
			' DoEvents and Refresh let the form repaint before GO_exe2 opens the created file.
			Application.DoEvents()
			Me.Refresh()
			icom_Win.GO_exe2(strPDFFolder)
		End If
		Me.Cursor = Cursors.Default

		If flgReturn = False Then
			strMessage = obj帳票.Message
			メッセージ表示_エラー(strMessage)
		End If

		If flgReturn = False Then
		Else
		End If

		strFile = Dir(strPDFFolder)
		If strFile <> "" Then
			'PDFを開く
		End If
		Return flgReturn
	End Function


	''' <summary>
	''' Compares the extracted data's base date with today as yyyyMMdd strings; between two 8-digit
	''' values, text order equals date order. Only a later base date opens frm注意喚起, whose result is
	''' returned. In every other case the result is Yes.
	''' </summary>
	Private Function システム内基準日確認() As DialogResult
		Dim msgRet As DialogResult = DialogResult.Yes
		Dim frm As frm注意喚起


		If m抽出済みデータ基準日 <> "" AndAlso m抽出済みデータ基準日 > Today.ToString("yyyyMMdd") Then

			frm = New frm注意喚起
			frm.基準日 = m抽出済みデータ基準日
			msgRet = frm.ShowDialog()
			If mDebug = True Then
				MsgBox(msgRet.ToString)
			End If


		End If

		Return msgRet

	End Function

	''' <summary>
	''' Both output buttons share this handler, and sender decides which output runs. An output is
	''' recorded through 出力記録登録 only when generation returned True.
	''' </summary>
	Private Sub cmd出力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPDF出力.Click, cmdプレビュー.Click
		Dim flagret As Boolean = False
		Dim strMessage As String = ""
		Dim obj As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim str選挙人台帳記録 As String = "1"
		Dim msgRet As DialogResult

		clearErr(Me)
		If m抽出.HasRow = True Then

			msgRet = システム内基準日確認()
			If msgRet = DialogResult.Abort Then
				Exit Sub
			End If
			' Yes marks this as a first output, so C抄本抽出.IsOutPut also lets rows with d_syokai "1"
			' through. Any result other than Abort or Yes excludes those rows.
			m抽出.Is初めて出力 = (msgRet = DialogResult.Yes)


			'******************
			'帳票作成
			'******************
			m抽出.MoveFirst()

			マウスポインタ設定(True)
			Select Case True

				'プレビュー
				Case sender Is cmdプレビュー
					If doプレビュー(m抽出) = True Then
						flagret = 出力記録登録(enmProcess.プレビュー, m抽出)
					End If

				'PDF出力
				Case sender Is cmdPDF出力
					If doPDF(m抽出) = True Then
						flagret = 出力記録登録(enmProcess.ＰＤＦ出力, m抽出)
					End If

				Case Else
			End Select

			マウスポインタ設定(False)


		End If

	End Sub

	'***************************************************
	'機能：帳票イメージをプレビュー画面に表示する
	'引数：obj抽出
	'   　obj帳票
	'戻値：
	'機能：抽出にて抽出したデータにもとづいて帳票イメージを作成する
	'   　データはデータ前処理呼出にて必要データを設定する。
	'   　帳票内にDBアクセスがある場合はデータ作成もここで行う。
	'   　なければ、データ前処理呼出にて作成
	'***************************************************
	Private Function 帳票ファイル作成_閲覧名簿抄本(ByVal obj抽出 As C抽出, ByRef strメッセージ As String) As Boolean
		Dim i世帯人数 As Integer
		Dim flgReturn As Boolean
		Dim stt閲覧ログData As C閲覧ログ管理.st閲覧ログ
		Dim obj帳票 As C帳票_閲覧名簿抄本 = New C帳票_閲覧名簿抄本()

		'印刷用データの初期化（学校分）
		With obj帳票
			.印刷明細データ初期化()
			.stt印刷ヘッダーデータ.str閲覧日開始 = "h3.4.5"
			.stt印刷ヘッダーデータ.str閲覧日終了 = "h3.5.6"
			.stt印刷ヘッダーデータ.str公表件数 = "3"
		End With

		With obj抽出
			Dim stt世帯員() As C閲覧ログ管理.st閲覧者情報
			Dim stt同一世帯員() As C閲覧ログ管理.st閲覧者情報
			While .EOF() = False
				stt世帯員 = Nothing
				stt同一世帯員 = Nothing
				i世帯人数 = 0

				With obj帳票
					.stt印刷明細データ.str閲覧申請日 = stt閲覧ログData.申請日
					.stt印刷明細データ.str閲覧申請連番 = stt閲覧ログData.申請連番
					If i世帯人数 = 0 Then
						.stt印刷明細データ.str閲覧申出者 = obj抽出.FieldValue("d_kanji")
						.stt印刷明細データ.str代表者 = stt閲覧ログData.責任者氏名 & C帳票_共通部.改行付加(" " & stt閲覧ログData.責任者住所)
					End If
				End With

				'***********************
				'閲覧者個人数カウント
				'***********************
				i世帯人数 += 1

				.MoveNext()
			End While
		End With

		Return flgReturn
	End Function
	''' <summary>
	''' Writes the extract to a CSV through IDirect2, with a header/footer block at each page break,
	''' then creates the PDF from a design workbook. The output folder is the PdfFolder setting, or
	''' the startup folder when that setting is empty. Any exception is shown as an error and gives
	''' False. True comes back only after CreatePDF returns.
	''' </summary>
	Private Function doPDF(ByVal obj抽出 As C抄本抽出) As Boolean
		Dim flgReturn As Boolean = False
		Dim flgDisable As Boolean
		Dim intPageIndex As Integer
		Dim strMessage As String = ""
		Dim strDetail As String = ""
		Dim obj As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim objE As C選挙人台帳管理

		Dim strData() As String
		Dim strOutTitle As String
		Dim strOutFolder As String
		Dim strTmp As String

		strOutTitle = "閲覧用名簿抄本"
		strData = Nothing
		intPageIndex = 0
		' The ordinary-election option chooses both the title (which also names the CSV) and the
		' design workbook.
		flgDisable = opt名簿区分_通常選挙.Checked
		objE = New C選挙人台帳管理

		strTmp = objE.StateLst(1)
		strMessage = ""
		If flgDisable = True Then
			strOutTitle = "閲覧用選挙人名簿抄本"
		Else
			strOutTitle = "閲覧用投票人名簿抄本"
		End If

		strOutFolder = String.Empty
		gobjIni情報.取得("PDF", "PdfFolder", strOutFolder)
		If strOutFolder = String.Empty Then
			strOutFolder = Application.StartupPath
		End If


		Try


			strDetail = "PDF出力"
			Dim i As IDirect2 = New IDirect2
			i.PathIDirect2 = System.IO.Path.Combine(Application.StartupPath, "iDirect2")
			i.PathToCreateCsv = System.IO.Path.Combine(Application.StartupPath, "iDirect2\作成")

			' CSV出力
			Dim stDetails As List(Of String) = New List(Of String)
			Dim ku As String = String.Empty
			Dim ptg As String = String.Empty
			Dim mtc As String = String.Empty
			Dim pagecut As Boolean = False
			Dim hdr As Boolean = True
			Dim str異動 As String = String.Empty
			Dim str区 As String = ""
			Dim dblcnt As Integer
			Dim br As Integer

			With obj抽出

			strDetail = "CSVファイル(" & IO.Path.Combine(i.PathToCreateCsv, strOutTitle & "_" & obj抽出.FieldValue("行政区名") & ".csv") & ")へのデータ出力"
			' The CSV is named from the title and the district name of the current row, which
			' relies on the caller's MoveFirst.
			i.OpenCsv(strOutTitle & "_" & obj抽出.FieldValue("行政区名") & ".csv")
			' The Finally closes the CSV even when a row fails, before the exception reaches the
			' outer Catch.
			Try


			While obj抽出.EOF() = False

				'CSVに入れない場合は飛ばす
				If obj抽出.IsOutPut = False Then
					obj抽出.MoveNext()
					Continue While
				End If

				If intPageIndex Mod 2000 = 0 Then
					strMessage &= Now.ToString & " " & intPageIndex.ToString & " 行目表示 " & vbNewLine
				End If

				' A change of ward, precinct or town code starts a new group: the row counter br
				' and the page counter dblcnt reset, and a page break follows. Inside a group a
				' break comes after 40 rows. Trace: row 1 sets br=0 and dblcnt=0, then br=1 and
				' dblcnt=1; rows 2 to 40 reach br=40; row 41 resets br to 0, so it becomes br=1 on
				' dblcnt=2. The first row starts a group unless all three codes are empty.
				If (ku <> obj抽出.FieldValue("d_ku")) _
					OrElse (ptg <> obj抽出.FieldValue("d_tou")) _
					OrElse (mtc <> obj抽出.FieldValue("d_maticd")) Then

					ku = obj抽出.FieldValue("d_ku")
					ptg = obj抽出.FieldValue("d_tou")
					mtc = obj抽出.FieldValue("d_maticd")

					br = 0
					dblcnt = 0
					pagecut = True
				Else
					If br = 40 Then
						br = 0
						pagecut = True
					Else
						pagecut = False
					End If
				End If

				br += 1

				' On each page break a header/footer record is written with the district, precinct
				' and town fields and the group page counter (twice). Its second argument is False
				' only for the first break of the file, because hdr drops to False afterwards.
				If pagecut Then
					dblcnt += 1
					stDetails.Clear()
					stDetails.Add(obj抽出.FieldValue("行政区名"))
					stDetails.Add(obj抽出.FieldValue("d_tou"))
					stDetails.Add(obj抽出.FieldValue("投票区名"))
					stDetails.Add(obj抽出.FieldValue("公称町名"))
					stDetails.Add(obj抽出.FieldValue("公称町カナ"))
					stDetails.Add(dblcnt.ToString)
					stDetails.Add(dblcnt.ToString)
					stDetails.Add(obj抽出.FieldValue("公称町名"))
					stDetails.Add(obj抽出.FieldValue("公称町カナ"))
					i.OutputCsvHeaderFooter(stDetails, Not hdr)
					hdr = False
				End If
				stDetails.Clear()


				Dim strEtd As String = String.Empty
				Dim strItd As String = String.Empty
				Dim str転出 As String = String.Empty

				Dim st異動 As st異動情報
				' When a move-out reason exists, the move-out date is kanji-formatted, and the
				' destination is the municipality name for reason "13" and the prefecture name for
				' any other reason, prefixed with "転出：".
				st異動 = 異動情報_転出(obj抽出)

				If st異動.str異動事由 <> "" Then

					str転出 = "転出："
					If st異動.str異動日 <> "" Then
						strEtd = DateFormatKanji1(st異動.str異動日)

					End If

					If st異動.str異動事由 = "13" Then
						strItd = st異動.str異動先自治体名
					Else
						strItd = st異動.str異動先都道府県名
					End If

					strItd = "転出：" & strItd

				End If

				' The order of Add calls is the column order of the detail record: row number
				' within the page, kanji name, kana name, sex name, marker, two address parts,
				' move-out destination, move-out date, and birth date. Inserting a column shifts
				' every later one.
				stDetails.Add(br.ToString)
				stDetails.Add(obj抽出.FieldValue("d_kanji"))
				stDetails.Add(obj抽出.FieldValue("d_kana"))
				stDetails.Add(obj抽出.FieldValue("性別名"))
				' str転出 is reused here: it holds "*" when d_zokugaracd is "02" and is empty
				' otherwise. Below, it becomes the formatted birth date.
				str転出 = IIf(obj抽出.FieldValue("d_zokugaracd") = "02", "*", "").ToString
				stDetails.Add(str転出)
				stDetails.Add(obj抽出.FieldValue("d_gad1"))
				stDetails.Add(obj抽出.FieldValue("d_gad2"))
				stDetails.Add(strItd)
				stDetails.Add(strEtd)
				' The birth date is converted by Day_Conv with "W.", then passed to
				' DateFormatSpace with "." as the separator.
				str転出 = DateFormatSpace(icom_Win.Day_Conv(obj抽出.FieldValue("d_bday"), "W."), ".")
				stDetails.Add(str転出)


				i.OutputCsvDetail(stDetails)

				obj抽出.MoveNext()
			End While
			Finally
				i.CloseCsv()
			End Try

			Dim DsgFileName As String = String.Empty
			If flgDisable = True Then
				DsgFileName = "設計_TELLEREN_閲覧.xlsx"
			Else
				DsgFileName = "設計_TELLEREN_閲覧T.xlsx"
			End If
			Dim PathTodsg As String = System.IO.Path.Combine(Application.StartupPath, "iDirect2\設計\" & DsgFileName)
			strDetail = "PDFファイル(" & strOutFolder & ")の作成"
			i.CreatePDF(PathTodsg, strOutFolder)

			End With

			flgReturn = True

		Catch ex As Exception
			メッセージ表示_エラー(ex.Message)
		End Try

		If True = False Then
			With frmDebug
				.txtメッセージ.Text = strMessage
				.ShowDialog()
			End With
		End If

		Return flgReturn
	End Function


	''' <summary>
	''' Returns "d.[d_maticd] IN (...)" built from the application's town range, or Nothing when
	''' that range has no entries.
	''' </summary>
	Private Function GetSearchCriteria町丁目() As String
		Dim strSql As String = Nothing

		'町丁目が設定されている場合
		If mobj閲覧申出データ.閲覧範囲_町丁目.Length >= 1 Then
			strSql &= "d.[d_maticd] IN ("
			strSql &= Getカンマ区切り閲覧範囲(mobj閲覧申出データ.閲覧範囲_町丁目)
			strSql &= ")"
		End If

		Return strSql
	End Function

	''' <summary>
	''' Same as the town version, but built from the application's precinct range against d.[d_tou].
	''' </summary>
	Private Function GetSearchCriteria投票区() As String
		Dim strSql As String = Nothing

		'投票区が設定されている場合
		If mobj閲覧申出データ.閲覧範囲_投票区.Length >= 1 Then
			strSql &= "d.[d_tou] IN ("
			strSql &= Getカンマ区切り閲覧範囲(mobj閲覧申出データ.閲覧範囲_投票区)
			strSql &= ")"
		End If

		Return strSql
	End Function

	''' <summary>
	''' Joins the range codes as SQL literals separated by commas; strData is empty before the first
	''' code and "," after it. An empty array returns Nothing rather than "", and 検索条件取得 and
	''' getWhere both use that Nothing to mean "no range".
	''' </summary>
	Private Function Getカンマ区切り閲覧範囲(ByVal obj閲覧範囲() As C閲覧申出管理.st閲覧範囲) As String
		Dim strReturn As String = Nothing
		Dim strData As String = ""
		Dim i As Integer

		For i = 0 To obj閲覧範囲.Length - 1
			strReturn &= strData & mobj管理.SqlString(obj閲覧範囲(i).閲覧範囲CD)
			strData = ","
		Next

		Return strReturn
	End Function

	''' <summary>
	''' Looks up the application using the date as both ends of the range plus the sequence number.
	''' The first row found becomes mobj閲覧申出データ, which the rest of the form reads.
	''' </summary>
	Private Function 閲覧申出情報取得(ByVal str申請日 As String, _
									ByVal 申請連番 As String, _
									ByRef strメッセージ As String) As Boolean
		Dim flgReturn As Boolean = False
		With mobj閲覧申出管理

			If .閲覧申出検索(str申請日, str申請日, 申請連番, True) = False Then
				strメッセージ = "閲覧申出情報の取得でエラーが発生しました。"
				strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
			Else
				mobj閲覧申出データ = .閲覧申出データ(0)
				flgReturn = True
			End If

		End With

		Return flgReturn
	End Function

#Region " 発行枚数 "


	''' <summary>
	''' When every target is chosen, the ranges come from the application, so the buttons for
	''' picking ranges are disabled.
	''' </summary>
	Private Sub chk閲覧対象者全部_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk閲覧対象者全部.CheckedChanged

		cmd町丁目.Enabled = Not chk閲覧対象者全部.Checked
		cmd投票区.Enabled = Not chk閲覧対象者全部.Checked

	End Sub


	Private Sub cmd町丁目_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd町丁目.EnabledChanged
		Debug.WriteLine("")
	End Sub


	''' <summary>
	''' 検索条件取得 reads the start page and start row only while this box is checked, so the fields are
	''' enabled to match it.
	''' </summary>
	Private Sub chk抽出開始位置指定_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk抽出開始位置指定.CheckedChanged
		txt抽出開始ページ.Enabled = chk抽出開始位置指定.Checked
		txt抽出開始行.Enabled = chk抽出開始位置指定.Checked
	End Sub


	Private Sub txt抽出人数_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt抽出人数.TextChanged
		ChangeOpt(txt抽出人数, opt抽出人数_限定あり)
	End Sub

	Private Sub SaveDialog(ByVal strSavePath As String, _
						   ByVal strSaveFile As String)

		Dim cls As New Cファイルダイアログ
		With cls
			If .ファイル保存(strSavePath, strSaveFile) = True Then
			End If
		End With

	End Sub

	''' <summary>
	''' Asks for a save path, starting in the ExcelFolder setting, and copies the created file
	''' there. A cancelled dialog with no error text does nothing.
	''' </summary>
	Private Sub SaveData(ByVal str作成ファイル As String)
		Dim cls As New Cファイルダイアログ
		Dim strSaveFile As String = ""

		With cls
			If .ファイル保存(gobjIni情報.ExcelFolder, strSaveFile) Then

				Try
					FileCopy(str作成ファイル, strSaveFile)
					メッセージ表示_情報("ファイルを保存しました。", "ファイル保存")
				Catch ex As Exception
					メッセージ表示_エラー("ファイル出力時にエラーが発生しました" & vbCrLf & _
										  "(" & ex.Message & ")")
				End Try
			Else
				If .strエラー情報 <> "" Then
					メッセージ表示_エラー("ファイル出力時にエラーが発生しました" & vbCrLf & _
										  "(" & .strエラー情報 & ")")

				End If
			End If
		End With

	End Sub

#End Region

	''' <summary>
	''' Switching options fires this once for the radio being cleared and once for the one being
	''' set. Only the checked one acts, so the reset runs once. The new empty C抄本抽出 keeps rows found
	''' for the other list type from being output.
	''' </summary>
	Private Sub opt名簿区分_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt名簿区分_国民投票.CheckedChanged, opt名簿区分_通常選挙.CheckedChanged

		Debug.WriteLine(Now.ToLongTimeString & " " & DirectCast(sender, RadioButton).Name & "_CheckedChanged  " & DirectCast(sender, RadioButton).Checked.ToString)

		'オプションがオンになった場合のみ
		If DirectCast(sender, RadioButton).Checked = True Then

			m抽出 = New C抄本抽出
			'抽出可能になるため、一覧をクリア
			my一覧クリア()

		End If

	End Sub

	Private Sub txt住民コード_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt住民コード.TextChanged
		If txt住民コード.Text.Trim <> "" Then
			opt抽出条件_住民コード.Checked = True
		End If

	End Sub

	Private Sub txtカナ氏名_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtカナ氏名.TextChanged
		If txtカナ氏名.Text.Trim <> "" Then
			opt抽出条件_カナ氏名.Checked = True
		End If
	End Sub


	''' <summary>
	''' The personal-search branch of 検索条件取得 handles kana and birth date together, so typing a birth
	''' date selects the kana option.
	''' </summary>
	Private Sub txt生年月日_個人_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt生年月日_個人.TextChanged
		If txt生年月日_個人.Text.Trim <> "" Then
			opt抽出条件_カナ氏名.Checked = True
		End If
	End Sub

#Region " 画面・検索 "

	Private Sub frm閲覧名簿抄本出力_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		Dim strメッセージ As String = ""

		mobj閲覧申出管理 = New C閲覧申出管理(gobjユーザー.ユーザー区分2)
		mobj詳細設定管理 = New C詳細設定管理
		txt登録番号.Text = mdl2019.表示用登録番号(申請日, 申請連番)
		my一覧クリア()

		マウスポインタ設定(True)
		' AndAlso skips the settings load when the application lookup fails. Both write into the
		' same strメッセージ, which is shown below when searching stays disabled.
		cmd検索.Enabled = 閲覧申出情報取得(申請日, 申請連番, strメッセージ) AndAlso 詳細設定表示(strメッセージ)
		If cmd検索.Enabled Then
			画面初期設定(mobj閲覧申出データ.閲覧方法CD)
		End If
		マウスポインタ設定(False)

		If Not cmd検索.Enabled Then
			メッセージ表示_エラー(strメッセージ, "")
		End If
	End Sub

	' Same as frm出力_閲覧名簿抄本: the extract for an application is searched at once, except for
	' the personal method "02", whose conditions are typed in first.
	Private Sub frm閲覧名簿抄本出力_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
		If cmd検索.Enabled AndAlso mobj閲覧申出データ.閲覧方法CD <> "02" Then
			cmd検索.PerformClick()
		End If
	End Sub

	' Like frm名簿_名簿抄本出力, the form itself takes a click without doing anything.
	Private Sub frm閲覧名簿抄本出力_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
	End Sub

	''' <summary>
	''' 閲覧方法 "02"(個人)は個人の抽出条件を、それ以外は抄本の抽出条件を申出の閲覧範囲で表示する。
	''' </summary>
	Private Sub 画面初期設定(ByVal str閲覧方法CD As String)
		Dim pnl表示 As Panel = pnl抄本
		Dim pnl非表示 As Panel = pnl個人
		' The designer checks both radios (they sit in different panels), so both are set here.
		opt抽出方式_個人.Checked = False
		opt抽出方式_抄本.Checked = False
		txtカナ氏名.Text = ""

		opt抽出人数_限定なし.Checked = True
		If str閲覧方法CD = "02" Then
			opt抽出方式_個人.Checked = True
			pnl表示 = pnl個人
			pnl非表示 = pnl抄本
		Else
			opt抽出方式_抄本.Checked = True
			' Moves the extract panel up to the personal panel's position, so the visible panel
			' always sits in the same place.
			pnl抄本.Top = pnl個人.Top
			' The selected ranges start as the application's full ranges, and cmd範囲_Click then
			' narrows them.
			mobj選択閲覧範囲_投票区 = mobj閲覧申出データ.閲覧範囲_投票区
			mobj選択閲覧範囲_町丁目 = mobj閲覧申出データ.閲覧範囲_町丁目
			chk閲覧対象者全部.Checked = True
			chk抹消者を除く.Checked = True
		End If
		pnl表示.Visible = True
		pnl非表示.Visible = False
		' The list panel is placed directly below whichever panel is visible.
		pnl一覧.Top = pnl表示.Top + pnl表示.Height
	End Sub

	Private Sub cmd検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd検索.Click
		Dim pCtrl As Control = Nothing

		my一覧クリア()
		clearErr(Me)

		mobj選挙人台帳 = 検索条件取得(pCtrl)
		' A control set in pCtrl means some required input was missing, so the search stops there
		' with focus on the first such control.
		If pCtrl IsNot Nothing Then
			pCtrl.Select()
			メッセージ表示_警告("検索条件の入力を確認してください。", "")
			Exit Sub
		End If

		m抽出 = 検索実行(mobj閲覧申出データ.行政区CD, mobj選挙人台帳)
		If m抽出.HasRow Then
			検索結果表示(m抽出)
			cmdプレビュー.Enabled = True
			cmdPDF出力.Enabled = True
		End If
		マウスポインタ設定(False)
	End Sub

	''' <summary>
	''' 画面の抽出条件を選挙人台帳の検索条件にする。入力の足りない欄は赤くし、最初の欄を pCtrl に返す。
	''' </summary>
	Private Function 検索条件取得(ByRef pCtrl As Control) As C選挙人台帳管理.st選挙人台帳
		Dim obj As New C選挙人台帳管理.st選挙人台帳

		obj.抽出条件_DV = mobj詳細設定管理.表示方法_ＤＶ
		obj.抽出条件_11条 = mobj詳細設定管理.表示方法_１１条

		' The personal branch returns early, so none of the extract-mode conditions below apply to
		' it.
		If opt抽出方式_個人.Checked Then
			If chk同一世帯.Checked Then obj.抽出条件_同一世帯の登録者 = "1"
			' A resident code takes precedence over name and birth date. When neither kana nor
			' birth date is entered, the kana field is the one marked red.
			If opt抽出条件_住民コード.Checked Then
				obj.個人番号 = 必須入力(txt住民コード, pCtrl)
			ElseIf txtカナ氏名.Text.Trim = "" AndAlso txt生年月日_個人.Text.Trim = "" Then
				必須入力(txtカナ氏名, pCtrl)
			Else
				If txtカナ氏名.Text.Trim <> "" Then obj.カナ氏名 = txtカナ氏名.Text.Trim
				If txt生年月日_個人.Text.Trim <> "" Then obj.生年月日 = txt生年月日_個人.Text.Trim
			End If
			Return obj
		End If

		If chk閲覧対象者全部.Checked Then
			obj.投票区_複数 = Getカンマ区切り閲覧範囲(mobj閲覧申出データ.閲覧範囲_投票区)
			obj.町丁字コード_複数 = Getカンマ区切り閲覧範囲(mobj閲覧申出データ.閲覧範囲_町丁目)
		Else
			obj.投票区_複数 = Getカンマ区切り閲覧範囲(mobj選択閲覧範囲_投票区)
			obj.町丁字コード_複数 = Getカンマ区切り閲覧範囲(mobj選択閲覧範囲_町丁目)
			' With no selected precinct and no selected town there is nothing to search, so both
			' range buttons turn red.
			If obj.投票区_複数 Is Nothing AndAlso obj.町丁字コード_複数 Is Nothing Then
				cmd投票区.ForeColor = Color.Red
				cmd町丁目.ForeColor = Color.Red
				pCtrl = cmd投票区
			End If
		End If
		If opt生年月日_限定あり.Checked Then
			obj.生年月日from = frm出力_閲覧名簿抄本.dateToSearch(txt生年月日From.Text, True)
			obj.生年月日to = frm出力_閲覧名簿抄本.dateToSearch(txt生年月日To.Text, False)
			' Only when both bounds are empty is the From field marked; a single bound is enough.
			If obj.生年月日from Is Nothing AndAlso obj.生年月日to Is Nothing Then 必須入力(txt生年月日From, pCtrl)
		End If
		If opt性別_男性のみ.Checked Then obj.性別 = "1"
		If opt性別_女性のみ.Checked Then obj.性別 = "2"
		If chk抹消者を除く.Checked Then obj.抽出条件_抹消者 = "0"
		If chk死亡者を除く.Checked Then obj.抽出条件_死亡者 = "0"
		If chk転出者を除く.Checked Then obj.抽出条件_転出者 = "0"
		If chk初めて.Checked Then obj.抽出条件_初めて名簿に載った人 = "1"
		If opt抽出人数_限定あり.Checked Then
			' An empty count returns Nothing, and Val(Nothing) gives 0, but pCtrl is already set,
			' so the search stops. An empty start row is not required and gives 0, which getWhere
			' treats as "from the start page onward".
			obj.出力件数 = CInt(Val(必須入力(txt抽出人数, pCtrl)))
			If chk抽出開始位置指定.Checked Then
				obj.出力開始ページ = CInt(Val(必須入力(txt抽出開始ページ, pCtrl)))
				obj.出力開始行 = CInt(Val(txt抽出開始行.Text))
			End If
		End If
		Return obj
	End Function

	''' <summary>空白なら欄を赤くして(最初の欄を pCtrl に返して) Nothing を返す。</summary>
	Private Function 必須入力(ByVal txt As TextBox, ByRef pCtrl As Control) As String
		If txt.Text.Trim <> "" Then Return txt.Text.Trim
		txt.BackColor = Color.Red
		If pCtrl Is Nothing Then pCtrl = txt
		Return Nothing
	End Function

	''' <summary>赤くした入力欄・ボタンを元に戻す。</summary>
	Private Sub clearErr(ByVal p As Control)
		For Each c As Control In p.Controls
			' Only Panels are searched recursively, so red marks on controls inside other
			' containers are not reset here.
			If TypeOf c Is Panel Then
				clearErr(c)
			ElseIf TypeOf c Is TextBox AndAlso c.BackColor = Color.Red Then
				c.BackColor = SystemColors.Window
			ElseIf TypeOf c Is Button AndAlso c.ForeColor = Color.Red Then
				c.ForeColor = SystemColors.ControlText
			End If
		Next
	End Sub

	''' <summary>入力された欄の選択肢をオンにする。</summary>
	Private Sub ChangeOpt(ByVal txt As TextBox, ByVal opt As RadioButton)
		If txt.Text.Trim <> "" Then
			opt.Checked = True
		End If
	End Sub

	''' <summary>一覧を空にし、検索するまで出力できないようにする。</summary>
	Private Sub my一覧クリア()
		dgv名簿.Rows.Clear()
		txt抽出結果人数.Text = ""
		cmdプレビュー.Enabled = False
		cmdPDF出力.Enabled = False
	End Sub

	''' <summary>
	''' One handler serves both range buttons. The dialog opens with the current selection and
	''' writes it back only on OK. The background colour then shows whether any entry is selected.
	''' </summary>
	Private Sub cmd範囲_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd投票区.Click, cmd町丁目.Click
		Dim bln投票区 As Boolean = sender Is cmd投票区

		Using f As New frm表示範囲選択
			f.行政区CD = mobj閲覧申出データ.行政区CD
			f.入力可 = True
			f.閲覧済 = False
			f.閲覧範囲選択区分 = If(bln投票区, C閲覧申出管理.範囲区分_投票区, C閲覧申出管理.範囲区分_町丁目)
			f.閲覧範囲情報 = If(bln投票区, mobj選択閲覧範囲_投票区, mobj選択閲覧範囲_町丁目)
			If f.ShowDialog() = DialogResult.OK Then
				If bln投票区 Then mobj選択閲覧範囲_投票区 = f.閲覧範囲情報 Else mobj選択閲覧範囲_町丁目 = f.閲覧範囲情報
				DirectCast(sender, Button).BackColor = If(f.閲覧範囲情報.Length = 0, 正常背景色, 選択背景色)
			End If
		End Using
	End Sub

	Private Sub txt数値欄_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt抽出人数.KeyPress, txt抽出開始ページ.KeyPress, txt抽出開始行.KeyPress
		' Keys that 数字フィールド入力チェック rejects are dropped by setting Handled.
		If Not 数字フィールド入力チェック(e.KeyChar) Then
			e.Handled = True
		End If
	End Sub

	Private Sub txt生年月日_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt生年月日From.TextChanged, txt生年月日To.TextChanged
		ChangeOpt(DirectCast(sender, TextBox), opt生年月日_限定あり)
	End Sub

	Private Sub txt日付_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt生年月日From.Validating, txt生年月日To.Validating, txt生年月日_個人.Validating
		Dim ctrl As TextBox = DirectCast(sender, TextBox)
		' Converts the entry with 日付和暦変換 whenever the field is left, so later steps read the
		' converted text.
		ctrl.Text = 日付和暦変換(ctrl.Text)
	End Sub

#End Region
End Class

''' <summary>
''' Adds the first-output flag that doPDF checks through IsOutPut. cmd出力_Click sets Is初めて出力 before
''' any output.
''' </summary>
Class C抄本抽出
	Inherits C抽出

	Friend Is初めて出力 As Boolean
	Friend Function IsOutPut() As Boolean
		' False only when this is not a first output and the row's d_syokai is "1"; every other
		' row is output.
		Return Not (Not Is初めて出力 AndAlso (Me.FieldValue("d_syokai") = "1"))
	End Function
End Class
