' Builds the data for printing application forms. GetPrintData2 resets the progress display and
' reads the highest sending number. It then loads the benefit category table and, depending on
' check boxes, the reason tables into module arrays. Finally it assembles and runs the main query,
' which joins benefit records to person records. The filters come from the screen's status, date,
' nationality, sending-number and 60-row controls, or from pバーコード alone when that is set; the
' columns and ordering also vary with gSystemMode and with the municipality name in dJititaiData.
' Every query goes through データ抽出 and reuses mobjRecordSet, so each load has to finish reading rows
' before the next query replaces that recordset. 続柄コード情報取得 separately fills d続柄コード from the
' relationship view.
Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    '-----------------------------------
    ' グローバル変数
    '-----------------------------------

    '-----------------------------------
    ' モジュールレベル変数
    '-----------------------------------

    '主世帯者続柄コード
    '抽出対象期間

    '最大送付番号
    '再印刷モード

    '台帳データ

    '---------------------------------------------------------------------------
    ' 処理名称 : 印刷用データの抽出
    '---------------------------------------------------------------------------
    Private Function GetPrintData2() As Boolean

        ' SQLステートメント
        Dim SQL As String = ""
        ' SQL1–SQL5 hold the status clauses and SQL6–SQL7 the nationality clauses; whether an
        ' earlier clause string is non-empty is how a later clause decides to prefix " OR ".
        Dim SQL1 As String = ""
        Dim SQL2 As String = ""
        Dim SQL3 As String = ""
        Dim SQL4 As String = ""
        Dim SQL5 As String = ""
        Dim SQL6 As String = ""
        Dim SQL7 As String = ""

        ' 戻り値
        Dim is戻り値 As Boolean = False
        Dim i As Integer

        ' Cleared here because データ抽出 writes it only on failure, so afterwards it holds only error
        ' text from queries made during this call.
        mstrエラー内容 = String.Empty

        '進捗バーを初期化
        job_bar.Value = 0
        job_msg.Text = "出力データ抽出中..."
        ' DoEvents lets the form repaint the reset bar and message before the queries below block
        ' the UI thread.
        Application.DoEvents()

        '最大送付番号を取得
        Max送付No = -1
        SQL = ""
        SQL += "SELECT MAX(送付番号) as MaxSendNo"
        SQL += " FROM"
        SQL += " 定額給付情報"
        SQL += " WHERE "
        ' gSystemMode is concatenated as a number, limiting the maximum to the current benefit
        ' type, the same condition the main query applies.
        SQL += " (種別コード = " & gSystemMode & ") "
        is戻り値 = データ抽出(SQL, mobjRecordSet)
        If is戻り値 = True Then
            Do Until mobjRecordSet.EOF
                Max送付No = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("MaxSendNo").Value, 0)
                mobjRecordSet.MoveNext()
            Loop
            mobjRecordSet.Close()
            mobjRecordSet = Nothing
        End If

        SQL = ""
        SQL += "SELECT"
        SQL += " キー１,翻訳１,翻訳２"
        SQL += " FROM"
        ' The category list comes from a different view per benefit type; both are read as キー１ =
        ' ID, 翻訳１ = name, 翻訳２ = amount.
        If gSystemMode = CDS.GiveMoneyType.定額給付金 Then
            SQL += " v項目名_定額給付額区分"
        Else
            SQL += " v項目名_子育て給付金区分"
        End If
        SQL += " ORDER BY キー１"
        is戻り値 = データ抽出(SQL, mobjRecordSet)
        i = -1
        ' ReDim to -1 empties the array so nothing from an earlier call survives; each row then
        ' grows it by one with Preserve, so i tracks the new upper index.
        ReDim 給付金区分Info(i)
        If is戻り値 = True Then
            Do Until mobjRecordSet.EOF
                i = 給付金区分Info.GetUpperBound(0) + 1
                ReDim Preserve 給付金区分Info(i)
                給付金区分Info(i).区分ID = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー１").Value)
                給付金区分Info(i).区分名称 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                給付金区分Info(i).区分金額 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("翻訳２").Value)
                mobjRecordSet.MoveNext()
            Loop
            mobjRecordSet = Nothing
        Else
            ' Only this lookup aborts the method on failure; the reason lookups below just leave
            ' their share of dFubiData empty.
            ErrorMSG = "給付金区分情報が取得できませんでした"
            Return is戻り値
        End If

        i = -1
        ReDim dFubiData(i)        '不備理由配列
        If chkFubi.Checked = True Then
            '不備理由
            SQL = "SELECT '5' AS 状態, キー1, 翻訳1 FROM v項目名_不備理由 "
            SQL += "ORDER BY 状態, キー1"
            is戻り値 = データ抽出(SQL, mobjRecordSet)
            If is戻り値 = True Then
                Do Until mobjRecordSet.EOF
                    i = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(i)      '配列の要素をひとつ増やす
                    dFubiData(i).状態フラグ = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("状態").Value, 0)
                    dFubiData(i).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(i).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)
                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet = Nothing
            End If

            '振込み障害理由
            SQL = "SELECT '8' AS 状態, キー1, 翻訳1 FROM v項目名_振込み障害理由 "
            SQL += "ORDER BY 状態, キー1"
            is戻り値 = データ抽出(SQL, mobjRecordSet)
            If is戻り値 = True Then
                Do Until mobjRecordSet.EOF
                    i = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(i)      '配列の要素をひとつ増やす
                    dFubiData(i).状態フラグ = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("状態").Value, 0)
                    dFubiData(i).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(i).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)
                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet = Nothing
            End If
        End If

        ' Return reasons are added after the others and match households in status 8 (出力不備理由 is
        ' then the 振込み障害理由), so with both boxes checked they win over the transfer reasons.
        If chkKumi.Checked = True Then
            '組戻し理由
            SQL = "SELECT キー1, 翻訳1 FROM v項目名_組戻し理由 "
            SQL += "ORDER BY キー1"
            is戻り値 = データ抽出(SQL, mobjRecordSet)
            If is戻り値 = True Then
                Do Until mobjRecordSet.EOF
                    i = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(i)      '配列の要素をひとつ増やす
                    ' The return-reason view supplies no status column, so 8 is assigned directly.
                    dFubiData(i).状態フラグ = 8
                    dFubiData(i).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(i).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)
                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet = Nothing
            End If
        End If

        '給付情報の抽出
        SQL = ""
        SQL += "SELECT "
        ' TOP is applied in the query's ORDER BY order and sits before the branch, so it limits
        ' barcode lookups too.
        If chk60.Checked = True Then
            SQL += "TOP 60 "    '60件指定
        End If
        '2012-03-19 見直し対応
        '----------------------
        SQL += " [定額給付情報].[種別コード],[定額給付情報].[国籍区分],[定額給付情報].[世帯コード],"
        SQL += " [定額給付情報].[代表者番号],[定額給付情報].[バーコード],[定額給付情報].[申請者番号],"
        SQL += " [定額給付情報].[支給番号],[定額給付情報].[状態フラグ],[定額給付情報].[審査日時],"
        ' Picks the reason column that matches the record's state, e.g. status 8 with 振込み結果 '1'
        ' yields 振込み障害理由; every other combination gives NULL.
        SQL += " (CASE "
        SQL += " WHEN 状態フラグ = 5 AND 審査結果 = '1' THEN 不備理由"
        SQL += " WHEN 状態フラグ = 8 AND 振込み結果 = '1' THEN 振込み障害理由"
        SQL += " ELSE NULL END) AS 出力不備理由, "
        SQL += " [定額給付情報].[送付番号],[定額給付情報].[再送付番号],"
        SQL += " [個人情報].[個人番号],"
        SQL += " (CASE "
        ' An empty string counts as missing, so the kana name is used both when the kanji name is
        ' NULL and when it is ''.
        SQL += " WHEN 漢字氏名 IS NOT NULL AND 漢字氏名 <> '' THEN 漢字氏名"
        SQL += " ELSE カナ氏名 END) AS 氏名, [個人情報].[カナ氏名], [個人情報].[通称名漢字],"
        '2016-07-08 見直し対応
        '----------------------
        If dJititaiData.市区町村名 = "市川市" Then
            SQL += " dbo.ASFN_日付変換([個人情報].[生年月日],'ggyy/MM/dd',2) as 生年月日,"
        ElseIf dJititaiData.市区町村名 = "富士宮市" Then
            SQL += " dbo.ASFN_日付変換([個人情報].[生年月日],'gggyy年MM月dd日',2) as 生年月日,"
        Else
            SQL += " dbo.ASFN_日付変換([個人情報].[生年月日],'gggyy年MM月dd日',0) as 生年月日,"
        End If
        '2014-01-31 見直し対応
        '----------------------
        SQL += " dbo.ASFN_日付変換([個人情報].[生年月日],'yyyy年M月d日',0) as 生年月日西暦,"
        SQL += " [個人情報].[生年月日] as 生年月日値,"
        SQL += " [個人情報].[続柄コード],[個人情報].[続柄名],dbo.ASFN_性別([個人情報].[性別]) as 性別,"
        SQL += " [個人情報].[電話番号],"
        SQL += " (CASE "
        ' All four address CASEs test the same columns in the same order, so postal code, address
        ' code and both lines always come from one source: the send-to address if 送付先住所１ is
        ' filled, else the moved-to address, else the current one.
        SQL += " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先郵便番号"
        SQL += " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先郵便番号"
        SQL += " ELSE 現住所郵便番号 END) AS 郵便番号, "
        SQL += " (CASE "
        SQL += " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所コード"
        SQL += " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所コード"
        SQL += " ELSE 現住所住所コード END) AS 住所コード, "
        SQL += " (CASE "
        SQL += " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所１"
        SQL += " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所１"
        SQL += " ELSE 現住所１ END) AS 住所１, "
        SQL += " (CASE "
        SQL += " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所２"
        SQL += " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所２"
        SQL += " ELSE 現住所２ END) AS 住所２, "
        SQL += " [個人情報].[定額給付額区分],[個人情報].[子育て給付金フラグ],"
        SQL += " [個人情報].[国籍区分] AS 個人国籍区分,"
        SQL += " [個人情報].[消除事由コード],[個人情報].[異動先住所１],[個人情報].[異動先自治体コード],"
        SQL += " [個人情報].[現住所郵便番号],[個人情報].[現住所１],[個人情報].[現住所２],"
        SQL += " [個人情報].[生年月日] as 生年月日値 "

        ' The thirteen 加算項目 columns are selected only in 定額給付金 mode.
        If gSystemMode = CDS.GiveMoneyType.定額給付金 Then
            SQL += ",[個人情報].[加算項目０１],[個人情報].[加算項目０２],[個人情報].[加算項目０３],[個人情報].[加算項目０４],"
            SQL += " [個人情報].[加算項目０５],[個人情報].[加算項目０６],[個人情報].[加算項目０７],[個人情報].[加算項目０８],"
            SQL += " [個人情報].[加算項目０９],[個人情報].[加算項目１０],[個人情報].[加算項目１１],[個人情報].[加算項目１２],"
            SQL += " [個人情報].[加算項目１３]"
        End If

        ' Adds municipality-specific columns; for 市川市 the current address is aliased as 基準日住所１/２,
        ' so code reading those names finds values there as well.
        Select Case dJititaiData.市区町村名
            '佐倉市
            Case "佐倉市"
                SQL += ",[個人情報].[扶養主フラグ],[個人情報].[被扶養者フラグ],[個人情報].[本世帯コード]"
                SQL += ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                SQL += ",[個人情報].[基準日住所１],[個人情報].[基準日住所２] "
            Case "富士宮市"
                SQL += ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                SQL += ",[個人情報].[基準日住所１],[個人情報].[基準日住所２] "
                SQL += ",[個人情報].[英字氏名] "

            Case "船橋市"
                SQL += ",[個人情報].[本世帯コード]"
                SQL += ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                SQL += ",[個人情報].[基準日住所１],[個人情報].[基準日住所２] "
                SQL += ",[個人情報].[通称名カナ],[個人情報].[英字氏名],[個人情報].[氏名利用区分] "
            Case "市川市"
                SQL += ",[個人情報].[申請書整理番号],[個人情報].[課税状況] "
                SQL += ",[個人情報].[現住所１] AS 基準日住所１,[個人情報].[現住所２] AS 基準日住所２ "
        End Select

        SQL += " FROM"
        '2012-03-19 ビューの結合をはずす。
        '2012-07-31 業務統合マスタとのリンク
        SQL += " 定額給付情報 INNER JOIN " & 受給者ＤＢ物理名 & "個人情報"
        SQL += " ON 定額給付情報.世帯コード = " & 受給者ＤＢ物理名 & "個人情報.世帯コード"
        ' An empty barcode selects a batch by screen conditions; otherwise only the record with
        ' that barcode is fetched.
        If pバーコード = "" Then
            SQL += " WHERE ("
            SQL += " ([定額給付情報].[種別コード] = " & gSystemMode & ") "
            ' Household code '0' and households with no members are excluded.
            SQL += " AND ([定額給付情報].[世帯コード] <> '0')"
            SQL += " AND ([定額給付情報].[世帯人数] > 0)"
            SQL += " AND ("
            '状態フラグ
            If chk1_1.Checked = True Then
                SQL1 = " ([定額給付情報].[状態フラグ] = 2"
                SQL1 += " AND [定額給付情報].[返戻日] >= " & CDB.To日付型(d開始日)
                SQL1 += " AND [定額給付情報].[返戻日] <= " & CDB.To日付型(d終了日) & ")"
                SQL += SQL1
            End If
            If chk1_2.Checked = True Then
                ' With chk1_2 and chk1_4 checked, for example, this yields "(status 5 …) OR
                ' (status 1)", the first clause getting no prefix.
                If SQL1 <> "" Then SQL += " OR "
                SQL2 = " ([定額給付情報].[状態フラグ] = 5 AND [定額給付情報].[審査結果] = 1"
                SQL2 += " AND [定額給付情報].[審査日] >= " & CDB.To日付型(d開始日)
                SQL2 += " AND [定額給付情報].[審査日] <= " & CDB.To日付型(d終了日) & ")"
                SQL += SQL2
            End If
            If chk1_3.Checked = True Then
                If SQL1 <> "" Or SQL2 <> "" Then SQL += " OR "
                SQL3 = " ([定額給付情報].[状態フラグ] = 8 AND [定額給付情報].[振込み結果] = 1"
                SQL3 += " AND [定額給付情報].[振込み日] >= " & CDB.To日付型(d開始日)
                SQL3 += " AND [定額給付情報].[振込み日] <= " & CDB.To日付型(d終了日) & ")"
                SQL += SQL3
            End If
            If chk1_4.Checked = True Then
                If SQL1 <> "" Or SQL2 <> "" Or SQL3 <> "" Then SQL += " OR "
                SQL4 = " ([定額給付情報].[状態フラグ] = 1)"
                SQL += SQL4
            End If
            If chk1_5.Checked = True Then
                If SQL1 <> "" Or SQL2 <> "" Or SQL3 <> "" Or SQL4 <> "" Then SQL += " OR "
                SQL5 = " ([定額給付情報].[状態フラグ] = 3"
                SQL5 += " AND [定額給付情報].[再発送日] >= " & CDB.To日付型(d開始日)
                SQL5 += " AND [定額給付情報].[再発送日] <= " & CDB.To日付型(d終了日) & ")"
                SQL += SQL5
            End If
            ' Closes the status group and opens the nationality group only when a status clause
            ' exists; with no status box checked, the nationality clauses sit directly inside the
            ' group opened above.
            If SQL1 <> "" Or SQL2 <> "" Or SQL3 <> "" Or SQL4 <> "" Or SQL5 <> "" Then SQL += ") AND ("
            '国籍区分
            If chk2_1.Checked = True Then
                SQL6 = " ([定額給付情報].[国籍区分] = 0) "
                SQL += SQL6
            End If
            If chk2_2.Checked = True Then
                If SQL6 <> "" Then SQL += " OR "
                SQL7 = " ([定額給付情報].[国籍区分] = 1) "
                SQL += SQL7
            End If
            If dJititaiData.市区町村コード <> "" Then
                If chk3_1.Checked = True Then
                End If
                If chk3_2.Checked = True Then
                End If
            End If
            ' Closes the last open group and the WHERE clause's outer parenthesis, so status and
            ' nationality groups end up joined by AND.
            SQL += "))"

            ' In 定額給付金 mode 越谷市 also keeps people whose relationship name is 世帯主 outside
            ' categories 1–2, 佐倉市 accepts 1–3, 市川市 adds no category condition, and all others
            ' accept 1–2; 子育て mode filters on 子育て給付金フラグ instead.
            If gSystemMode = CDS.GiveMoneyType.定額給付金 Then
                Select Case dJititaiData.市区町村名
                    Case "越谷市"
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR [個人情報].[続柄名] = '世帯主') "
                    Case "佐倉市"
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2','3')) "
                    Case "市川市"

                    Case Else
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2')) "
                End Select
            ElseIf gSystemMode = CDS.GiveMoneyType.子育て給付金 Then
                SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2')) "
            End If

            '送付番号の位置づけ
            RePrint = False
            If chkADD.Checked = True Then
                SQL += " AND [定額給付情報].[送付番号] IS NULL "
            Else
                '範囲指定
                If txtPNo1.Text.Trim <> "" And txtPNo2.Text.Trim <> "" Then
                    RePrint = True
                    '送付番号の0指定でないとき、NULLレコードは対象外とする
                    If txtPNo1.Text.Trim = "0" And txtPNo2.Text.Trim = "0" Then

                    Else
                        SQL += " AND [定額給付情報].[送付番号] IS NOT NULL "
                        ' Val reads the leading number of the text, e.g. "12a" becomes 12 and
                        ' non-numeric text becomes 0, so a number always reaches the SQL; both
                        ' bounds are inclusive.
                        SQL += " AND ([定額給付情報].[送付番号] >= " & Val(txtPNo1.Text.Trim)
                        SQL += " AND [定額給付情報].[送付番号] <= " & Val(txtPNo2.Text.Trim) & ")"
                    End If
                Else
                    If txtPNo1.Text.Trim <> "" Then
                        RePrint = True
                        SQL += " AND [定額給付情報].[送付番号] IS NOT NULL "
                        SQL += " AND [定額給付情報].[送付番号] >= " & Val(txtPNo1.Text.Trim)
                    End If
                    If txtPNo2.Text.Trim <> "" Then
                        RePrint = True
                        SQL += " AND [定額給付情報].[送付番号] IS NOT NULL "
                        SQL += " AND [定額給付情報].[送付番号] <= " & Val(txtPNo2.Text.Trim)
                    End If
                End If
            End If

            '2016-11-02 見直し対応
            '----------------------
            SQL += " ORDER BY [定額給付情報].[支給番号], "

            SQL += 受給者ＤＢ物理名 & "[個人情報].[世帯コード], "

            Select Case dJititaiData.市区町村名
                Case "市川市"
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[申請書整理番号], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[生年月日], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[個人番号]"
                Case Else
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[続柄コード], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[生年月日], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[個人番号]"
            End Select
            '----------------------

        Else
            SQL += " WHERE ("
            SQL += " ([定額給付情報].[種別コード] = " & gSystemMode & ") "
            ' Single quotes are doubled so the barcode stays one literal; this branch ignores
            ' dates, nationality and sending numbers but accepts every status the batch branch can
            ' select.
            SQL += " AND ([定額給付情報].[バーコード] ='" & Replace(pバーコード, "'", "''") & "')"
            SQL += " AND ([定額給付情報].[状態フラグ] = 1 OR [定額給付情報].[状態フラグ] = 2"
            SQL += " OR [定額給付情報].[状態フラグ] = 3"
            SQL += " OR ([定額給付情報].[状態フラグ] = 5 AND [定額給付情報].[審査結果] = 1)"
            SQL += " OR ([定額給付情報].[状態フラグ] = 8 AND [定額給付情報].[振込み結果] = 1)))"
            If gSystemMode = CDS.GiveMoneyType.定額給付金 Then
                Select Case dJititaiData.市区町村名
                    Case "越谷市"
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR [個人情報].[続柄名] = '世帯主') "
                    Case "佐倉市"
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2','3')) "
                    Case "市川市"

                    Case Else
                        SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2')) "
                End Select
            ElseIf gSystemMode = CDS.GiveMoneyType.子育て給付金 Then
                SQL += " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2')) "
            End If

            ' Without 支給番号 first, barcode results are ordered by household (or 申請書整理番号 for 市川市),
            ' birth date and person number.
            SQL += " ORDER BY "

            Select Case dJititaiData.市区町村名
                Case "市川市"
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[申請書整理番号], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[生年月日], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[個人番号]"
                Case Else
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[世帯コード], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[続柄コード], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[生年月日], "
                    SQL += 受給者ＤＢ物理名 & "[個人情報].[個人番号]"
            End Select

        End If

        i = -1
        ' dKyuufuData is emptied and not grown here, so i evaluates to 0 on every row; after the
        ' loop i is -1 only if the query returned no row.
        ReDim dKyuufuData(i)
        ' 1800 replaces データ抽出's default timeout of 30 for this larger joined query.
        is戻り値 = データ抽出(SQL, mobjRecordSet, 1800)
        If is戻り値 = True Then
            With mobjRecordSet
                Do Until .EOF
                    i = UBound(dKyuufuData) + 1
                    If i > 0 Then
                        Exit Do
                    End If
                    .MoveNext()
                Loop
            End With
        End If
        ' A failed query and an empty result end the same way: the message is cleared, ErrorMSG
        ' set and False returned.
        If is戻り値 = False Or i = -1 Then
            ErrorMSG = "該当する給付情報が取得できませんでした"
            job_msg.Text = ""
            is戻り値 = False
            Return is戻り値
        End If

        Return is戻り値
    End Function

    '---------------------------------------------------------------------------
    ' 処理名称 : データ抽出処理
    '---------------------------------------------------------------------------
    Private Function データ抽出(ByVal strSql As String, _
                                    ByRef objRecordSet As ADODB.Recordset, _
                                    Optional ByVal intCommandTimeout As Integer = 30) As Boolean

        ' 戻り値
        Dim is戻り値 As Boolean = False

        ' RsSelect hands the recordset back through the ByRef parameter, so the caller's variable
        ' receives it.
        With gobjDB
            'データ抽出
            is戻り値 = .RsSelect(strSql, objRecordSet, intCommandTimeout)

            'エラー内容を保持
            If is戻り値 = False Then
                ' Set only on failure; a successful query leaves any earlier text in place.
                mstrエラー内容 = .エラー内容
            End If
        End With

        Return is戻り値
    End Function

    '---------------------------------------------------------------------------
    ' 処理名称 : 続柄コード情報取得
    '---------------------------------------------------------------------------
    Private Function 続柄コード情報取得() As Boolean
        Dim adoRs As ADODB.Recordset = Nothing

        ' SQL文
        Dim SQL1 As String

        ' 戻り値
        Dim is戻り値 As Boolean = False

        'データの件数を変数にセット
        Dim i As Integer

        is戻り値 = False

        SQL1 = ""
        SQL1 += "SELECT"
        SQL1 += " キー１"
        SQL1 += " FROM"
        SQL1 += " v項目名_続柄"
        ' Only relationship entries with 属性２ = '2' are loaded, in key order.
        SQL1 += " WHERE 属性２ = '2'"
        SQL1 += " ORDER BY キー１"
        is戻り値 = データ抽出(SQL1, adoRs)

        ' Emptied first, so when the query fails d続柄コード stays empty and False is returned.
        ReDim d続柄コード(-1)
        If is戻り値 = True Then
            Do Until adoRs.EOF()
                i = UBound(d続柄コード) + 1
                ReDim Preserve d続柄コード(i)
                ' Codes are stored as strings, so any comparison against them must use the same
                ' string form.
                d続柄コード(i) = gobjDBRelate.GetDBString(adoRs.Fields("キー１").Value)
                adoRs.MoveNext()
            Loop
        End If

        Return is戻り値
    End Function

End Class
