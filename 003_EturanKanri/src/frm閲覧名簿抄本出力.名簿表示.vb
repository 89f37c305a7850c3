Imports ADODB

Imports Microsoft.Office.Interop

Imports iClassLibrary

Partial Public Class frm閲覧名簿抄本出力
    Inherits frmベース

    ''' <summary>
    ''' Base date (d_stan) of the first extracted row; 検索結果表示 sets it and システム内基準日確認 compares it
    ''' with today before output, so an empty value means nothing was extracted.
    ''' </summary>
    Private m抽出済みデータ基準日 As String

    Friend WithEvents txtTime As System.Windows.Forms.TextBox

#Region "名簿表示"

    ''' <summary>
    ''' Adds one grid row for a ledger entry and advances intRow, so repeated calls fill consecutive
    ''' rows. The move date and reason are chosen from four sources (resident register, two
    ''' election-board moves, move-out) by taking the lowest priority code.
    ''' </summary>
    Private Sub 一件表示(ByVal str名簿登録日 As String,
                        ByRef intRow As Integer,
                        ByRef obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳)

        Dim str異動事由 As String = ""
        Dim strDate As String = ""
        Dim str優先 As String
        Dim str異動日 As String = ""

        str優先 = ""
        With dgv名簿
            .Rows.Add()
        End With

        dgv名簿.Item(1, intRow).Value = obj選挙人台帳.カナ氏名

        dgv名簿.Item(3, intRow).Value = obj選挙人台帳.性別名

        strDate = C日付.日付変換(obj選挙人台帳.生年月日, "yyyyMMdd", "yyyy/MM/dd")
        dgv名簿.Item(4, intRow).Value = C日付.和暦変換(strDate)

        dgv名簿.Item(5, intRow).Value = obj選挙人台帳.現住所１


        str異動日 = obj選挙人台帳.住基異動日
        str異動事由 = obj選挙人台帳.住基異動事由名
        ' Example: a blank resident-register priority becomes "ZZZ"; a board priority of "05" is
        ' less than "ZZZ", so the board date and reason replace it. Comparisons are strict, so on
        ' a tie the earlier source is kept.
        str優先 = 異動優先順最低値(obj選挙人台帳.住基異動事由優先順)

        If 異動優先順最低値(obj選挙人台帳.選管異動事由１優先順) < str優先 Then
            str異動日 = obj選挙人台帳.選管異動日１
            str異動事由 = obj選挙人台帳.選管異動事由１名
            str優先 = obj選挙人台帳.選管異動事由１優先順
        End If
        If 異動優先順最低値(obj選挙人台帳.選管異動事由２優先順) < str優先 Then
            str異動日 = obj選挙人台帳.選管異動日２
            str異動事由 = obj選挙人台帳.選管異動事由２名
            str優先 = obj選挙人台帳.選管異動事由２優先順
        End If
        '転出者の異動日＜＞異動事由が転出以外の時は転出者の異動日とする
        If 異動優先順最低値(obj選挙人台帳.転出異動事由優先順) < str優先 Then
            str異動日 = obj選挙人台帳.転出異動日
            str異動事由 = obj選挙人台帳.転出異動事由名
            str優先 = obj選挙人台帳.転出異動事由優先順
        End If

        strDate = C日付.日付変換(str異動日, "yyyyMMdd", "yyyy/MM/dd")

        intRow += 1

    End Sub


    ''' <summary>
    ''' 名簿を表示します。
    ''' </summary>
    ''' <param name="str名簿登録日"></param>
    ''' <param name="obj選挙人台帳配列"></param>
    ''' <remarks></remarks>
    Private Sub 名簿表示(ByVal str名簿登録日 As String, ByRef obj選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳)

        Dim intRow As Integer = 0
        Dim i As Integer

        With dgv名簿
        End With

        ' Rows are written in array order, starting at grid row 0.
        For i = 0 To obj選挙人台帳配列.GetLength(0) - 1
            一件表示(str名簿登録日, intRow, obj選挙人台帳配列(i))
        Next

        With dgv名簿
        End With
    End Sub

    Private Function 異動優先順最低値(ByVal str異動優先順 As String) As String

        ' A blank priority becomes "ZZZ", which sorts after codes made of digits, so a source with
        ' no priority never wins the comparison in 一件表示.
        If str異動優先順.Trim = "" Then
            str異動優先順 = "ZZZ"
        End If

        Return str異動優先順

    End Function


#End Region

#Region "SQL/抽出"

    ''' <summary>
    ''' Runs the ledger search for one ward. In limited-count mode a COUNT query runs first, so a
    ''' search with no matches skips the full SELECT. Timings for both queries are collected in
    ''' txtTime.
    ''' </summary>
    Private Function 検索実行(ByVal str行政区CD As String, ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳) As C抄本抽出

        Dim bln遷移種別 As Boolean = True
        Dim str抽出条件 As String = ""
        Dim objCom選挙人台帳 As C選挙人台帳管理
        Dim strSQL As String
        Dim strSQL_比較 As String = ""
        Dim int台帳ＤＢ番号 As Integer = 1
        Dim int名簿種別 As m名簿種別 = m名簿種別.通常選挙
        Dim strWork As String = ""
        objCom選挙人台帳 = New C選挙人台帳管理
        Dim str台帳ＤＢ名 As String = objCom選挙人台帳(int台帳ＤＢ番号)
        Dim str条件 As String = ""
        Dim obj抄本抽出 As New C抄本抽出

        strSQL = ""

        マウスポインタ設定(True)
        Me.Refresh()

        If opt抽出人数_限定あり.Checked = True Then
            strSQL = SQL名簿データ検索(str台帳ＤＢ名, str行政区CD, obj選挙人台帳, True)

            strSQL_比較 &= " count st" & Now.ToString("mm:ss fffff")
            bln遷移種別 = obj抄本抽出.データ検索(strSQL, "", False)
            strSQL_比較 &= " count ed" & Now.ToString("mm:ss fffff")

            If bln遷移種別 = True Then
                ' The requested output count is copied onto the extraction only in limited mode,
                ' together with the count result.
                obj抄本抽出.出力件数 = obj選挙人台帳.出力件数
                If obj抄本抽出.該当件数 <= 0 Then
                    str抽出条件 = "該当者なし"
                End If
            End If
        End If

        ' The full SELECT runs only when the count step was skipped, or when it succeeded and
        ' found at least one match.
        If bln遷移種別 = False OrElse str抽出条件 <> "" Then
        Else

            strSQL = SQL名簿データ検索(str台帳ＤＢ名, str行政区CD, obj選挙人台帳, False)
            strSQL_比較 &= " select st" & Now.ToString("mm:ss fffff")
            bln遷移種別 = obj抄本抽出.データ検索(strSQL, "", False)
            strSQL_比較 &= " select ed" & Now.ToString("mm:ss fffff")
            txtTime.Text = strSQL_比較
        End If

        ' The extraction object is returned on every path, including errors, so callers must check
        ' HasRow before using it.
        If bln遷移種別 = False Then
            str抽出条件 = "名簿データの検索でエラーが発生しました。"
            str抽出条件 = mdlメイン.メッセージ編集(str抽出条件, obj抄本抽出.エラー内容)
            マウスポインタ設定(False)
            mdlメイン.メッセージ表示_エラー(str抽出条件, "")
        Else
            If obj抄本抽出.HasRow = False Then
                str抽出条件 = "該当者なし"
            End If
            If str抽出条件 <> "" Then
                マウスポインタ設定(False)
                mdlメイン.メッセージ表示_情報(str抽出条件, "")
            Else
            End If
        End If

        Return obj抄本抽出

    End Function


    ''' <summary>
    ''' Stores who output what: the application date and number of this form, the process code and
    ''' the query used for the extraction. It returns False when registration fails.
    ''' </summary>
    Private Function 出力記録登録(ByVal pProcess As enmProcess, _
                            ByVal w抽出 As C抄本抽出) As Boolean

        Dim bln As Boolean
        Dim str As String = ""
        Dim obj出力記録 As New C出力記録管理
        Dim st出力記録 As New C出力記録管理.st出力記録

        st出力記録.申請日 = 申請日
        st出力記録.申請連番 = 申請連番
        st出力記録.出力画面名 = "閲覧名簿抄本出力"
        ' The "d" format writes the enum's numeric value, not its name.
        st出力記録.出力処理CD = pProcess.ToString("d")
        st出力記録.抽出クエリ = w抽出.抽出クエリ

        bln = obj出力記録.登録(st出力記録)
        If bln = False Then
            str = "出力記録の登録でエラーが発生しました。"
            str &= vbCrLf & "(" & obj出力記録.エラー内容 & ")"
            mdlメイン.メッセージ表示_エラー(obj出力記録.エラー内容, "")
        End If

        Return bln

    End Function

