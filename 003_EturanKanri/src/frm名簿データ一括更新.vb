Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frm名簿データ一括更新
	Inherits frmベース
	
	'国籍区分管理（日本人／外国人）
	Friend 国籍区分 As C選挙人台帳管理.国籍区分enum

	Private mSystemMode As cモード = gSystemMode
	
	''' <summary>
	''' Remembers the radio button whose selection was last accepted, so opt種別_CheckedChanged can
	''' check it again when the user declines to clear the grid; it starts as optＤＶ, matching the
	''' default chosen in Load.
	''' </summary>
	Private mopt種別 As RadioButton = optＤＶ		'処理対象種別　選択項目
	''' <summary>
	''' The value "1" is used in three ways: in the 登録済 column it marks a row filled from the
	''' ledger, in the 設定_ＤＶ column it means checked, and assigned to elt一覧.Tag it makes
	''' elt名簿_ValueChanged skip programmatic cell writes.
	''' </summary>
	Private Const mデータ設定 As String = "1"	'一覧に表示されているデータ
	
	''' <summary>
	''' Created in Load, then used for the search by number, the search by kind, the
	''' record-by-record fetch and the per-row update.
	''' </summary>
	Private mobj選挙人台帳管理 As C選挙人台帳管理

	''' <summary>
	''' 入力開始列 and 入力終了列 reuse the values 1 and 2, so they equal 個人番号 and 設定_ＤＶ; 一覧行初期設定 and 選択状態一括設定
	''' address these columns with literal 1, 2 and 3 rather than this enum.
	''' </summary>
	Private Enum col As Integer
		登録済 = 0			'一覧「登録済」列
		個人番号 = 1		'一覧「個人番号」列
		設定_ＤＶ = 2
		氏名 = 3
		カナ氏名 = 4
		性別 = 5
		生年月日 = 6
		世帯コード = 7
		現住所 = 8
		ダミー = 9		'一覧「横スクロール解消」用列
		入力開始列 = 1	'一覧入力可能開始列
		入力終了列 = 2	'一覧入力可能終了列
	End Enum
	
	''' <summary>
	''' Shown in lbl非合致 only when above zero; 一覧初期状態設定 resets it to 0.
	''' </summary>
	Private mint非合致件数 As Integer = 0			'照合実行時、個人番号に合致しなかった件数
	''' <summary>
	''' -1 means no column is currently sorted ascending, so clicking the same header twice switches
	''' its primary sort off.
	''' </summary>
	Private mintソート済列 As Integer = -1		'一覧表ソートのため、直前にソートされていた列
	
	''' <summary>
	''' Set only when the user edits the 設定_ＤＶ column; it makes cmd照合_Click ask for confirmation,
	''' and it is cleared by a successful 台帳更新 or by 一覧初期状態設定.
	''' </summary>
	Private mblnデータ修正 As Boolean = False		'データ更新していない時、データの更新チェック
	
	Private mint名簿登録日SelectedIndex As Integer = -1		'検索条件・名簿登録日
	
	Const DBNAME_DEFAULT_MEMO As String = "臨時福祉給付金_メモ"
	''' <summary>
	''' Nothing means the memo database prefix is not resolved yet; メモ情報更新 fills it once per form
	''' instance.
	''' </summary>
	Private DBNAME_MEMO As String = Nothing
	
	Friend Sub New()
		InitializeComponent()
	End Sub
	
	Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
		Me.Close()
	End Sub
	
	Private Sub frm名簿データ一括更新_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

		'====表計算イベント設定====
		AddHandler elt一覧.ColumnHeaders.HeaderClick, AddressOf elt名簿_ColumnHeaders_HeadersClick
		
		一覧１行高さ = elt一覧.Rows(0).Height
		
		' 国籍区分 must be assigned before the form loads, because it is copied into the ledger object
		' here and also chooses the title prefix below.
		mobj選挙人台帳管理 = New C選挙人台帳管理
		mobj選挙人台帳管理.国籍区分 = 国籍区分
		
		If 国籍区分 = C選挙人台帳管理.国籍区分enum.日本人 Then
			Me.Text = "住基 " & Me.Text
			
		Else
			Me.Text = "外国人 " & Me.Text
		End If

		' Checking the button raises opt種別_CheckedChanged, which only prompts when a row already
		' has 登録済 set.
		mopt種別 = optＤＶ
		optＤＶ.Checked = True
		
		If mSystemMode = cモード.c定額 Then
			opt子育て応援.Visible = False
		End If
		
		' Setting SelectedIndex to 0 runs cmbOptType_SelectedIndexChanged, which checks optＤＶ and
		' shows the memo controls; index 2 exists only in c子育て mode.
		cmbOptType.Items.Add(TEXT_PERSON_ATTRIBUTE_DV)
		cmbOptType.Items.Add(TEXT_PERSON_ATTRIBUTE_ADULTWARD)
		If mSystemMode = cモード.c子育て Then cmbOptType.Items.Add("子育て給付")
		cmbOptType.SelectedIndex = 0
		
		cmd照合.Enabled = False
		cmd検索.Enabled = False
		cmd照合.Enabled = True
		cmd検索.Enabled = True
		
		一覧初期状態設定()

		'非表示列
		elt一覧.Columns(col.ダミー).Width = 1
		
	End Sub
	
	''' <summary>
	''' Resets the match count, the edit flag and the label, and disables the update and select
	''' buttons; only a successful search or match, with database write permission, enables them
	''' again. When bln一覧クリア is False the typed 個人番号 values stay in place, which 照合入力チェック relies on.
	''' </summary>
	Private Sub 一覧初期状態設定(Optional ByVal bln一覧クリア As Boolean = True)

		lbl非合致.Text = ""
		mint非合致件数 = 0
		mblnデータ修正 = False
		cmd更新.Enabled = False
		cmd全て選択.Enabled = False
		cmd全て解除.Enabled = False
		
		If bln一覧クリア Then
			一覧クリア(elt一覧, 100, -1)
		End If
			
		With elt一覧
			'更新・チェック不能
			.Redraw = False
			' Redraw off, grid disabled and Tag set, so that elt名簿_ValueChanged ignores the bulk
			' cell writes made by 一覧行初期設定.
			.Enabled = False
			
			.Tag = mデータ設定
			
			一覧行初期設定(0)
			
			'一覧項目クリックによるソートが行われるため、最後にクリア
			.EditType = GrapeCity.Win.ElTabelle.EditType.Text
			
			' Tag goes back to Nothing so later user edits pass through elt名簿_ValueChanged again.
			.Tag = Nothing
			
			.Enabled = True
			.Redraw = True
		End With
	End Sub
	
	
	''' <summary>
	''' 各行に共通する初期設定
	''' </summary>
	''' <param name="int設定開始行"></param>
	''' <param name="int設定終了行"></param>
	''' <remarks></remarks>
	Private Sub 一覧行初期設定(ByVal int設定開始行 As Integer, Optional ByVal int設定終了行 As Integer = -1)
		
		' -1 means format through the last row, for example rows 0 to 99 after 一覧クリア with 100.
		If int設定終了行 = -1 Then
			int設定終了行 = elt一覧.MaxRows - 1
		End If
		
		With elt一覧
				
			' Column 1 (個人番号) is editable with the normal background.
			.CellRange = New GrapeCity.Win.ElTabelle.Range(1, int設定開始行, 1, int設定終了行)
			
			.CellBackColor = 正常背景色
			.CellLock = False
			
			'設定列の背景色
			.CellRange = New GrapeCity.Win.ElTabelle.Range(2, int設定開始行, 2, int設定終了行)
			
			' Column 2 (設定_ＤＶ) stays locked until 名簿データ１件表示 fills the row from the ledger and
			' unlocks it.
			.CellBackColor = Color.LightSteelBlue
			.CellLock = True
			
			'未選択
			.CellText = ""
			' The text "0" shows an unchecked setting cell.
			.CellRange = New GrapeCity.Win.ElTabelle.Range(2, int設定開始行, 2, int設定終了行)
			.CellText = "0"
			
			' Columns 3 and up are display-only ledger fields, tinted and blanked.
			.CellRange = New GrapeCity.Win.ElTabelle.Range(3, int設定開始行, elt一覧.MaxColumns - 1, int設定終了行)
			.CellBackColor = Color.PaleTurquoise
			.CellText = ""
				
			'格子
			.SetBorder(New GrapeCity.Win.ElTabelle.Range(1, int設定開始行, elt一覧.MaxColumns - 1, int設定終了行), _
			New GrapeCity.Win.ElTabelle.BorderLine(Color.LightGray, GrapeCity.Win.ElTabelle.BorderLineStyle.LargeDotted), _
			GrapeCity.Win.ElTabelle.Borders.AllCellBorders)
				
			' Clears the 登録済 column over the same rows, so they no longer count as loaded rows in
			' the loops that test that column.
			.Clear(New GrapeCity.Win.ElTabelle.Range(0, int設定開始行, 0, int設定終了行), CType(1, GrapeCity.Win.ElTabelle.DataTransferMode))
		End With
		
	End Sub
	
	''' <summary>
	''' Validates the typed numbers, loads the matching ledger records into their rows, and enables
	''' the update buttons only when the load succeeds and the user may write to the database.
	''' </summary>
	Private Sub cmd照合_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd照合.Click
		
		Dim bln実行処理 As Boolean = False
		Dim strメッセージ As String
		Dim str個人番号() As String = Nothing
		
		strメッセージ = ""
		
		' A prompt appears only after the user has changed a check, because re-matching overwrites
		' those cells.
		If mblnデータ修正 Then
			'既にチェック処理を実施し、データを変更している場合は、内容の確認をしている
			strメッセージ = "一覧に入力された内容は無効となります。よろしいですか？"
			If Not メッセージ表示_確認(strメッセージ, "") Then
				Exit Sub
			End If
		End If
		
		'入力チェック
		If Not 照合入力チェック(strメッセージ, str個人番号) Then
			
			メッセージ表示_警告(strメッセージ, "")
			
		Else
			
			Me.Cursor = Cursors.WaitCursor

			'実行処理
			bln実行処理 = 名簿データ照合検索(str個人番号)
			
			If bln実行処理 Then
				If gobjユーザー.IsＤＢ更新可 Then
					cmd更新.Enabled = True
					cmd全て選択.Enabled = True
					cmd全て解除.Enabled = True
				End If
			End If
			
			Me.Cursor = Cursors.Default
			
		End If
		
	End Sub
	
	''' <summary>
	''' 個人番号設定が入力されているか確認
	''' </summary>
	''' <remarks></remarks>
	Private Function 照合入力チェック(ByRef strメッセージ As String, ByRef str個人番号配列() As String) As Boolean
		
		照合入力チェック = False
		
		' Works through every row without clearing the grid. Non-empty trimmed numbers are
		' gathered in row order, and non-numeric or duplicate cells are coloured as errors. For
		' example, rows "123", "" and "0000000123" give a two-entry array and both cells are
		' marked duplicate, since 個人番号比較 compares 123 with 123 as numbers.
		Dim blnエラー As Boolean = False
		
		Dim int入力件数 = -1
		
		Dim blnIsNumError As Boolean = False
		Dim blnDupError As Boolean = False
		Dim dummy As Long
		Dim str個人番号 As String
		
		strメッセージ = ""
		
		' ReDim to -1 gives a zero-length array, so the caller never receives Nothing.
		ReDim str個人番号配列(int入力件数)
		
		一覧初期状態設定(False)
		
		With elt一覧
			.Redraw = False
			
			For i As Integer = 0 To elt一覧.MaxRows - 1
				
				str個人番号 = elt一覧(col.個人番号, i).Text.Trim
				
				If str個人番号.Length = 0 Then
					
					Continue For
					
				End If
				
				int入力件数 = int入力件数 + 1
				' The array grows by one slot for each non-empty row; non-numeric values are still
				' added before the check below.
				ReDim Preserve str個人番号配列(int入力件数)
				str個人番号配列(int入力件数) = str個人番号
				
				' Non-numeric cells skip the duplicate test and only set the numeric error.
				If Not Long.TryParse(str個人番号, dummy) Then
					elt一覧(col.個人番号, i).BackColor = エラー背景色
					blnIsNumError = True
					Continue For
				End If
				
				' Each row is compared only with earlier rows, so each pair is tested once, and
				' both cells of a matching pair are marked.
				For j As Integer = 0 To i - 1
					If 個人番号比較(elt一覧(col.個人番号, j).Text, str個人番号) Then
						blnDupError = True
						elt一覧(col.個人番号, i).BackColor = エラー背景色
						elt一覧(col.個人番号, j).BackColor = エラー背景色
					End If
				Next
			Next i
			
			' -1 means no row held a number, which overrides both other messages.
			If int入力件数 = -1 Then
				strメッセージ = "照合する個人番号を一覧に入力してください。"
			Else
				If blnIsNumError Then
					strメッセージ = strメッセージ & "個人番号に数値以外が入力されています。" & vbNewLine
				End If
				
				If blnDupError Then
					strメッセージ = strメッセージ & "同一の個人番号が複数の行に入力されています。" & vbNewLine
				End If
			End If
			
			.Redraw = True
		End With
		
		' True only when no message was built.
		Return strメッセージ.Length = 0
		
	End Function
	
	''' <summary>
	''' 個人番号照合時の実行処理
	''' </summary>
	''' <remarks></remarks>
	Private Function 名簿データ照合検索(ByRef str個人番号配列() As String) As Boolean
		
		' Searches the ledger for the given numbers and collects each fetched record into an
		' array. An empty result gives a warning and False; otherwise the records go to the grid
		' and the count of unmatched numbers goes to the label.
		Dim strメッセージ As String = ""
		Dim objst As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim objst選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim int選挙人台帳配列index As Integer = 0
		
		名簿データ照合検索 = False
		
		With mobj選挙人台帳管理
			
			'入力された選挙人の検索処理
			If Not .台帳データ検索_個人番号指定(str個人番号配列) Then
				
				strメッセージ = "個人データの取得でエラーが発生しました。"
				strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
				メッセージ表示_エラー(strメッセージ, "")
				Exit Function
				
			Else
				
				int選挙人台帳配列index = -1
				' The loop ends when 台帳検索データ取得 returns True; each False return leaves one more
				' record in objst.
				Do While Not .台帳検索データ取得(objst)
					
					int選挙人台帳配列index = int選挙人台帳配列index + 1
					ReDim Preserve objst選挙人台帳配列(int選挙人台帳配列index)
					objst選挙人台帳配列(int選挙人台帳配列index) = objst
					
				Loop
				
				' Still -1 means the search returned no record.
				If int選挙人台帳配列index = -1 Then
					
					strメッセージ = "入力された個人番号の個人データは登録されていません。"
					メッセージ表示_警告(strメッセージ, "")
					Exit Function
					
				Else
					
					mint非合致件数 = 名簿データ照合表示(objst選挙人台帳配列)
					
					If mint非合致件数 > 0 Then
						' StrConv with Wide turns the digits full-width, so a count of 2 shows as
						' "非合致 ２ 件".
						lbl非合致.Text = "非合致 " & StrConv(mint非合致件数.ToString, VbStrConv.Wide, 0) & " 件"
					End If
					
					Return True
					
				End If
			End If
		End With
		
	End Function
	
	''' <summary>
	''' 名簿データ一覧に引数で指定されたデータを表示
	''' </summary>
	''' <remarks></remarks>
	Private Function 名簿データ照合表示(ByRef obj選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳) As Integer
		
		名簿データ照合表示 = 0
		
		' Each grid row with a number is searched linearly in the fetched records. A match writes
		' the record into that same row, and a miss is counted and coloured. For example, three
		' numbers with two found returns 1.
		Dim i1 As Integer = 0
		Dim i2 As Integer = 0
		Dim str個人番号 As String
		Dim int非合致件数 As Integer = 0
		
		With elt一覧
			.Redraw = False
			.Enabled = False
			' Tag is set so the cell writes are not reformatted and do not add rows in
			' elt名簿_ValueChanged.
			.Tag = mデータ設定
			
			For i1 = 0 To .MaxRows - 1
				
				'１行=１個人データ
				
				str個人番号 = elt一覧(col.個人番号, i1).Text.Trim
				
				If str個人番号.Length > 0 Then
					
					'データ登録順と入力順が合致するとは考えにくい
					'個人毎にデータ（検索結果）はないかループ
					
					For i2 = 0 To obj選挙人台帳配列.Length - 1
						
						If 個人番号比較(obj選挙人台帳配列(i2).個人番号, str個人番号) Then
							' Blanking str個人番号 marks a match, and Exit For leaves i2 on the
							' matching record used below.
							str個人番号 = ""
							Exit For
						End If
					Next i2
					
					If str個人番号 = "" Then
						'データが存在する場合
						Me.名簿データ１件表示(i1, obj選挙人台帳配列(i2))
					Else
						
						'非合致件数カウント
						int非合致件数 = int非合致件数 + 1
						
						elt一覧(col.個人番号, i1).BackColor = エラー背景色
						
					End If
				End If
			Next i1
			
			.Tag = Nothing
			.Enabled = True
			.Redraw = True
		End With
		
		Return int非合致件数
		
	End Function
	
	''' <summary>
	''' 個人番号が合致するか確認
	''' （数字のみ入力の場合と裏に"0"を入れて10桁で入力された場合を考慮）
	''' </summary>
	''' <param name="str個人番号1"></param>
	''' <param name="str個人番号2"></param>
	''' <returns></returns>
	Private Function 個人番号比較(ByVal str個人番号1 As String, ByVal str個人番号2 As String) As Boolean
		個人番号比較 = False
		
		' Both sides are trimmed, and an empty side never matches.
		str個人番号1 = str個人番号1.Trim
		str個人番号2 = str個人番号2.Trim
		
		If str個人番号1.Length > 0 AndAlso str個人番号2.Length > 0 Then
			
			Dim lng個人番号1 As Long
			Dim lng個人番号2 As Long
			
			' When both parse as Long, leading zeros do not matter, so "123" matches "0000000123".
			If Long.TryParse(str個人番号1, lng個人番号1) AndAlso Long.TryParse(str個人番号2, lng個人番号2) Then
				
				If lng個人番号1 = lng個人番号2 Then
					個人番号比較 = True
				End If
			Else
				
				' Otherwise leading "0" characters are stripped and the text compared, so "0A12"
				' matches "A12".
				If str個人番号1.TrimStart("0"c) = str個人番号2.TrimStart("0"c) Then
					個人番号比較 = True
				End If
				
			End If
			
		End If
	End Function
	
	''' <summary>
	''' 引数で指定された行No.に「obj選挙人台帳」の各データを表示
	''' </summary>
	''' <param name="intRow"></param>
	''' <param name="obj選挙人台帳"></param>
	''' <remarks></remarks>
	Private Sub 名簿データ１件表示(ByVal intRow As Integer, ByRef obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳)
		
		' Marks the row as loaded, shows the zero-padded number locked, and unlocks the setting
		' cell. Its check value comes from the flag of the selected kind: the ＤＶ flag, the 成年被後見人
		' flag, or 子育て給付金フラグ.
		Dim blnDV As Boolean
		Dim strType As String = ""
		Dim blnOldFlg As Boolean = False
		
		'選択欄
		elt一覧(col.登録済, intRow).Value = mデータ設定
		'個人番号
		elt一覧(col.個人番号, intRow).Value = obj選挙人台帳.個人番号.PadLeft(10, "0"c)
		' PadLeft leaves longer values unchanged, while "123" becomes "0000000123".
		elt一覧(col.個人番号, intRow).Lock = True
		elt一覧(col.個人番号, intRow).BackColor = Color.LightSteelBlue
		
		' CellRange stays on this row's setting cell, so the warning colour set further down
		' applies to that cell.
		elt一覧.CellRange = New GrapeCity.Win.ElTabelle.Range(2, intRow, 2, intRow)
		elt一覧.CellBackColor = Me.正常背景色
		elt一覧.CellLock = False
		
		If optＤＶ.Checked Then
			blnDV = obj選挙人台帳.IsＤＶ
		ElseIf opt成年被後見人.Checked Then
			blnDV = obj選挙人台帳.Is成年被後見人
		Else
			' "1" is checked; "0", empty and unknown values are unchecked; "2" is unchecked but
			' gets the warning background.
			Select Case obj選挙人台帳.子育て給付金フラグ
				Case "1"
					blnDV = True
				Case "0", ""
					blnDV = False
				Case "2"
					blnDV = False
					blnOldFlg = True
				Case Else
					blnDV = False
			End Select
		End If
		'ＤＶ設定
		elt一覧(col.設定_ＤＶ, intRow).Value = IIf(blnDV, 1, 0)
		
		If blnOldFlg Then
			elt一覧.CellBackColor = Me.警告背景色
		End If
		'氏名
		elt一覧(col.氏名, intRow).Value = obj選挙人台帳.漢字氏名
		'カナ氏名
		elt一覧(col.カナ氏名, intRow).Value = obj選挙人台帳.カナ氏名
		'性別
		elt一覧(col.性別, intRow).Value = obj選挙人台帳.性別名
		'生年月日
		elt一覧(col.生年月日, intRow).Value = C日付.和暦変換(obj選挙人台帳.生年月日, "gy年M月d日")
		'世帯コード
		elt一覧(col.世帯コード, intRow).Value = obj選挙人台帳.世帯コード.PadLeft(10, "0"c)
		'現住所
		elt一覧(col.現住所, intRow).Value = obj選挙人台帳.現住所１ & "　" & obj選挙人台帳.現住所２
		
	End Sub
	
	''' <summary>
	''' Counts the checked and unchecked loaded rows, confirms, and updates. On success it runs the
	''' match again to reload the grid; mblnデータ修正 is already cleared at that point, so no second
	''' prompt appears.
	''' </summary>
	Private Sub cmd更新_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd更新.Click
		Dim strメッセージ As String = ""
		Dim int更新件数 As Integer
		Dim int未更新件数 As Integer
		
		更新件数カウント(int更新件数, int未更新件数)
		
		strメッセージ = "更新を行います。よろしいですか？"
		strメッセージ = strメッセージ & vbNewLine
		' StrConv Wide shows the counts with full-width digits.
		strメッセージ = strメッセージ & _
		vbNewLine & "      チェック件数： " & StrConv(int更新件数.ToString, VbStrConv.Wide, 0) & "件" & _
		vbNewLine & "   未チェック件数： " & StrConv(int未更新件数.ToString, VbStrConv.Wide, 0) & "件"
		
		If Not メッセージ表示_確認(strメッセージ, "") Then
			Exit Sub
		End If
		
		If Not 台帳更新(strメッセージ) Then
			
			メッセージ表示_エラー(strメッセージ, "")
			
		Else
			
			メッセージ表示_情報(strメッセージ, "")
			' Passing Nothing for sender and e works because cmd照合_Click uses neither.
			cmd照合_Click(Nothing, Nothing)
			
		End If
		
	End Sub
	
	''' <summary>
	''' 一覧にセットされた現在の状況を調べます（更新するのは何件か、更新しないのは何件か、を調べます）
	''' </summary>
	''' <remarks></remarks>
	Private Sub 更新件数カウント(ByRef intチェック件数 As Integer, ByRef int未チェック件数 As Integer)
		
		Dim blnこの行を更新するか確認された状態です As Boolean = True
		
		' Only rows with 登録済 "1" count. For example, five loaded rows with three checked give 3
		' and 2.
		intチェック件数 = 0
		int未チェック件数 = 0
		
		With elt一覧
			For Row As Integer = 0 To elt一覧.MaxRows - 1
				If .Item(col.登録済, Row).Text = mデータ設定 Then
					If ((.Item(col.設定_ＤＶ, Row).Value)).ToString = mデータ設定 Then
						intチェック件数 = intチェック件数 + 1
					Else
						int未チェック件数 = int未チェック件数 + 1
					End If
				End If
			Next Row
		End With
	End Sub
	
	''' <summary>
	''' 一覧のチェックの状態で、受給者台帳を更新します
	''' </summary>
	''' <param name="strメッセージ"></param>
	''' <returns></returns>
	''' <remarks>
	''' </remarks>
	Private Function 台帳更新(ByRef strメッセージ As String) As Boolean
		
		' Each row with a non-empty 登録済 becomes one ledger update carrying its number and the flag
		' for the selected kind. The loop stops at the first failure and leaves that error in
		' strメッセージ.
		Dim str個人番号 As String
		
		Dim I As Integer
		Dim obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳
		Dim blnDV As Boolean
		
		台帳更新 = True
		' Assigning Nothing gives every field its default value, so IsＤＶ stays False unless the ＤＶ
		' branch sets it.
		obj選挙人台帳 = Nothing
		
		With elt一覧
			
			For I = 0 To elt一覧.MaxRows - 1
				
				If .Item(col.登録済, I).Text <> "" Then
					
					str個人番号 = .Item(col.個人番号, I).Text.Trim
					obj選挙人台帳.個人番号 = str個人番号
					
					' A check is read as the value's text being "1".
					blnDV = ((.Item(col.設定_ＤＶ, I).Value)).ToString = mデータ設定
					
					If optＤＶ.Checked Then
						obj選挙人台帳.IsＤＶ = blnDV
						obj選挙人台帳.世帯コード = .Item(col.世帯コード, I).Text.Trim
					ElseIf opt成年被後見人.Checked Then
						obj選挙人台帳.Is成年被後見人 = blnDV
					Else
						'子育て応援
						obj選挙人台帳.子育て給付金フラグ = IIf(blnDV, "1", "0").ToString
					End If

					With mobj選挙人台帳管理
						If Not .選挙人台帳更新(obj選挙人台帳) Then
							strメッセージ = "データの更新でエラーが発生しました。"
							strメッセージ = strメッセージ & "" & vbNewLine & "(" & .エラー内容 & ")"
							台帳更新 = False
							Exit For
						Else
							' IsＤＶ is assigned only in the ＤＶ branch, so memos are written only in
							' that mode, only for checked rows and only when the memo box is not
							' blank. CInt turns "0000012345" into 12345.
							If obj選挙人台帳.IsＤＶ And Not (txtMemo.Text.Trim = "") Then
								メモ情報更新(CInt(obj選挙人台帳.世帯コード))
							End If
						End If
					End With
				End If
				
			Next
			
		End With
		
		' On failure the flag and the error message stay as they were, so the user can retry.
		If 台帳更新 Then
			mblnデータ修正 = False
			strメッセージ = "更新しました。"
		End If
		
	End Function
	
	''' <summary>
	''' ソート処理を行うことの準備
	''' </summary>
	''' <remarks></remarks>
	Private Sub elt名簿_ColumnHeaders_HeadersClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)
		
		' The sort always has three keys: the clicked column, then カナ氏名, then 個人番号.
		Dim SortItems(2) As GrapeCity.Win.ElTabelle.SortItem
		Dim int今回ソートされる列のSortItem As GrapeCity.Win.ElTabelle.SortItem
		Dim int２番目にソートされる列のSortItem As GrapeCity.Win.ElTabelle.SortItem
		Dim int最後にソートされる列のSortItem As GrapeCity.Win.ElTabelle.SortItem
		
		'今回は何を基に
		If e.Column = mintソート済列 Then
			' A second click on the same header sorts it with SortOrder.None and forgets it, so a
			' third click sorts ascending again.
			mintソート済列 = -1
			int今回ソートされる列のSortItem = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.None)
		Else
			mintソート済列 = e.Column
			int今回ソートされる列のSortItem = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
		End If
		
		'同じデータが複数の行にある場合は、さらに
		'カナ氏名でソート
		int２番目にソートされる列のSortItem = New GrapeCity.Win.ElTabelle.SortItem(col.カナ氏名, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
		
		'同じカナ氏名が複数行にある場合は
		'個人番号でソート
		int最後にソートされる列のSortItem = New GrapeCity.Win.ElTabelle.SortItem(col.個人番号, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
		
		SortItems(0) = int今回ソートされる列のSortItem
		SortItems(1) = int２番目にソートされる列のSortItem
		SortItems(2) = int最後にソートされる列のSortItem
		
		elt一覧.Sort(SortItems)

	End Sub
	
	''' <summary>
	''' 値が変更された時の処理
	''' </summary>
	Private Sub elt名簿_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt一覧.ValueChanged
		
		' Skipped while Tag is set. A user edit in the last row first appends and formats one more
		' row, so a blank row always stays at the bottom; Tag is set meanwhile so that formatting
		' is not handled here.
		With elt一覧
			If .Tag Is Nothing Then
				If .ActivePosition.Row = .MaxRows - 1 Then
					.MaxRows = .MaxRows + 1
					.Tag = mデータ設定
					Dim int初期設定開始行 As Integer = .MaxRows - 1
					一覧行初期設定(int初期設定開始行)
					
					.Tag = Nothing
				End If
				
				Dim long個人番号 As Long
				
				'設定列が変更された場合はデータ修正された旨を記録
				'個人番号列が変更された場合は10桁に整形
				With e.Position
					
					Select Case .Column
						
						' Only edits to the setting column count as unsaved changes.
						Case col.設定_ＤＶ
							mblnデータ修正 = True
						
						Case col.個人番号
							
							Dim cell個人番号 As GrapeCity.Win.ElTabelle.Cell = elt一覧(col.個人番号, e.Position.Row)
							If cell個人番号.Text.Trim.Length > 0 Then
								' Numeric input is shown as ten digits, for example "123" becomes
								' "0000000123"; other text is left-padded with "0", for example
								' "A1" becomes "00000000A1".
								If Long.TryParse(cell個人番号.Text.Trim, long個人番号) Then
									cell個人番号.Value = long個人番号.ToString("0000000000")
								Else
									cell個人番号.Value = cell個人番号.Text.Trim.PadLeft(10, "0"c)
								End If
							End If

					End Select
					
				End With
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' This handler runs for the button being unchecked and for the one being checked; only the
	''' newly checked, enabled button acts.
	''' </summary>
	Private Sub opt種別_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optＤＶ.CheckedChanged, opt成年被後見人.CheckedChanged, opt子育て応援.CheckedChanged
		
		Dim blnAllNoneCheck As Boolean = False
		Dim blnDup_Check As Boolean = False
		Dim strMsg As String = ""
		
		With CType(sender, System.Windows.Forms.RadioButton)
			
			If .Checked AndAlso .Enabled Then
				
				If Is個人番号入力() Then
					
					strMsg = "一覧に表示されている内容はクリアされます。よろしいですか？"
					
					If Not メッセージ表示_確認(strMsg, "") Then
						
						' Disabling the button while re-checking it makes the nested
						' CheckedChanged fail the Enabled test, so it does not prompt again.
						With mopt種別
							.Enabled = False
							.Checked = True
							.Enabled = True
						End With
						
						'「いいえ」が選択された場合は元の種別に戻す
						Me.ActiveControl = mopt種別
						Exit Sub
						
					End If
					
					'「はい」が選択された場合、一覧の値は初期化する
					一覧初期状態設定(True)
				End If
				
				' Reached when no rows were loaded or the user agreed to clear them.
				mopt種別 = CType(sender, System.Windows.Forms.RadioButton)

			End If
			
		End With
		
	End Sub
	
	''' <summary>
	''' 一覧ヘ値の貼り付け
	''' </summary>
	''' <remarks></remarks>
	Private Sub cmd貼り付け_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd貼り付け.Click
		
		' Pastes the first clipboard column into the 個人番号 cells from the active row down. The grid
		' is grown when needed, and pasting stops at the first loaded row.
		Dim cbd As New Cクリップボードテキスト
		Dim int行 As Integer
		Dim int行初期終了行 As Integer
		Dim strメッセージ As String = ""
		
		'貼り付け開始行の設定、貼り付け開始が一覧末尾以降の場合は一覧の最下行に追加行作成
		Dim ii As Integer
		Dim jj As Integer
		
		With elt一覧
			
			'貼り付け開始行の設定
			int行 = .ActivePosition.Row
			
			If int行 >= 0 Then
				' Pasting onto a loaded row is refused, because its number cell is locked ledger
				' data.
				If elt一覧(col.登録済, int行).Text = mデータ設定 Then
					
					strメッセージ = "個人番号が入力できる行を選択してから貼り付けしてください。"
					メッセージ表示_エラー(strメッセージ, "")

				Else
					'一覧の行数がデータの行数より少ない場合、行を追加
					.Redraw = False
					With cbd
						' The grid is grown so one spare row follows the paste. For example,
						' active row 4, three clipboard rows and MaxRows 5: 4+3+1 = 8 > 5, so
						' MaxRows becomes 8, rows 5 to 7 are formatted, data lands in rows 4 to 6,
						' and row 7 stays blank.
						If int行 + .データ件数 + 1 > elt一覧.MaxRows Then
							int行初期終了行 = elt一覧.MaxRows
							elt一覧.MaxRows = int行 + .データ件数 + 1
							
							elt一覧.Tag = mデータ設定
							
							一覧行初期設定(int行初期終了行)
							
							elt一覧.Tag = Nothing
						End If

						' Tag is Nothing here, so each pasted value is zero-padded by
						' elt名簿_ValueChanged.
						For ii = 0 To .データ件数 - 1
							
							jj = 0
							
							If elt一覧(col.登録済, int行 + ii).Text = mデータ設定 Then
								Exit For
							End If
							
							'個人番号
							elt一覧(col.個人番号, int行 + ii).Value = .項目別データ(ii, jj)
							
						Next
						
					End With
					
					.Redraw = True
					
				End If
				
			End If
			
			'貼り付け後、一覧選択状態に近くのない場合があるため、選択状態に移し
			'しないと、このままの状態であと１行貼り付けすることができない
			elt一覧.Focus()
			
		End With
		
	End Sub
	
	''' <summary>
	''' Replaces the grid with every ledger record flagged for the selected kind, after confirming
	''' when any number is present.
	''' </summary>
	Private Sub cmd検索_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd検索.Click
		
		Dim blnAllNoneCheck As Boolean = False
		Dim blnDup_Check As Boolean = False
		Dim strMsg As String = ""
		Dim strKey() As String = Nothing
		Dim blnErrorCheck As Boolean
		
		strMsg = ""
		
		' True makes the check look at any typed number, not only at loaded rows.
		If Is個人番号入力(True) Then
			
			strMsg = "一覧に表示されている内容はクリアされます。よろしいですか？"
			
			If Not メッセージ表示_確認(strMsg, "") Then
				Exit Sub
			End If
			
		End If
		
		一覧初期状態設定(True)
		
		Me.Cursor = Cursors.WaitCursor
		
		blnErrorCheck = 名簿データ設定済み検索()
		
		If blnErrorCheck Then
			'DBへの接続,書き込みが可能な場合
			If gobjユーザー.IsＤＢ更新可 Then
				cmd更新.Enabled = True
				cmd全て選択.Enabled = True
				cmd全て解除.Enabled = True
			End If
		End If
		
		Me.Cursor = Cursors.Default
		
		
	End Sub
	
	''' <summary>
	''' 個人番号の設定が入力されているか確認
	''' </summary>
	''' <remarks></remarks>
	Private Function Is個人番号入力(Optional ByVal bln個人番号入力チェック As Boolean = False) As Boolean
		
		' With True it tests the 個人番号 text; with the default False it tests 登録済, so only
		' ledger-loaded rows count. It returns at the first hit.
		Is個人番号入力 = False
		
		With elt一覧
			For i As Integer = 0 To elt一覧.MaxRows - 1
				
				If bln個人番号入力チェック Then
					
					If elt一覧(col.個人番号, i).Text.Trim = "" Then
						Continue For
					Else
						Is個人番号入力 = True
						Exit Function
					End If
					
				Else
					
					If elt一覧(col.登録済, i).Text.Trim <> "" Then
						Is個人番号入力 = True
						Exit Function
					End If
					
				End If
				
			Next
		End With
	End Function
	
	''' <summary>
	''' Maps the selected radio button to a search kind and a label text, then writes the fetched
	''' records to rows 0, 1, 2 and so on.
	''' </summary>
	Private Function 名簿データ設定済み検索() As Boolean
		
		名簿データ設定済み検索 = False

		Dim strメッセージ As String = ""
		
		Dim objst As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim objst選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳 = Nothing
		Dim int選挙人台帳配列index As Integer = 0
		
		Dim obj種別 As C選挙人台帳管理.台帳データ検索種別enum
		Dim strType As String = ""
		Dim intType As Integer = 0
		
		With mobj選挙人台帳管理
			
			If optＤＶ.Checked Then
				
				obj種別 = C選挙人台帳管理.台帳データ検索種別enum.種別_ＤＶ
				strType = TEXT_PERSON_ATTRIBUTE_DV
				
			ElseIf opt成年被後見人.Checked Then
				
				obj種別 = C選挙人台帳管理.台帳データ検索種別enum.種別_成年被後見人
				strType = TEXT_PERSON_ATTRIBUTE_ADULTWARD
				
			ElseIf opt子育て応援.Checked Then
				
				obj種別 = C選挙人台帳管理.台帳データ検索種別enum.種別_子育て応援
				strType = "子育て応援"
				
			End If

			'設定されている選挙人の検索処理
			If Not .台帳データ検索_種別指定(obj種別) Then
				
				strメッセージ = "個人データの取得でエラーが発生しました。"
				strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
				メッセージ表示_エラー(strメッセージ, "")
				Exit Function
				
			End If
			
			elt一覧.Redraw = False
			elt一覧.Enabled = False
			
			elt一覧.Tag = mデータ設定
			
			intType = -1
			Do While Not .台帳検索データ取得(objst)
				
				intType = intType + 1
				名簿データ１件表示(intType, objst)
				
				' Keeps one spare row after the last record. With MaxRows 2, the first record goes
				' to row 0 unchanged; the second goes to row 1, where 2 <= 2 grows MaxRows to 3
				' and formats row 2.
				If elt一覧.MaxRows <= intType + 1 Then
					elt一覧.MaxRows = elt一覧.MaxRows + 1
					一覧行初期設定(elt一覧.MaxRows - 1)
				End If
				
			Loop
			
			elt一覧.Tag = Nothing
			
			elt一覧.Enabled = True
			elt一覧.Redraw = True
			
			' Still -1 means nothing is flagged for this kind; the warning names it through
			' strType.
			If intType = -1 Then
				
				strメッセージ = strType & "が設定されている個人データは登録されていません。"
				メッセージ表示_警告(strメッセージ, "")
				Exit Function
				
			End If
			
		End With
		
		Return True
		
	End Function

	Private Sub cmd全て選択_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd全て選択.Click
		選択状態一括設定(True)
	End Sub
	
	Private Sub cmd全て解除_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd全て解除.Click
		選択状態一括設定(False)
	End Sub
	
	''' <summary>
	''' チェックをすべて設定または解除
	''' </summary>
	''' <remarks></remarks>
	Private Sub 選択状態一括設定(ByVal blnチェック状態 As Boolean)
		
		' Column 2 is col.設定_ＤＶ; only loaded rows are changed.
		Dim int種別列 As Integer = 2
		
		With elt一覧
			.Redraw = False
			
			For i As Integer = 0 To elt一覧.MaxRows - 1
				
				If elt一覧(col.登録済, i).Text = mデータ設定 Then
					elt一覧(int種別列, i).Value = IIf(blnチェック状態, 1, 0)
				End If
				
			Next
			
			.Redraw = True
		End With
	End Sub

	'メモ情報を更新
	Private Sub メモ情報更新(ByVal pSetaiCd As Integer)
		' Saves the memo for one 世帯コード. The key is 種別コード from gSystemMode, 国籍区分 "0" or "1", and
		' 世帯コード; the row is updated when one exists and inserted otherwise, all inside one
		' transaction.
		Dim strメッセージ As String = ""
		Dim KeyFlds() As String		'Key fields array
		Dim Flds() As String		'Data fields array
		Dim KeyVals() As String		'Key field values array
		Dim Vals() As String		'Data field values array
		Dim Rslt As Boolean			'処理の結果
		Dim ExistMemo As Boolean	'メモ情報が存在している？
		Dim MemoData As String = "" 'メモテキスト値
		
		' The ini value is used when present, otherwise the default name, and ".dbo." is appended
		' to form the prefix.
		If (DBNAME_MEMO Is Nothing) Then
			DBNAME_MEMO = gobjIni情報.DB_DatabaseM
			If (DBNAME_MEMO Is Nothing) OrElse (DBNAME_MEMO.Length < 1) Then
				DBNAME_MEMO = DBNAME_DEFAULT_MEMO
			End If
			DBNAME_MEMO = DBNAME_MEMO & ".dbo."
		End If
		
		'メモテキスト取得
		MemoData = Me.GetInputText
		
		'処理中は、一覧を使用不可にして、マウスカーソルを砂時計で表示
		Me.Enabled = False
		Me.Cursor = Cursors.WaitCursor
		
		ReDim KeyFlds(2)
		KeyFlds(0) = "種別コード"
		KeyFlds(1) = "国籍区分"
		KeyFlds(2) = "世帯コード"
		
		ReDim KeyVals(2)
		KeyVals(0) = gSystemMode.ToString
		If 国籍区分 = C選挙人台帳管理.国籍区分enum.日本人 Then
			KeyVals(1) = "0"
		ElseIf 国籍区分 = C選挙人台帳管理.国籍区分enum.外国人 Then
			KeyVals(1) = "1"
		End If
		KeyVals(2) = pSetaiCd.ToString()
		
		ReDim Flds(0)
		Flds(0) = "メモ"
		
		ReDim Vals(0)
		' The memo becomes a quoted SQL literal with single quotes doubled, so O'Neil becomes
		' 'O''Neil'.
		Vals(0) = "'" & MemoData.Replace("'", "''") & "'"
		
		ExistMemo = False
		' GetMemoDataExist has already shown its own error, so only the UI is restored here.
		Rslt = GetMemoDataExist(KeyFlds, KeyVals, ExistMemo)
		If Not Rslt Then
			Me.Enabled = True
			Me.Cursor = Cursors.Default
			Exit Sub
		End If
		
		Rslt = gobjDB.DbBeginTrans
		If Not Rslt Then
			strメッセージ = "メモ情報の登録準備中にエラーが発生しました。"
			strメッセージ = メッセージ編集(strメッセージ, gobjDB.エラー内容)
		End If
		
		If Rslt Then
			Dim i As Integer
			Dim SQL As String = Nothing
			' For example, this builds UPDATE … SET メモ='text' WHERE 種別コード=… AND 国籍区分=0 AND
			' 世帯コード=12345; the key values are written unquoted.
			If ExistMemo Then
				SQL = "UPDATE " & TableMemo("メモ情報") & " SET "
				For i = 0 To Flds.Length - 1
					If (i > 0) Then
						SQL = SQL & ","
					End If
					SQL = SQL & Flds(i) & "=" & Vals(i)
				Next i
				SQL = SQL & " WHERE "
				For i = 0 To KeyFlds.Length - 1
					If (i > 0) Then
						SQL = SQL & " AND "
					End If
					SQL = SQL & KeyFlds(i) & "=" & KeyVals(i)
				Next i
				SQL = SQL & ";"
			Else
				SQL = "INSERT INTO " & TableMemo("メモ情報") & "("
				For i = 0 To KeyFlds.Length - 1
					If (i > 0) Then
						SQL = SQL & ","
					End If
					SQL = SQL & KeyFlds(i)
				Next i
				For i = 0 To Flds.Length - 1
					SQL = SQL & "," & Flds(i)
				Next i
				SQL = SQL & ")VALUES("
				For i = 0 To KeyVals.Length - 1
					If (i > 0) Then
						SQL = SQL & ","
					End If
					SQL = SQL & KeyVals(i)
				Next i
				For i = 0 To Vals.Length - 1
					SQL = SQL & "," & Vals(i)
				Next i
				SQL = SQL & ");"
			End If
			Rslt = gobjDB.DbExecute(SQL, 60)
			If Not Rslt Then
				strメッセージ = "メモ情報の登録中にエラーが発生しました"
				strメッセージ = メッセージ編集(strメッセージ, gobjDB.エラー内容)
			End If
		End If
		'トランザクション中の項目処理後、コミットしてデータ更新を確定
		If Rslt Then
			Rslt = gobjDB.DbCommitTrans
			If Not Rslt Then
				strメッセージ = "メモ情報の登録処理中にエラーが発生しました。"
				strメッセージ = メッセージ編集(strメッセージ, gobjDB.エラー内容)
			End If
		End If
		'失敗した場合、ロールバック
		If (Not Rslt) Then
			' Runs after any failure from begin, execute or commit, and shows the message of the
			' step that failed.
			gobjDB.DbRollbackTrans()
			メッセージ表示_エラー(strメッセージ, "")
		End If
		' Processes pending window messages before the form is enabled again.
		System.Windows.Forms.Application.DoEvents()
		
		'一覧、マウスカーソルを使用可に、マウスカーソルもデフォルトに
		Me.Enabled = True
		Me.Cursor = Cursors.Default
		
		If Rslt Then
			' The form's own Tag, not the grid's, keeps the memo that was saved.
			Me.Tag = MemoData	'OKの作成
		End If
	End Sub
	
	'テキストボックスから入力テキストを取得
	Private Function GetInputText() As String
		' Returns empty when the box is Nothing or holds only whitespace and control characters;
		' otherwise it converts CRLF to LF, so "a\r\nb" becomes "a\nb" with the surrounding spaces
		' kept.
		Dim InputData As String
		Dim IsNotEmpty As Boolean
		Dim i As Integer
		InputData = txtMemo.Text
		If (InputData Is Nothing) Then
			Return String.Empty
		End If
		IsNotEmpty = False
		For i = 0 To InputData.Length - 1
			If (Not Char.IsControl(InputData, i)) And (Not Char.IsWhiteSpace(InputData, i)) Then
				IsNotEmpty = True
				Exit For
			End If
		Next
		If (Not IsNotEmpty) Then
			Return String.Empty
		End If
		Return InputData.Replace(vbCrLf, vbLf)
	End Function
	
	'連絡先情報メモテーブルのデータ存在を確認する
	Private Function GetMemoDataExist(ByRef strKeyFields() As String _
									, ByRef strKeyValues() As String _
									, ByRef pMemoData As Boolean) As Boolean
									
		Dim strメッセージ As String = ""
		
		pMemoData = False
		
		' Builds a COUNT(*) query with key=value terms joined by AND, in the same form as the
		' UPDATE in メモ情報更新.
		Dim SQL As String = "SELECT COUNT(*)AS[件数] FROM " & TableMemo("メモ情報") & " WHERE "
		Dim Rslt As Boolean
		Dim i As Integer
		Dim rs As ADODB.Recordset = Nothing
		For i = 0 To strKeyFields.Length - 1
			If (i > 0) Then
				SQL = SQL & " AND "
			End If
			SQL = SQL & strKeyFields(i) & "=" & strKeyValues(i)
		Next i
		SQL = SQL & ";"
		Rslt = gobjDB.RsSelect(SQL, rs, 60)
		If Not Rslt Then
			strメッセージ = "メモ情報の登録準備中にエラーが発生しました。"
			strメッセージ = メッセージ編集(strメッセージ, gobjDB.エラー内容)
			メッセージ表示_エラー(strメッセージ, "")
			rs = Nothing
			Return False
		End If
		Try
			pMemoData = Not rs.EOF
			If pMemoData Then
				' A count of 0 means insert and 1 means update; a larger count is reported as bad
				' data and blocks the save.
				Select Case GetDBInteger(rs.Fields("件数").Value)
					Case 0
						pMemoData = False
					Case 1
						pMemoData = True
					Case Else
						strメッセージ = "メモ情報のデータに問題があります。" & vbCrLf & _
										"メモ情報を登録できません。"
						strメッセージ = メッセージ編集(strメッセージ, String.Empty)
						Rslt = False
				End Select
			End If
		Catch ex As Exception
			strメッセージ = "メモ情報の登録準備中にエラーが発生しました。"
			strメッセージ = メッセージ編集(strメッセージ, ex.Message)
			Rslt = False
		Finally
			' The recordset is closed whatever the outcome; a failed read turns pMemoData back to
			' False below.
			rs.Close()
			rs = Nothing
		End Try
		If Not Rslt Then
			pMemoData = False
			メッセージ表示_エラー(strメッセージ, "")
		End If
		Return Rslt
	End Function

	Private Sub cmbOptType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbOptType.SelectedIndexChanged
		' The combo index selects the radio button, and the memo box is shown only for index 0
		' (ＤＶ); checking a button runs opt種別_CheckedChanged, which may ask before clearing the
		' grid.
		Select Case cmbOptType.SelectedIndex
			Case 0
				optＤＶ.Checked = True
				lblMemo.Visible = True
				txtMemo.Visible = True
			Case 1
				opt成年被後見人.Checked = True
				lblMemo.Visible = False
				txtMemo.Visible = False
			Case 2
				opt子育て応援.Checked = True
				lblMemo.Visible = False
				txtMemo.Visible = False
		End Select
	End Sub
End Class
