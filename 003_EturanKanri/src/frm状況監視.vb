' Shows a status-monitoring grid of benefit records, split by the two 国籍区分 values with a sum
' beside them. GetData runs four queries in a fixed order. First come status counts from 定額給付情報,
' then 辞退 people from 個人情報, then 返金 people from a join of both, and last the overall totals. These
' fill dUketukeData, dKensuu and dNinzuu, which ViewSpread then writes into spr状況. Load and cmd更新
' share one path: GetData, an error dialog on failure, and ViewSpread only on success. gSystemMode
' picks the 種別コード filter, the flag columns read, whether 人数 or 件数 is shown, and the button images.
Imports ADODB

Public Class frm状況監視
    Inherits EturanKanri.frm受付系画面ベース

#Region "定数定義"
    ''' <summary>
    ''' Caption of the error dialogs raised from Load and cmd更新.
    ''' </summary>
    Private Const cTitle As String = "状況監視印刷"
#End Region

#Region "変数定義"
    ''' <summary>
    ''' Database error detail copied in by データ抽出 when a query fails; GetData clears it first, and
    ''' when it stays empty the caller shows only ErrorMSG instead of the detailed exception dialog.
    ''' </summary>
    Protected mstrエラー内容 As String
    ''' <summary>
    ''' Receives each query's result in turn through データ抽出's ByRef parameter, so every GetData query
    ''' replaces the previous recordset and rows must be copied out before the next query runs.
    ''' </summary>
    Protected mobjRecordSet As ADODB.Recordset = Nothing
    Private dDMode As Integer '臨時給付かあえん把握用
    Private dPlace As String
    ''' <summary>
    ''' Overall totals per 国籍区分 from GetData's last query, where index 0 or 1 equals the category
    ''' value; dKensuu counts records and dNinzuu sums 世帯人数, and ViewSpread shows one or the other
    ''' depending on gSystemMode.
    ''' </summary>
    Private dKensuu(1) As Long
    Private dNinzuu(1) As Long
    ''' <summary>
    ''' One aggregated row. 状態 is the display code 0–14 chosen in GetData's SQL, not the raw 状態フラグ.
    ''' 状態フラグ is set to 10 only for 辞退 and 返金 rows and otherwise stays 0.
    ''' </summary>
    Private Structure st受付状況情報
        Dim 状態 As Integer
        Dim 国籍区分 As Integer
        Dim 状態フラグ As Integer
        Dim 件数 As Long
        Dim 人数 As Long
    End Structure
    Private d受付場所名(), d受付場所コード() As String
    ''' <summary>
    ''' User-facing text for the GetData step that failed; it is not cleared at the start of
    ''' GetData, but each failing path sets it before returning False.
    ''' </summary>
    Private ErrorMSG As String
    ''' <summary>
    ''' Grows by ReDim Preserve, one element per recordset row across GetData's first three queries;
    ''' an upper bound of -1 means empty.
    ''' </summary>
    Private dUketukeData() As st受付状況情報
#End Region