#End Region
    ''' <summary>
    ''' Searches the register chosen by int台帳ＤＢ番号 and, for 名簿一覧データ抽出, fills the grid. It returns
    ''' False only when an exception is thrown; a failed search shows its message but still returns
    ''' True.
    ''' </summary>
    Private Function _名簿データ表示(ByVal int台帳ＤＢ番号 As Integer, _
                             ByVal str行政区CD As String, _
                             ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳, _
                             ByVal str出力先フォルダ As String, _
                             ByVal int名簿種別 As m名簿種別, _
                             ByVal int処理 As m処理) As Boolean

        Dim bln As Boolean = False
        Dim obj選挙人台帳管理 As C選挙人台帳管理
        Dim str As String = ""
        obj選挙人台帳管理 = New C選挙人台帳管理
        Dim str台帳ＤＢ名FKU As String = obj選挙人台帳管理(int台帳ＤＢ番号)
        ' IIf returns Object, hence the ToString call.
        Dim strTitle As String = IIf(int名簿種別 = m名簿種別.通常選挙, "選挙人名簿抄本", "投票人名簿抄本").ToString
        Dim strSQL As String
        Dim obj抽出 As C抽出

        Try

            strSQL = SQL名簿データ検索(str台帳ＤＢ名FKU, str行政区CD, obj選挙人台帳, False)

            obj抽出 = New C抽出
            With obj抽出

                If .データ検索(strSQL, "", False) = False Then
                    str = strTitle & "データの取得でエラーが発生しました。"
                    str = mdlメイン.メッセージ編集(str, .エラー内容)
                    mdlメイン.メッセージ表示_エラー(str, "")
                Else

                    ' Only 名簿一覧データ抽出 touches the grid; the discard and list cases do nothing here.
                    Select Case int処理
                        '名簿一覧登録者情報データ抽出
                        Case m処理.名簿一覧データ抽出

                            '名簿一覧データ抽出
                            検索結果表示(obj抽出)

                        Case m処理.名簿一覧破棄, m処理.名簿一覧
                    End Select

                End If
            End With

            bln = True

        Catch ex As Exception
            mdlメイン.メッセージ表示_エラー(ex.Message, "")
        End Try

        Return bln

    End Function

    ''' <summary>
    ''' Debug timing of three passes over the recordset: a full scan, a jump by Move(n) and a second
    ''' full scan.
    ''' </summary>
    Private Sub jikken(ByVal obj抽出 As C抽出)

        Dim lst位置 As New List(Of Integer)
        Dim intCount As Integer
        Dim lstFields As New List(Of ADODB.Fields)

        intCount = 0
        lst位置.Clear()

        Dim int前位置 As Integer
        Dim intIndex As Integer
        Dim int位置 As Integer

        With obj抽出
            Debug.WriteLine(Now.ToString("mm:ss fff") & " 全件初回スタ－ト")
            Do Until .EOF()
                intCount += 1
                ' Positions are recorded every 10000 rows. Example: with 25000 rows the list holds
                ' 2, 10002 and 20002, so the Move loop steps by 10001 and then 10000.
                If intCount Mod 10000 = 1 Then lst位置.Add(intCount + 1)
                .MoveNext()
            Loop
            Debug.WriteLine(Now.ToString("mm:ss fff") & " 全件初回エンド" & intCount.ToString)

            Debug.WriteLine(Now.ToString("mm:ss fff") & " Move(n) スタ－ト")
            .MoveFirst()
            int前位置 = 1
            For intIndex = 1 To lst位置.Count - 1
                int位置 = lst位置(intIndex)
                .Move(int位置 - int前位置)
                int前位置 = int位置
            Next
            Debug.WriteLine(Now.ToString("mm:ss fff") & " Move(n) エンド")

            Debug.WriteLine(Now.ToString("mm:ss fff") & " 全件スタ－ト")
            .MoveFirst()
            Do Until .EOF()
                intCount += 1
                .MoveNext()
            Loop
            Debug.WriteLine(Now.ToString("mm:ss fff") & " 全件エンド" & intCount.ToString)
        End With

    End Sub

    Private Sub 検索結果表示(ByVal obj抽出 As C抽出)

        Dim dgvrow As DataGridViewRow
        Dim int出力 As Integer
        Dim i As Integer

        txt抽出結果人数.Text = ""
        int出力 = 0

        Dim str開始時間 As String = Now.ToString("hh:mm:ss ff")
        ' C均等 gets the match count and the requested count, and decides row by row which rows are
        ' shown.
        Dim obj均等 As New C均等(obj抽出.該当件数, obj抽出.出力件数)

        dgv名簿.Rows.Clear()

        m抽出済みデータ基準日 = ""
        ' Read before the loop, while the cursor is still on the first row.
        If obj抽出.HasRow = True Then
            m抽出済みデータ基準日 = obj抽出.FieldValue("d_stan")
        End If

        i = 0
        Do Until obj抽出.EOF()
            ' Is出力行 takes a 1-based row number, hence i + 1.
            If obj均等.Is出力行(i + 1) = True Then
                dgv名簿.Rows.Add()
                dgvrow = dgv名簿.Rows(dgv名簿.Rows.Count - 1)
                ' The header shows the display number, which counts only rows actually shown, not
                ' recordset rows.
                dgvrow.HeaderCell.Value = (dgv名簿.Rows.Count).ToString

                dgvrow.Cells(0).Value = obj抽出.FieldValue("d_kojin")   '個人番号
                dgvrow.Cells(1).Value = obj抽出.FieldValue("d_kana")
                dgvrow.Cells(2).Value = obj抽出.FieldValue("d_kanji")
                dgvrow.Cells(3).Value = obj抽出.FieldValue("性別名")
                Dim str生年月日 As String = icom_Win.Day_Conv(obj抽出.FieldValue("d_bday"), "W")
                dgvrow.Cells(4).Value = StrConv(str生年月日, VbStrConv.Wide)   '生年月日西暦

                dgvrow.Cells(5).Value = obj抽出.FieldValue("d_gad1") + obj抽出.FieldValue("d_gad2")
                If mDebug = True Then
                    dgvrow.Cells(5).Value = obj抽出.FieldValue("d_tou") & " " & obj抽出.FieldValue("d_pj") &
                                            " " & obj抽出.FieldValue("d_gyo") & " " & dgvrow.Cells(5).Value.ToString
                End If

                Dim strTmp As String = String.Empty

                Dim str異動情報 As st異動情報 = 最優先異動情報(obj抽出)

                Dim str異動先自治体名 As String = String.Empty
                Dim str異動先都道府県名 As String = String.Empty

                Dim str異動日１ As String = String.Empty
                Dim str異動日２ As String = String.Empty

                Dim st異動情報_転出 As st異動情報 = 異動情報_転出(obj抽出)

                ' Only move-out information is shown in the note column. Reason "13" shows the
                ' destination municipality and other reasons show the prefecture, the same rule
                ' doPDF uses.
                If st異動情報_転出.str異動事由 <> "" Then
                    strTmp = "転出："

                    If st異動情報_転出.str異動事由 = "13" Then
                        strTmp &= st異動情報_転出.str異動先自治体名
                    Else
                        strTmp &= st異動情報_転出.str異動先都道府県名
                    End If
                End If

                dgvrow.Cells(6).Value = strTmp

            End If
            i += 1
            obj抽出.MoveNext()
        Loop
        txtTime.Text &= " 表示：" & str開始時間 & " ～ " & Now.ToString("hh:mm:ss ff")
        ' Example: 12345 rows display as "12,345".
        txt抽出結果人数.Text = (dgv名簿.Rows.Count).ToString("#,##0")

    End Sub


#Region "SQL/選挙人台帳データ取得"

    ''' <summary>
    ''' Builds the ledger SELECT, or with bln件数取得 a COUNT over the same query. The ward code "0"
    ''' means all wards. The ORDER BY groups rows by ward, polling district and town, which doPDF
    ''' relies on for its page breaks.
    ''' </summary>
    Friend Function SQL名簿データ検索(ByVal str台帳ＤＢ名 As String,
                                ByVal str行政区CD As String,
                                ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳,
                                Optional bln件数取得 As Boolean = False) As String

        Dim int行数 As Integer
        Dim strOrder As String
        Dim strSX As String = ""
        Dim strWX As String = ""
        Dim strWhere As String = ""
        Dim strDｓ As String = ""
        Dim TbWk As String

        strOrder = ""
        int行数 = 0

        Dim str台帳 As String = ""

        TbWk = ""


        If opt名簿区分_通常選挙.Checked = True Then
            str台帳 = "E_SENDAI"
        Else
            str台帳 = "E_TOUDAI"
        End If


        ' The DB name is prepended as is, so it must carry its own trailing separator before the
        ' table name.
        str台帳 = str台帳ＤＢ名 & str台帳 & " AS d"

        ' In count mode the whole query becomes a derived table, and no ORDER BY is added because
        ' SQL Server does not allow one there without TOP.
        If bln件数取得 = True Then
            strSX &= "SELECT COUNT(*) As 抽出件数 FROM ("
        End If

        strSX &= "SELECT d.*"
        strSX &= ",s.c_data as 性別名"

        strSX &= ",z.c_data as 属性名"
        strSX &= ",t.c_data as 続柄名"
        strSX &= ",g.c_data as 行政区名"
        strSX &= ",tou.c_data as 投票区名"

        strSX &= ",c.c_data as 公称町名"
        strSX &= ",c.c_sdata as 公称町カナ"
        strSX &= ",j1.c_data as 転出異動事由名"
        strSX &= ",j2.c_data as 選管異動事由１名"
        strSX &= ",j3.c_data as 選管異動事由２名"
        strSX &= ",j4.c_data as 住基異動事由名"
        strSX &= ",j1.c_sb1 as 転出異動事由優先順"
        strSX &= ",j2.c_sb1 as 選管異動事由１優先順"
        strSX &= ",j3.c_sb1 as 選管異動事由２優先順"
        strSX &= ",j4.c_sb1 as 住基異動事由優先順"

        strSX &= ",k.h2 as 異動先自治体名"
        strSX &= ",k.h7 as 異動先都道府県名"

        strSX &= " FROM"

        mCom = New CIdo(opt名簿区分_通常選挙.Checked)
        TbWk &= "(SELECT"
        TbWk &= " *"

        ' The state flags are computed inside a derived table aliased d, so the WHERE clause below
        ' can filter on the aliases _DV, _11条 and the others.
        TbWk &= ", " & mCom.SqlField該当有無(CIdo.enmState._DV該当, "_DV") _
                      & ", " & mCom.SqlField該当有無(CIdo.enmState._11条該当, "_11条") _
                      & ", " & mCom.SqlField該当有無(CIdo.enmState._死亡該当, "_死亡者") _
                      & ", " & mCom.SqlField該当有無(CIdo.enmState._抹消者該当, "_抹消者") _
                      & ", " & mCom.SqlField該当有無(CIdo.enmState._転出者該当, "_転出者")

        TbWk &= " FROM " & str台帳
        TbWk &= ") as d"
        strSX &= TbWk

        strSX &= " LEFT JOIN vSENCOM_性別 as s ON d.d_sex = s.c_key"
        strSX &= " LEFT JOIN vSENCOM_選挙人属性 as z ON d.d_zok = z.c_key"
        strSX &= " LEFT JOIN vSENCOM_続柄 as t ON d.d_zokugaracd = t.c_key"
        strSX &= " LEFT JOIN vSENCOM_異動事由 as j1 ON d.d_outjiu = j1.c_key"
        strSX &= " LEFT JOIN vSENCOM_異動事由 as j2 ON d.d_sjiu1 = j2.c_key"
        strSX &= " LEFT JOIN vSENCOM_異動事由 as j3 ON d.d_sjiu2 = j3.c_key"
        strSX &= " LEFT JOIN vSENCOM_異動事由 as j4 ON d.d_jjiu = j4.c_key"
        strSX &= " LEFT JOIN vSENCOM_行政区 as g ON d.d_ku = g.c_key"
        strSX &= " LEFT JOIN vSENCOM_町丁目 as c ON d.d_maticd = c.c_key"
        strSX &= " LEFT JOIN vSENCOM_投票区 as tou ON d.d_tou = tou.c_key"

        strSX &= " LEFT JOIN KEN_add2 as k ON d.d_mjcd = k.h1"


        ' This condition always comes first, so every later condition can begin with " AND".
        strWX &= " d_tou <> ''"

        ' A specific ward is matched exactly; "0" only requires that a ward is set.
        If str行政区CD <> "0" Then
            strWX &= " AND d_ku = " + m管理.SqlString(str行政区CD)
        Else
            strWX &= " AND d_ku <> ''"
        End If


        strWX &= getStateCondition("_DV", obj選挙人台帳.抽出条件_DV, mobj閲覧申出データ.閲覧方法CD)
        strWX &= getStateCondition("_11条", obj選挙人台帳.抽出条件_11条, mobj閲覧申出データ.閲覧方法CD)

        If obj選挙人台帳.抽出条件_抹消者 = "0" Then
            strWX &= " AND _抹消者 = " & (enm該当._非該当).ToString("d")
        End If
        If obj選挙人台帳.抽出条件_死亡者 = "0" Then
            strWX &= " AND _死亡者 = " & (enm該当._非該当).ToString("d")
        End If
        If obj選挙人台帳.抽出条件_転出者 = "0" Then
            strWX &= " AND _転出者 = " & (enm該当._非該当).ToString("d")
        End If
        strWhere = getWhere(obj選挙人台帳)
        If strWhere <> "" Then
            strWX &= " AND " & strWhere
        End If

        ' Closes the COUNT wrapper opened above, or else sorts the full result.
        If bln件数取得 = True Then
            strOrder = ") AS a"
        Else
            strOrder = " ORDER BY d_ku, d_tou, d.d_maticd, d_bo, d_pj, d_gyo"
        End If

        ' Must run before the WHERE keyword is added, because get同一世帯 embeds the bare conditions
        ' in its WITH clause and replaces them with the household EXISTS test.
        If obj選挙人台帳.抽出条件_同一世帯の登録者 = "1" Then
            get同一世帯(TbWk, strSX, strWX)
        End If

        ' WHERE is added last, after any household rewrite has replaced strWX.
        strWX = " WHERE " & strWX


        Debug.WriteLine(strSX & strWX & strOrder)
        Return strSX & strWX & strOrder

    End Function


#End Region

End Class
