' Sets up a print screen for benefit application forms and writes the results back to the
' database. Load reads municipality values, font, label printer and report layout settings from
' the master tables into shared fields, and picks a normal or reprint layout from pバーコード. The
' preview and print buttons set dPMode to "1" or "0" and then call Print. SetSeqNo and SetSentDate
' each run their updates in one transaction on gobjDB, roll back on the first failure, and set
' mIsUpdated only after a commit. TestPrint and TestPrint2 rebuild a working .mdb from its .org
' copy, insert one dummy record, and pass the file to ExecProc.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices 'DllImport
Partial Public Class frm申請書印刷
	Inherits frm受付系画面ベース
	''' <summary>
	''' Recreates the working database on every run by deleting any existing .mdb and copying the
	''' .org file over it, so test rows never pile up between runs.
	''' </summary>
	Private Sub TestPrint()

		' テスト用ダミーテーブル作成
		Dim strSQL As String
		Dim lngLoop As Long
		Dim i As Integer
		Dim DirFlg As String = ""

		' Dir returns the matched name or an empty string, so the mere existence of the
		' extensionless file under custom moves both the .mdb and the .org paths into that folder.
		DirFlg = Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷", FileAttribute.Normal)
		Dim prevPath As String
		If DirFlg <> "" Then
			prevPath = My.Application.Info.DirectoryPath & "\custom\給付金印刷"
		Else
			prevPath = My.Application.Info.DirectoryPath & "\給付金印刷"
		End If
		If Dir(prevPath & ".mdb", FileAttribute.Normal).Trim <> "" Then
			Kill(prevPath & ".mdb")
		End If
		FileCopy(prevPath & ".org", prevPath & ".mdb")
		' If the connection cannot be opened, the method stops after the copy, leaving the fresh
		' .mdb in place and never calling ExecProc.
		If OpenDataBase() = False Then
			Exit Sub
		End If

		strSQL = ""
		strSQL = strSQL & "INSERT INTO 設定 (Set1,Set2,Set3)"
		' The 設定 row carries dPMode, which Button1 and Button2 set before calling, so the same
		' dummy data serves both modes.
		strSQL = strSQL & " VALUES ( '" & dPMode & "','支給通知書',' ')"
		gConElect.BeginTrans()
		gConElect.Execute(strSQL & ";")
		gConElect.CommitTrans()

		' Runs exactly once; Format with "0000000" turns 1 into "0000001" for both the barcode and
		' the inquiry number.
		For lngLoop = 1 To 1

			strSQL = ""
			strSQL = strSQL & "INSERT INTO 申請書 (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,"
			strSQL = strSQL & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

			' Names 15 groups of five columns each, 75 in all, and the VALUES list below must
			' follow the same order.
			For i = 1 To 15
				strSQL = strSQL & "氏名" & i & ","
				strSQL = strSQL & "続柄" & i & ","
				strSQL = strSQL & "生年月日" & i & ","
				strSQL = strSQL & "給付額" & i & ","
				strSQL = strSQL & "年齢" & i & ","

			Next i
			strSQL = strSQL & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3)"
			strSQL = strSQL & " VALUES ( '" & Format(lngLoop, "0000000")
			strSQL = strSQL & "','" & Format(lngLoop, "0000000")
			strSQL = strSQL & "','○○市"
			strSQL = strSQL & "','○○太郎"
			strSQL = strSQL & "','○○市長"
			strSQL = strSQL & "','1234567"
			strSQL = strSQL & "','123-4567"
			strSQL = strSQL & "','○○県○○市"
			strSQL = strSQL & "','○○１－２－３"
			strSQL = strSQL & "',' "
			strSQL = strSQL & "',' "
			strSQL = strSQL & "','24,000円"
			strSQL = strSQL & "','平成21年10月21日"
			strSQL = strSQL & "','平成21年4月1日"


			strSQL = strSQL & "','給付太郎"
			strSQL = strSQL & "','世帯主"
			strSQL = strSQL & "','昭和40年1月20日"
			strSQL = strSQL & "','12,000円"
			' 年齢計算 takes a reference date and a birth date, and its result is inserted as the text
			' of the age column.
			strSQL = strSQL & "','" & 年齢計算("平成21年2月1日", "昭和40年1月20日")

			strSQL = strSQL & "','給付花子"
			strSQL = strSQL & "','妻"
			strSQL = strSQL & "','昭和45年2月20日"
			strSQL = strSQL & "','12,000円"
			strSQL = strSQL & "','" & 年齢計算("平成21年2月1日", "昭和45年2月20日")

			' Two people are filled in explicitly, so this loop pads the remaining 13 groups (i =
			' 2 to 14) with five empty strings each: 10 + 65 = 75 values. Each fragment starts
			' with "','" to close the previous value.
			For i = 2 To 14
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"

			Next i
			strSQL = strSQL & "','○○市○○課"
			strSQL = strSQL & "','03-987-9876"
			strSQL = strSQL & "','給付太郎"
			strSQL = strSQL & "','"
			strSQL = strSQL & "','"
			strSQL = strSQL & "' )"

			' Each INSERT runs in its own begin and commit on gConElect.
			gConElect.BeginTrans()

			gConElect.Execute(strSQL & ";")

			gConElect.CommitTrans()

		Next lngLoop

		' The database is closed before ExecProc receives the .mdb path and the procedure name
		' 支給通知書印刷.
		CloseDataBase()

		Call ExecProc(prevPath & ".mdb", "支給通知書印刷")

	End Sub
	''' <summary>
	''' Follows the same flow as TestPrint but always uses the folder without custom.
	''' </summary>
	Private Sub TestPrint2()

		' テスト用ダミーテーブル作成
		Dim strSQL As String
		Dim lngLoop As Long
		Dim i As Integer

		Dim prevPath As String = My.Application.Info.DirectoryPath & "\給付金印刷"
		If Dir(prevPath & ".mdb", FileAttribute.Normal).Trim <> "" Then
			Kill(prevPath & ".mdb")
		End If
		FileCopy(prevPath & ".org", prevPath & ".mdb")
		If OpenDataBase() = False Then
			Exit Sub
		End If

		strSQL = ""
		strSQL = strSQL & "INSERT INTO 設定 (Set1,Set2,Set3)"
		strSQL = strSQL & " VALUES ( '" & dPMode & "','支給通知書',' ')"
		gConElect.BeginTrans()
		gConElect.Execute(strSQL & ";")
		gConElect.CommitTrans()

		For lngLoop = 1 To 1

			strSQL = ""
			strSQL = strSQL & "INSERT INTO 申請書 (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,"
			strSQL = strSQL & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

			' Each group here also names a 対象者 column, and 対象者数 is added after the sending names.
			For i = 1 To 15
				strSQL = strSQL & "氏名" & i & ","
				strSQL = strSQL & "続柄" & i & ","
				strSQL = strSQL & "生年月日" & i & ","
				strSQL = strSQL & "給付額" & i & ","
				strSQL = strSQL & "年齢" & i & ","
				strSQL = strSQL & "対象者" & i & ","

			Next i
			strSQL = strSQL & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,対象者数)"
			strSQL = strSQL & " VALUES ( '" & Format(lngLoop, "0000000")
			strSQL = strSQL & "','" & Format(lngLoop, "0000000")
			strSQL = strSQL & "','○○市"
			strSQL = strSQL & "','○○太郎"
			strSQL = strSQL & "','○○市長"
			strSQL = strSQL & "','1234567"
			strSQL = strSQL & "','123-4567"
			strSQL = strSQL & "','○○県○○市"
			strSQL = strSQL & "','○○１－２－３"
			strSQL = strSQL & "',' "
			strSQL = strSQL & "',' "
			strSQL = strSQL & "','24,000円"
			strSQL = strSQL & "','平成21年10月21日"
			strSQL = strSQL & "','平成21年4月1日"


			strSQL = strSQL & "','給付太郎"
			strSQL = strSQL & "','世帯主"
			strSQL = strSQL & "','昭和40年1月20日"
			strSQL = strSQL & "','12,000円"
			strSQL = strSQL & "','" & 年齢計算("平成21年2月1日", "昭和40年1月20日")

			strSQL = strSQL & "','給付花子"
			strSQL = strSQL & "','妻"
			strSQL = strSQL & "','昭和45年2月20日"
			strSQL = strSQL & "','12,000円"
			strSQL = strSQL & "','" & 年齢計算("平成21年2月1日", "昭和45年2月20日")

			For i = 2 To 14
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"
				strSQL = strSQL & "','"

			Next i
			strSQL = strSQL & "','○○市○○課"
			strSQL = strSQL & "','03-987-9876"
			strSQL = strSQL & "','給付太郎"
			strSQL = strSQL & "','"
			strSQL = strSQL & "','"
			strSQL = strSQL & "' )"

			gConElect.BeginTrans()

			gConElect.Execute(strSQL & ";")

			gConElect.CommitTrans()

		Next lngLoop

		CloseDataBase()

		Call ExecProc(prevPath & ".mdb", "支給通知書印刷")

	End Sub

	''' <summary>
	''' Button2 runs the dummy test in mode "1" and Button1 in mode "0", matching the values used by
	''' preview and print.
	''' </summary>
	Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
		dPMode = "1"
		Call TestPrint()
	End Sub

	Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
		dPMode = "0"
		Call TestPrint()
	End Sub

	''' <summary>
	''' Preview and print share Print and differ only in dPMode: "1" for cmdPreview and "0" for
	''' cmdPrint.
	''' </summary>
	Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click
		dPMode = "1"
		Call Print()
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		dPMode = "0"
		Call Print()
	End Sub

	''' <summary>
	''' Clears both values so the next Load is not treated as a reprint by its pバーコード check.
	''' </summary>
	Private Sub frm申請書印刷_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		pバーコード = ""
		p支給番号 = ""
	End Sub

	Private Sub frm申請書印刷_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim bolRec As Boolean
		Dim strSQL As String
		Dim strDispMsg As String
		Dim intKEY1 As Integer

		Call 印刷テンプレート準備()
		' A non-empty pバーコード selects reprint mode, which shows and positions the reprint panel,
		' unchecks and hides CSV output, and hides the number-selection frame.
		If pバーコード <> "" Then
			pnlRePrint.Top = 43
			pnlRePrint.Left = 5
			pnlRePrint.Visible = True
			chkCSV.Checked = False
			chkCSV.Visible = False
			fraSelNo.Visible = False
		Else
			pnlRePrint.Visible = False
			chkCSV.Visible = True
			fraSelNo.Visible = True
		End If

		mIsUpdated = False

		lbl支給番号.Text = p支給番号

		If gSystemMode = 1 Then
			chk2_1.Text = "子育て"
			chk2_2.Text = "子育て(外国人)"
		End If

		Call SetgDateDatum()

		d年金基準日 = "1949/3/1"
		bln住所市名付加 = True

		'市区町村名とその他項目を取得
		strSQL = ""
		strSQL = strSQL & "SELECT"
		strSQL = strSQL & " GetDate()AS[サーバー日時],キー１"
		strSQL = strSQL & ",翻訳１"
		strSQL = strSQL & " FROM"
		strSQL = strSQL & " v項目名_自治体"
		strSQL = strSQL & " ORDER BY キー１"
		' Each row's キー１ chooses which dJititaiData field receives 翻訳１: 1 name, 2 mayor's name, 3
		' title, 4 deadline, 5 contact, 6 phone, 84 municipality code. Other keys are ignored.
		' dServerNow is overwritten on every row, so it ends with the value from the last row.
		bolRec = データ抽出(strSQL, mobjRecordSet, 30)
		If bolRec Then
			Do While mobjRecordSet.EOF = False
				intKEY1 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー１").Value)
				If intKEY1 = 1 Then
					dJititaiData.市区町村名 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 2 Then
					dJititaiData.市区町村長氏名 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 3 Then
					dJititaiData.市区町村長役職 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 4 Then
					dJititaiData.申請期限日 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 5 Then
					dJititaiData.問合せ先 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 6 Then
					dJititaiData.問合せ先電話 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				ElseIf intKEY1 = 84 Then
					dJititaiData.市区町村コード = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
				End If
				dServerNow = gobjDBRelate.GetDBDate(mobjRecordSet.Fields("サーバー日時").Value)
				mobjRecordSet.MoveNext()
			Loop
			mobjRecordSet = Nothing
		Else
			' On failure both output buttons are disabled and the font, printer, report settings
			' and date defaults below are not loaded.
			ErrorMSG = "自治体情報が取得できませんでした"
			cmdPreview.Enabled = False
			cmdPrint.Enabled = False
			Exit Sub
		End If

		'市区町村コードがない場合のエラーチェック
		If dJititaiData.市区町村コード Is Nothing Then
			dJititaiData.市区町村コード = ""
		End If
		' Because Nothing was turned into "" above, this single comparison covers both cases. Only
		' a warning is shown, and loading continues.
		If dJititaiData.市区町村コード = "" Then
			Call ShowErrorMessageCommon("自治体コード(市区町村コード)が登録されていません" & vbCrLf & _
									"住民区分による抽出は出来ません", cTitle)
		End If

		' Per-municipality adjustments; names not listed keep their current control states.
		Select Case dJititaiData.市区町村名
			Case "市川市"
				d基盤連携 = False
				chkCName.Checked = False
			Case "佐倉市"
				Label6.Visible = True
				chk2_1.Visible = True
				chk2_2.Visible = True
				chk2_2.Checked = False
			Case "船橋市"
				chkCName.Checked = False
				chkSin.Checked = True
			Case "富士宮市", "弘前市"
				chkCName.Checked = False
		End Select

		'フォント名の格納 （項目名マスタの項目種別62）
		strSQL = "SELECT [属性１],[翻訳２] "
		strSQL = strSQL & " FROM [項目名] "
		strSQL = strSQL & " WHERE [項目種別コード] = '62' AND [キー1] = '1'"
		bolRec = データ抽出(strSQL, mobjRecordSet, 30)
		' Reset before the query so it stays empty when no type-62 row exists; with several rows
		' the last one wins.
		mFontName = String.Empty
		If bolRec Then
			Do While mobjRecordSet.EOF = False
				mFontName = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳２").Value)
				mobjRecordSet.MoveNext()
			Loop
		End If

		'ラベルプリンタ名の格納
		strSQL = "SELECT [属性１],[翻訳２] "
		strSQL = strSQL & " FROM [項目名] "
		strSQL = strSQL & " WHERE [項目種別コード] = '61' AND [キー1] = '1'"
		bolRec = データ抽出(strSQL, mobjRecordSet, 30)
		If bolRec Then
			Do While mobjRecordSet.EOF = False
				LabelPrinterName = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳２").Value)
				' LblPut is true only when 属性１ is 1. With no type-61 row, LabelPrinterName and
				' LblPut are not assigned here.
				LblPut = (gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("属性１").Value) = 1)
				mobjRecordSet.MoveNext()
			Loop
		End If

		strSQL = "SELECT [属性１],[属性２],[翻訳２],[属性３] "
		strSQL = strSQL & " FROM [項目名] "
		' Mode 0 reads the type-65 row with key 1; any other mode reads the row with key 2.
		If gSystemMode = 0 Then
			strSQL = strSQL & " WHERE [項目種別コード] = '65' AND [キー1] = '1'"
		Else
			strSQL = strSQL & " WHERE [項目種別コード] = '65' AND [キー1] = '2'"
		End If

		bolRec = データ抽出(strSQL, mobjRecordSet, 30)
		' Defaults used when no row matches. A matching row replaces PMaxCnt with 翻訳２ and
		' DaihyoCnt with 属性１, and sets MultiRepo and d外生年月日西暦 true only when 属性２ or 属性３ is 1.
		' RepoName is not read from the row.
		RepoName = ""
		MultiRepo = False
		PMaxCnt = 15
		DaihyoCnt = 1
		d外生年月日西暦 = False
		If bolRec Then
			Do While mobjRecordSet.EOF = False
				PMaxCnt = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("翻訳２").Value)
				DaihyoCnt = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("属性１").Value)
				MultiRepo = (gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("属性２").Value) = 1)
				d外生年月日西暦 = (gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("属性３").Value) = 1)
				mobjRecordSet.MoveNext()
			Loop
		End If

		mobjRecordSet = Nothing

		' The send date and the range start default to today, and the range end defaults to
		' tomorrow, all in the "gy年M月d日" format of C日付.和暦変換.
		txt発送日.Text = C日付.和暦変換(Now, "gy年M月d日")
		txt日付開始.Text = C日付.和暦変換(Now, "gy年M月d日")
		txt日付終了.Text = C日付.和暦変換(Now.AddDays(1), "gy年M月d日")

	End Sub
	''' <summary>
	''' For each dシーケンス情報 entry, writes SNumber to the person records and marks the household's
	''' 定額給付情報 row as generated. A failed statement ends the loop with bolRet False, which skips the
	''' commit and leads to the rollback.
	''' </summary>
	Private Sub SetSeqNo()

		Dim bolRet As Boolean
		Dim i As Integer
		Dim strSQL As String
		Dim strMsg As String
		Dim strTitle As String
		Dim mi As MessageBoxIcon

		Dim str登録ID As String

		strSQL = ""

		gobjHistory.BatchTargetClear()

		bolRet = gobjDB.DbBeginTrans()
		If Not bolRet Then
			Call ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
			Exit Sub
		End If

		'処理件数セット
		job_bar.Maximum = dシーケンス情報.GetUpperBound(0) + 1
		job_bar.Value = 0
		job_msg.Text = "申請書出力情報保存中..."
		Application.DoEvents()

		'dシーケンス情報更新
		For i = 0 To dシーケンス情報.GetUpperBound(0)

			' gobjIni情報.基盤連携 chooses the target: False updates 個人情報 in 受給者ＤＢ物理名, and True updates
			' the Pecdai table. gSystemMode then chooses which sequence column is set.
			If Not gobjIni情報.基盤連携 Then '通常
				'個人情報更新
				strSQL = ""
				strSQL = strSQL & "UPDATE " & 受給者ＤＢ物理名 & "個人情報"
				strSQL = strSQL & " SET "
				If gSystemMode = 0 Then
					strSQL = strSQL & " 申請書シーケンス番号 = '" & CStr(dシーケンス情報(i).SNumber.ToString) & "' "
				ElseIf gSystemMode = 1 Then
					strSQL = strSQL & " 子育申請書シーケンス番号 = '" & CStr(dシーケンス情報(i).SNumber) & "' "
				End If
				strSQL = strSQL & " WHERE"
				strSQL = strSQL & " 世帯コード = " & dシーケンス情報(i).世帯コード
				If gSystemMode = 0 Then
					' For 越谷市 in mode 0, the household head is also updated even when their
					' 定額給付額区分 is not 1 or 2.
					If dJititaiData.市区町村名 = "越谷市" Then
						strSQL = strSQL & " AND (定額給付額区分 IN ('1','2') OR 続柄名 = '世帯主')"
					Else
						strSQL = strSQL & " AND 定額給付額区分 IN ('1','2') "
					End If
				ElseIf gSystemMode = 1 Then
					strSQL = strSQL & " AND 子育て給付金フラグ IN ('1','2') "
				End If

			Else
				'個人情報更新
				strSQL = ""
				strSQL = strSQL & "UPDATE RQ.dbo.[Pecdai] "
				strSQL = strSQL & " SET "
				If gSystemMode = 0 Then
					strSQL = strSQL & " d_Resa = '" & CStr(dシーケンス情報(i).SNumber.ToString) & "' "
					strSQL = strSQL & " WHERE"
					' In mode 0 the household code is matched against d_s_ban_2, and in mode 1
					' against d_s_ban_1.
					strSQL = strSQL & " d_s_ban_2 = '" & CStr(dシーケンス情報(i).世帯コード.ToString) & "' "
				ElseIf gSystemMode = 1 Then
					strSQL = strSQL & " d_Resb = '" & CStr(dシーケンス情報(i).SNumber.ToString) & "' "
					strSQL = strSQL & " WHERE"
					strSQL = strSQL & " d_s_ban_1 = '" & CStr(dシーケンス情報(i).世帯コード.ToString) & "' "
				End If
				If gSystemMode = 0 Then
					If dJititaiData.市区町村名 = "越谷市" Then
						' The 越谷市 case widens the filter here with d_zokcd = '01'.
						strSQL = strSQL & " AND (d_RQ IN ('1','2') OR d_zokcd = '01')"
					Else
						strSQL = strSQL & " AND d_RQ IN ('1','2') "
					End If
				ElseIf gSystemMode = 1 Then
					strSQL = strSQL & " AND d_CC IN ('1','2') "
				End If


			End If

			bolRet = gobjDB.DbExecute(strSQL, 60)
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "シーケンス番号登録", MessageBoxIcon.Error)
				Exit For
			End If

			'給付金情報更新
			strSQL = ""
			strSQL = strSQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
			strSQL = strSQL & " SET "
			strSQL = strSQL & " 状態フラグ = 1,"					'申請書生成済み
			strSQL = strSQL & " 発送日 = " & To日付型(d発送日)		'発送日
			' 送付番号 is overwritten with the entry's SNumber only when Max送付No is above -1. Rows are
			' limited to the household and 種別コード = gSystemMode.
			If Max送付No > -1 Then
				strSQL = strSQL & ", 送付番号 = " & dシーケンス情報(i).SNumber & ""
			End If
			strSQL = strSQL & " WHERE"
			strSQL = strSQL & " 世帯コード = " & dシーケンス情報(i).世帯コード
			strSQL = strSQL & " AND 種別コード = " & gSystemMode

			bolRet = gobjDB.DbExecute(strSQL, 60)
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
				Exit For
			End If
			' This guard keeps Value from going past Maximum.
			If job_bar.Value < job_bar.Maximum Then
				job_bar.Value = job_bar.Value + 1
				job_msg.Text = "申請書出力情報保存中...(" & job_bar.Value & "/" & job_bar.Maximum & ")"
				Application.DoEvents()
			End If
		Next
		' Commits only when every statement succeeded. A failed commit also sets bolRet False and
		' so falls into the rollback.
		If bolRet Then
			bolRet = gobjDB.DbCommitTrans()
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "シーケンス番号登録", MessageBoxIcon.Error)
			End If
		End If
		If Not bolRet Then
			bolRet = gobjDB.DbRollbackTrans()
		Else
			mIsUpdated = True
		End If
	End Sub
	''' <summary>
	''' Updates each dPrintData row's 定額給付情報 by household, 種別コード and 国籍区分, and queues a history
	''' target for each row. It then inserts the history batch and commits; any failure rolls
	''' everything back and leaves mIsUpdated unchanged.
	''' </summary>
	Private Sub SetSentDate()

		Dim bolRet As Boolean
		Dim i As Integer
		Dim strSQL As String
		Dim strMsg As String
		Dim strTitle As String
		Dim mi As MessageBoxIcon

		Dim str登録ID As String

		strSQL = ""

		gobjHistory.BatchTargetClear()

		bolRet = gobjDB.DbBeginTrans()
		If Not bolRet Then
			Call ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
			Exit Sub
		End If

		'dPrintData情報更新
		For i = 0 To UBound(dPrintData)
			strSQL = ""
			strSQL = strSQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
			strSQL = strSQL & " SET "
			' 送付番号 0 marks a first sending, which gets status 1 and the send date. When Max送付No >
			' -1 it also gets Max送付No + (i + 1), so 100 gives 101, 102 and so on in dPrintData
			' order.
			If dPrintData(i).送付番号 = 0 Then
				strSQL = strSQL & " 状態フラグ = 1,"					'申請書生成済み
				strSQL = strSQL & " 発送日 = " & To日付型(d発送日)		'発送日
				If Max送付No > -1 Then
					strSQL = strSQL & ", 送付番号 = " & Max送付No + (i + 1)
				End If
			ElseIf dPrintData(i).送付番号 > 0 Then '再発送
				' For 弘前市 with 不備 or 組戻し checked, only that notice date is written, and 不備 wins
				' when both are checked. Otherwise a resend sets status 3 and the resend date,
				' raises 再送付番号 by one (2 becomes 3), and adds each checked notice date.
				If dJititaiData.市区町村名 = "弘前市" And chkFubi.Checked = True Then
					strSQL = strSQL & " 不備通知送付日 = " & To日付型(d発送日)
				ElseIf dJititaiData.市区町村名 = "弘前市" And chkKumi.Checked = True Then
					strSQL = strSQL & " 組戻し通知発送日 = " & To日付型(d発送日)
				Else
					strSQL = strSQL & " 状態フラグ = 3,"
					strSQL = strSQL & " 再発送日 = " & To日付型(d発送日)
					strSQL = strSQL & ", 再送付番号 = " & dPrintData(i).再送付番号 + 1 & ""
					If chkFubi.Checked Then strSQL = strSQL & ", 不備通知送付日 = " & To日付型(d発送日)
					If chkKumi.Checked Then strSQL = strSQL & ", 組戻し通知発送日 = " & To日付型(d発送日)

				End If

			End If

			strSQL = strSQL & " WHERE"
			strSQL = strSQL & " 世帯コード = " & dPrintData(i).世帯コード
			strSQL = strSQL & " AND 種別コード = " & gSystemMode
			strSQL = strSQL & " AND 国籍区分 = " & dPrintData(i).国籍区分

			bolRet = gobjDB.DbExecute(strSQL, 60)
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
				Exit For
			End If

			If bolRet Then
				'--- [変更履歴]ワークセット -------------------------------------------------------
				strSQL = "世帯コード = " & dPrintData(i).世帯コード
				strSQL = strSQL & " AND 種別コード = " & gSystemMode
				strSQL = strSQL & " AND 国籍区分 = " & dPrintData(i).国籍区分

				bolRet = gobjHistory.BatchTargetSaveProvision(strSQL, HistoryAction.UPDATE)
				If Not bolRet Then
					Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjHistory.ErrorMessage, "再発送日登録", MessageBoxIcon.Error)
					Exit For
				End If
				'----------------------------------------------------------------------------------
			End If

		Next

		' History is inserted inside the same transaction before the commit, so a history failure
		' also rolls back the updates.
		If bolRet Then
			bolRet = gobjHistory.BatchInsertHistory()
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjHistory.ErrorMessage, "再発送日登録", MessageBoxIcon.Error)
			End If
		End If

		If bolRet Then
			bolRet = gobjDB.DbCommitTrans()
			If Not bolRet Then
				Call ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
			End If
		End If
		If Not bolRet Then
			bolRet = gobjDB.DbRollbackTrans()
		Else
			mIsUpdated = True
		End If

	End Sub

	''' <summary>
	''' Checking CSV unchecks and disables chkFubi, chkKumi, chkSin and chkPDF, disables preview,
	''' and relabels print as 出力. Unchecking re-enables these controls but leaves them unchecked.
	''' </summary>
	Private Sub chkCSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCSV.CheckedChanged
		If chkCSV.Checked Then
			chkFubi.Enabled = False
			chkFubi.Checked = False

			chkKumi.Enabled = False
			chkKumi.Checked = False

			chkSin.Enabled = False
			chkSin.Checked = False

			chkPDF.Enabled = False
			chkPDF.Checked = False

			cmdPreview.Enabled = False
			cmdPrint.Text = "出力"
		Else
			chkFubi.Enabled = True
			chkKumi.Enabled = True
			chkSin.Enabled = True
			chkPDF.Enabled = True
			cmdPreview.Enabled = True
			cmdPrint.Text = "印刷"
		End If

	End Sub
End Class