#Region "状況監視ＤＢ物理名設定"
    ''' <summary>
    ''' 受給者ＤＢ物理名設定
    ''' </summary>
    ''' <returns>ＤＢ名称</returns>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            ' Prefix for tables in the 受給者 database, so a database name X gives "X.dbo." and 個人情報
            ' can be read from it by a query run against another database.
            Return gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property
    ''' <summary>
    ''' 受付ＤＢ物理名設定
    ''' </summary>
    ''' <returns>ＤＢ名称</returns>
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property
#End Region

    Private Sub frm状況監視_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Era date and time are joined with no separator and followed by 現在; the label is set only
        ' here, so cmd更新 leaves it unchanged.
        Me.lbl日付.Text = _
            EturanKanri.C日付.和暦変換(Now(), "gy年M月d日") & C日付.和暦変換(Now(), "HH:mm") & "現在"

        ' On failure the grid is not filled, so it keeps whatever it showed before.
        If GetData() = False Then
            ' The detailed dialog is used only when データ抽出 captured a database error; otherwise the
            ' failure is an empty or invalid result described by ErrorMSG alone.
            If String.IsNullOrEmpty(Me.mstrエラー内容) Then
                Call ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Error)
            Else
                Call ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        ViewSpread()
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' データ取得
    ''' </summary>
    Private Function GetData() As Boolean
        ' Returns False at the first failing step with ErrorMSG set. The status rows must be read
        ' before the 辞退 and 返金 rows because dUketukeData is reset only before the first query and
        ' the later loops append to it.
        Dim ret As Boolean = False
        Dim cnt As Integer
        Dim sql As String = ""

        mstrエラー内容 = String.Empty

        sql = ""
        ' Each UNION branch maps 状態フラグ values onto display code 0–9 in 状態, using 審査結果 or 振込み結果
        ' where they split one flag. Code 0 covers flags 1 and 3, and because grouping is by 状態フラグ
        ' it can yield two rows per category, which ViewSpread adds together.
        sql = sql & "SELECT 0 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE ([状態フラグ] = 1 OR [状態フラグ] = 3)"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 1 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 2"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 2 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 4"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 3 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 5 AND 審査結果 = 0"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 4 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 5 AND 審査結果 = 1"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 5 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 6"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"
        sql = sql & " SELECT 6 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 7"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"

        sql = sql & " SELECT 7 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 8 AND [振込み結果] = 0"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"

        sql = sql & " SELECT 8 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 8 AND [振込み結果] = 1"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"
        sql = sql & " UNION"

        ' Code 9 reports 人数 as a literal 0, so only its 件数 carries a figure.
        sql = sql & " SELECT 9 AS [状態],[国籍区分],[状態フラグ],Count(*)AS[件数],0 AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [状態フラグ] = 9"
        sql = sql & " AND [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [国籍区分],[状態フラグ]"

        ' ReDim to -1 gives an empty array, so UBound + 1 below starts at index 0, and cnt stays
        ' -1 when no row comes back.
        cnt = -1
        ReDim dUketukeData(cnt)
        ret = データ抽出(sql, mobjRecordSet, 1800)
        If ret = True Then

            With mobjRecordSet
                Do Until (.EOF)
                    cnt = UBound(dUketukeData) + 1
                    ReDim Preserve dUketukeData(cnt)
                    dUketukeData(cnt).状態 = .Fields("状態").Value
                    ' A NULL 国籍区分 is stored as 0, which merges it into category 0.
                    dUketukeData(cnt).国籍区分 = IIf(IsDBNull(.Fields("国籍区分").Value), 0, .Fields("国籍区分").Value)
                    dUketukeData(cnt).件数 = IIf(IsDBNull(.Fields("件数").Value), 0, .Fields("件数").Value)
                    dUketukeData(cnt).人数 = IIf(IsDBNull(.Fields("人数").Value), 0, .Fields("人数").Value)
                    .MoveNext()
                Loop
            End With

        Else
            ErrorMSG = "受付状況情報が取得できませんでした"
        End If
        ' An empty first result fails the load even though the query itself succeeded.
        If ret = True And cnt = -1 Then
            ErrorMSG = "該当する受付状況情報がありませんでした"
            ret = False
        End If
        If ret = False Then
            Return False
        End If

        '辞退人数取得
        sql = ""
        ' Only modes 0 and 1 build a query; each reads the 辞退 flag column of its own benefit and
        ' counts people under display code 10.
        If gSystemMode = 0 Then
            sql = sql & " SELECT 10 AS [状態],[国籍区分],[定額給付辞退フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報"
            sql = sql & " WHERE [定額給付辞退フラグ] = 1"
            sql = sql & " GROUP BY [国籍区分],[定額給付辞退フラグ]"
        ElseIf gSystemMode = 1 Then
            sql = sql & " SELECT 10 AS [状態],[国籍区分],[子育て給付辞退フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報"
            sql = sql & " WHERE [子育て給付辞退フラグ] = 1"
            sql = sql & " GROUP BY [国籍区分],[子育て給付辞退フラグ]"
        End If
        ret = データ抽出(sql, mobjRecordSet, 1800)
        If ret = True Then

            With mobjRecordSet
                Do Until (.EOF)
                    cnt = UBound(dUketukeData) + 1
                    ReDim Preserve dUketukeData(cnt)
                    dUketukeData(cnt).状態 = .Fields("状態").Value
                    dUketukeData(cnt).国籍区分 = IIf(IsDBNull(.Fields("国籍区分").Value), 0, .Fields("国籍区分").Value)
                    ' Marks rows taken from 個人情報; 件数 is never assigned here and keeps its default
                    ' 0.
                    dUketukeData(cnt).状態フラグ = 10
                    dUketukeData(cnt).人数 = IIf(IsDBNull(.Fields("人数").Value), 0, .Fields("人数").Value)
                    .MoveNext()
                Loop
            End With

        Else
            ErrorMSG = "個人情報が取得できませんでした"
        End If
        If ret = False Then
            Return False
        End If
        '返金人数取得
        sql = ""
        If gSystemMode = 0 Then
            ' Codes 11–14 count people flagged for 返金 whose household's 状態フラグ is 10, 16, 17 or 18
            ' respectively; the join is on 世帯コード, so a person is counted once for each matching
            ' 定額給付情報 row.
            sql = sql & " SELECT 11 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [臨時給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 10"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 12 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [臨時給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 16"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 13 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [臨時給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 17"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 14 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [臨時給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 18"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[臨時給付返金フラグ]"
        ElseIf gSystemMode = 1 Then
            sql = sql & " SELECT 11 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [子育て給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 10"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 12 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [子育て給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 16"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 13 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [子育て給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 17"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ]"
            sql = sql & " UNION"
            sql = sql & " SELECT 14 AS [状態]," & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ],Count(*)AS[人数]"
            sql = sql & " FROM " & 受給者ＤＢ物理名 & "個人情報 INNER JOIN 定額給付情報"
            sql = sql & " ON " & 受給者ＤＢ物理名 & "個人情報.世帯コード = 定額給付情報.世帯コード"
            sql = sql & " WHERE [子育て給付返金フラグ] = 1"
            sql = sql & " AND 定額給付情報.[状態フラグ] = 18"
            sql = sql & " GROUP BY " & 受給者ＤＢ物理名 & "個人情報.[国籍区分],[子育て給付返金フラグ]"
        End If
        ret = データ抽出(sql, mobjRecordSet, 1800)
        If ret = True Then

            With mobjRecordSet
                Do Until (.EOF)
                    cnt = UBound(dUketukeData) + 1
                    ReDim Preserve dUketukeData(cnt)
                    dUketukeData(cnt).状態 = .Fields("状態").Value
                    dUketukeData(cnt).国籍区分 = IIf(IsDBNull(.Fields("国籍区分").Value), 0, .Fields("国籍区分").Value)
                    dUketukeData(cnt).状態フラグ = 10
                    dUketukeData(cnt).人数 = IIf(IsDBNull(.Fields("人数").Value), 0, .Fields("人数").Value)
                    ' 件数 copies 人数 so these rows show a figure in either display mode.
                    dUketukeData(cnt).件数 = dUketukeData(cnt).人数
                    .MoveNext()
                Loop
            End With

        Else
            ErrorMSG = "個人情報が取得できませんでした"
        End If
        If ret = False Then
            Return False
        End If

        '総数取得
        sql = ""
        ' Grouping by 国籍区分 makes each row fill the index of dKensuu and dNinzuu equal to its
        ' category, a NULL category counting as 0; any other category value fails the load.
        sql = sql & "SELECT [種別コード],[国籍区分],Count(*)AS[件数],Sum([世帯人数])AS[人数]"
        sql = sql & " FROM 定額給付情報"
        sql = sql & " WHERE [種別コード] = " & gSystemMode
        sql = sql & " GROUP BY [種別コード],[国籍区分]"
        sql = sql & " ORDER BY [国籍区分]"
        ret = データ抽出(sql, mobjRecordSet, 1800)
        ' Both totals are cleared before accumulating so a refresh does not add to the previous
        ' figures.
        cnt = -1
        Array.Clear(dKensuu, 0, dKensuu.Length)
        Array.Clear(dNinzuu, 0, dNinzuu.Length)
        If ret = True Then
            With mobjRecordSet
                Do Until (.EOF)
                    cnt = IIf(IsDBNull(.Fields("国籍区分").Value), 0, .Fields("国籍区分").Value)
                    ' An out-of-range category sets ret to False, but the loop still reads every
                    ' row and the function then returns False.
                    If cnt < 0 Or cnt > 1 Then
                        ErrorMSG = "国籍区分が不正な給付情報が存在します"
                        ret = False
                    Else
                        ' += allows several rows per index: a NULL-category group and a 0 group
                        ' both land in index 0 and add up.
                        dKensuu(cnt) += IIf(IsDBNull(.Fields("件数").Value), 0, .Fields("件数").Value)
                        dNinzuu(cnt) += IIf(IsDBNull(.Fields("人数").Value), 0, .Fields("人数").Value)
                    End If
                    .MoveNext()
                Loop
            End With
        Else
            ErrorMSG = "対象者数が取得できませんでした"
        End If
        Return ret
    End Function

    ''' <summary>
    ''' データ抽出
    ''' </summary>
    Private Function データ抽出(ByVal strSql As String, _
            ByRef objRecordSet As Recordset, _
            Optional ByVal intCommandTimeout As Integer = 30) _
            As Boolean

        ' Runs strSql through the shared gobjDB with the timeout in seconds; GetData passes 1800,
        ' and any other caller gets 30 by default.
        Dim objDB As CDB = gobjDB
        Dim bln As Boolean

        bln = objDB.RsSelect(strSql, objRecordSet, intCommandTimeout)
        If bln = False Then
            ' Keeps the database layer's error text so the caller can choose the detailed dialog.
            mstrエラー内容 = objDB.エラー内容
        End If

        objDB = Nothing

        Return bln
    End Function

    ''' <summary>
    ''' Zeroes the per-category cells, then writes each dUketukeData row to the cell given by its
    ''' display code and category. It also adds each row into dJyouhou for the sum position 2, and
    ''' finally writes the totals and the code 7 rates at position 15.
    ''' </summary>
    Private Sub ViewSpread()
        'スプレットの表示処理
        Dim i As Integer
        Dim dRate As Double
        ' Sums for position 2, indexed by display code 0–14.
        Dim dJyouhou(14) As Long
        ' Running sum per category for code 0, which can arrive as two rows.
        Dim dFurikomiMachi(1) As Long
        ' Code 7 figure for category 0 and 1, and their sum in index 2, used as the rate
        ' numerators.
        Dim dFurikomiMachiGoukei(2) As Double
        Dim sError As String
        sError = ""
        With spr状況
            ' Category cells start at 0 so a category with no rows this time shows no earlier figure.
            For i = 0 To UBound(dJyouhou)
                spr状況(i, 0).Value = 0
                spr状況(i, 1).Value = 0
            Next
            ' Mode 0 shows 人数 throughout.
            If gSystemMode = 0 Then
                For i = 0 To UBound(dUketukeData)
                    If (dUketukeData(i).国籍区分 = 0 Or dUketukeData(i).国籍区分 = 1) Then
                        ' 辞退 rows (code 10) fill position 10, but their total goes to dJyouhou(9)
                        ' because index 9 is written to (10, 2) further down.
                        If dUketukeData(i).状態 = 10 Then
                            spr状況(dUketukeData(i).状態, dUketukeData(i).国籍区分).Value = dUketukeData(i).人数
                            dJyouhou(dUketukeData(i).状態 - 1) += dUketukeData(i).人数
                        Else
                            ' With rows of 120 for flag 1 and 30 for flag 3 in one category, the
                            ' cell is written twice and ends at 150.
                            If dUketukeData(i).状態 = 0 Then
                                dFurikomiMachi(dUketukeData(i).国籍区分) = dFurikomiMachi(dUketukeData(i).国籍区分) + dUketukeData(i).人数
                                spr状況(dUketukeData(i).状態, dUketukeData(i).国籍区分).Value = dFurikomiMachi(dUketukeData(i).国籍区分)
                                dJyouhou(dUketukeData(i).状態) = dJyouhou(dUketukeData(i).状態) + dUketukeData(i).人数
                            Else
                                ' In this mode code 9 rows carry 人数 0, so (9, category) is
                                ' overwritten by dNinzuu below.
                                spr状況(dUketukeData(i).状態, dUketukeData(i).国籍区分).Value = dUketukeData(i).人数
                                dJyouhou(dUketukeData(i).状態) = dJyouhou(dUketukeData(i).状態) + dUketukeData(i).人数
                            End If
                        End If
                    Else
                        sError = "国籍区分が不正なデータが存在します"
                    End If
                    ' Code 7 has one row per category, so plain assignment is enough here.
                    If dUketukeData(i).状態 = 7 Then
                        If dUketukeData(i).国籍区分 = 0 Then
                            dFurikomiMachiGoukei(0) = dUketukeData(i).人数
                        Else
                            dFurikomiMachiGoukei(1) = dUketukeData(i).人数
                        End If
                    End If
                Next
                ' Position 9 shows the overall 人数 from GetData's last query, not a sum over
                ' dUketukeData.
                spr状況(9, 0).Value = dNinzuu(0)
                spr状況(9, 1).Value = dNinzuu(1)
                spr状況(9, 2).Value = dNinzuu(0) + dNinzuu(1)
                dJyouhou(10) = dNinzuu(0) + dNinzuu(1)
                ' Indices 9 and 10 swap on output: dJyouhou(9) holds the 辞退 total for (10, 2), and
                ' dJyouhou(10) the overall total for (9, 2).
                For i = 0 To UBound(dJyouhou)
                    If i = 9 Then
                        spr状況(10, 2).Value = dJyouhou(i)
                    ElseIf i = 10 Then
                        spr状況(9, 2).Value = dJyouhou(i)
                    Else
                        spr状況(i, 2).Value = dJyouhou(i)
                    End If
                Next
                dFurikomiMachiGoukei(2) = dFurikomiMachiGoukei(0) + dFurikomiMachiGoukei(1)
                ' Code 7 figure as a percentage of the category total: 300 of 1200 gives 0.25,
                ' shown as 25. A zero total gives 0 instead of the NaN or infinity of Double
                ' division.
                If (dNinzuu(0) > 0 And dFurikomiMachiGoukei(0) > 0) Then
                    dRate = dFurikomiMachiGoukei(0) / dNinzuu(0)
                Else
                    dRate = 0
                End If
                spr状況(15, 0).Value = dRate * 100

                If (dNinzuu(1) > 0 And dFurikomiMachiGoukei(1) > 0) Then
                    dRate = dFurikomiMachiGoukei(1) / dNinzuu(1)
                Else
                    dRate = 0
                End If
                spr状況(15, 1).Value = dRate * 100

                If ((dNinzuu(0) + dNinzuu(1)) > 0 And dFurikomiMachiGoukei(2) > 0) Then
                    dRate = dFurikomiMachiGoukei(2) / (dNinzuu(0) + dNinzuu(1))
                Else
                    dRate = 0
                End If
                spr状況(15, 2).Value = dRate * 100
            ElseIf gSystemMode = 1 Then
                For i = 0 To UBound(dUketukeData)
                    If (dUketukeData(i).国籍区分 = 0 Or dUketukeData(i).国籍区分 = 1) Then
                        ' 状態 10 rows have 件数 0, since GetData fills only 人数 for them, so this adds
                        ' nothing and no cell is written for them in this mode.
                        If dUketukeData(i).状態 = 10 Then
                            dJyouhou(dUketukeData(i).状態 - 1) += dUketukeData(i).件数
                        Else
                            If dUketukeData(i).状態 = 0 Then
                                dFurikomiMachi(dUketukeData(i).国籍区分) = dFurikomiMachi(dUketukeData(i).国籍区分) + dUketukeData(i).件数
                                spr状況(dUketukeData(i).状態, dUketukeData(i).国籍区分).Value = dFurikomiMachi(dUketukeData(i).国籍区分)
                                dJyouhou(dUketukeData(i).状態) = dJyouhou(dUketukeData(i).状態) + dUketukeData(i).件数
                            Else
                                ' Code 9 rows are written to position 10, the place the 辞退 figure
                                ' takes in mode 0, while their total stays in dJyouhou(9), which
                                ' also goes to (10, 2).
                                spr状況(If(dUketukeData(i).状態 = 9, 10, dUketukeData(i).状態), dUketukeData(i).国籍区分).Value = dUketukeData(i).件数
                                dJyouhou(dUketukeData(i).状態) = dJyouhou(dUketukeData(i).状態) + dUketukeData(i).件数
                            End If
                        End If
                    Else
                        sError = "国籍区分が不正なデータが存在します"
                    End If
                    If dUketukeData(i).状態 = 7 Then
                        If dUketukeData(i).国籍区分 = 0 Then
                            dFurikomiMachiGoukei(0) = dUketukeData(i).件数
                        Else
                            dFurikomiMachiGoukei(1) = dUketukeData(i).件数
                        End If
                    End If
                Next
                ' Same layout as mode 0, but with record counts from dKensuu.
                spr状況(9, 0).Value = dKensuu(0)
                spr状況(9, 1).Value = dKensuu(1)
                spr状況(9, 2).Value = dKensuu(0) + dKensuu(1)
                dJyouhou(10) = dKensuu(0) + dKensuu(1)
                For i = 0 To UBound(dJyouhou)
                    If i = 9 Then
                        spr状況(10, 2).Value = dJyouhou(i)
                    ElseIf i = 10 Then
                        spr状況(9, 2).Value = dJyouhou(i)
                    Else
                        spr状況(i, 2).Value = dJyouhou(i)
                    End If
                Next
                dFurikomiMachiGoukei(2) = dFurikomiMachiGoukei(0) + dFurikomiMachiGoukei(1)
                ' Rates here are code 7 件数 over the record count per category, with the same zero
                ' guard.
                If (dKensuu(0) > 0 And dFurikomiMachiGoukei(0) > 0) Then
                    dRate = dFurikomiMachiGoukei(0) / dKensuu(0)
                Else
                    dRate = 0
                End If
                spr状況(15, 0).Value = dRate * 100

                If (dKensuu(1) > 0 And dFurikomiMachiGoukei(1) > 0) Then
                    dRate = dFurikomiMachiGoukei(1) / dKensuu(1)
                Else
                    dRate = 0
                End If
                spr状況(15, 1).Value = dRate * 100

                If ((dKensuu(0) + dKensuu(1)) > 0 And dFurikomiMachiGoukei(2) > 0) Then
                    dRate = dFurikomiMachiGoukei(2) / (dKensuu(0) + dKensuu(1))
                Else
                    dRate = 0
                End If
                spr状況(15, 2).Value = dRate * 100
            End If
        End With

        ' The invalid-category message is shown once, after the grid is filled, so the valid rows
        ' still appear.
        If sError <> "" Then
            Call ShowErrorMessageCommon(sError, "状況監視")
        End If
    End Sub

    Private Sub cmd更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd更新.Click
        ' Runs the same path as Load; GetData rebuilds dUketukeData and clears dKensuu and
        ' dNinzuu, so a refresh does not add to earlier figures.
        If GetData() = False Then
            If String.IsNullOrEmpty(Me.mstrエラー内容) Then
                Call ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Error)
            Else
                Call ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        ViewSpread()
    End Sub


    ''' <summary>
    ''' Picks button images by gSystemMode, using the 臨時 image for mode 0 and the 子育て image for any
    ''' other value. It then selects the cell range from (0, 1) to (last column, 1) and sets
    ''' CellBackColor to LumpListCellBackColor.
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        If gSystemMode = 0 Then
            cmd更新.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            cmd更新.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If

        Me.spr状況.CellRange = New GrapeCity.Win.ElTabelle.Range(0, 1, Me.spr状況.Columns.Count - 1, 1)
        Me.spr状況.CellBackColor = LumpListCellBackColor

    End Sub

End Class
