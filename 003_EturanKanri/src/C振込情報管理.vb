' Registers household bank-account transfer data in the 振込情報 table and marks the matching 定額給付情報
' rows as registered, building SQL text by hand and running it through データ抽出 and SQL実行. 口座情報登録 is
' the main path: it looks up an existing row by 種別コード, 国籍区分 and 世帯コード, inserts when none exists,
' and updates only when the stored values agree with the incoming ones; it then updates the
' benefit row. Household and nationality keys pass through 数値条件編集, so only re-rendered integers
' reach WHERE clauses, and each successful write is followed by a history call on gobjHistory. The
' lookup methods share the recordset field mobjRecordSet: each closes it when its query succeeded
' and always sets it to Nothing before returning.
Option Strict Off
Option Explicit On
Imports ADODB

Public Class C振込情報管理
    Inherits C管理ベース

#Region " 構造体 "

    ' 口座取り込み項目ファイル構造体
    Friend Structure st口座取り込み項目
        ''' <summary>
        ''' Field names match the read item codes in the constants region: 照会番号 A01, 金融機関 A11–A14,
        ''' ゆうちょ銀行 A31–A33 and 口座名義人 A91.
        ''' </summary>
        Dim 照会番号 As String
        Dim 金融機関_金融機関コード As String
        Dim 金融機関_支店コード As String
        Dim 金融機関_科目 As String
        Dim 金融機関_口座番号 As String
        Dim ゆうちょ銀行_金融機関コード As String
        Dim ゆうちょ銀行_記号 As String
        Dim ゆうちょ銀行_番号 As String
        Dim 口座名義人 As String

    End Structure

    ' 口座登録項目用構造体
    Friend Structure st口座登録項目
        ''' <summary>
        ''' 口座情報登録 sets this to True on the copy that receives the stored row.
        ''' </summary>
        Friend デフォルト未設定 As Boolean
        Private Const strフラグ_ON As String = "1"

        Public 種別コード As String
        Public 国籍区分 As String
        Public 世帯コード As String
        Public 支給方法区分 As String

        ''' <summary>
        ''' 登録SQL編集 and 更新SQL編集 leave a field that is Nothing out of the INSERT or UPDATE, but an
        ''' empty string is still written. 登録済みデータ相違チェック skips a field only when its stored value is
        ''' "".
        ''' </summary>
        Public 金融機関区分 As String
        Public 金融機関コード As String
        Public 支店コード As String
        Public 口座種類コード As String
        Public 口座番号 As String
        Public 口座名義人カナ As String

        Public 削除フラグ As String
    End Structure

    ' 異動事由情報用構造体
    Friend Structure st異動事由情報
        Dim 取り込み項目コード As String
        Dim 異動事由コード As String
        Dim 優先順位 As String
    End Structure
#End Region

#Region " フォームメンバー "
    ' 国籍区分
    Friend 国籍区分 As C選挙人台帳管理.国籍区分enum

    ' 台帳データ検索種別
    Public Enum 台帳データ検索種別enum
        種別_ＤＶ
        種別_成年被後見人
        種別_子育て応援
    End Enum

    ''' <summary>
    ''' Concatenated into every WHERE clause and into the INSERT column list, so it must be set
    ''' before any query method is called.
    ''' </summary>
    Friend 種別コード As cモード
    Friend mstr処理時間 As String = ""

#End Region

    ' デバッグ用
    Private mDebug As Boolean = False

#Region " 定数 "
    ' 受付ＤＢ表示名
    Private Const 受付ＤＢ表示名 As String = "振込み受給者ＤＢ"

    ' 登録区分
    Friend Const 登録区分_定時登録 As String = "1"
    Friend Const 登録区分_選挙時登録 As String = "2"
    Friend Const 登録区分_補正登録 As String = "3"

    ' 口座取り込み(読込)項目
    ' 照会番号
    Public Const 照会番号 As String = "A01"

    ' 金融機関
    Public Const 金融機関_金融機関コード As String = "A11"
    Public Const 金融機関_支店コード As String = "A12"
    Public Const 金融機関_科目 As String = "A13"
    Public Const 金融機関_口座番号 As String = "A14"
    ' ゆうちょ銀行
    Public Const ゆうちょ銀行_金融機関コード As String = "A31"
    Public Const ゆうちょ銀行_記号 As String = "A32"
    Public Const ゆうちょ銀行_番号 As String = "A33"
    ' 口座名義人
    Public Const 口座名義人 As String = "A91"
#End Region

#Region " メソッド（公開） "
    ' 口座情報登録
    Friend Function 口座情報登録(ByVal obj口座登録項目 As st口座登録項目, ByVal bln異動データ As Boolean _
                                 , ByRef bln論理エラー As Boolean, ByRef blnデータ相違 As Boolean) As Boolean
        Dim blnRtn As Boolean = True
        Dim bln有り As Boolean = False

        Dim blnDB取得 As Boolean = True
        ' Filled from the existing row only when the existence check finds one, because data
        ' retrieval is requested here.
        Dim obj口座登録項目_登録済 As New C振込情報管理.st口座登録項目
        obj口座登録項目_登録済.デフォルト未設定 = True

        ' 支払対象者テーブルの存在チェック(データあり更新、なしなら追加)
        blnRtn = 口座データ存在チェック実行(obj口座登録項目, bln有り, blnDB取得, obj口座登録項目_登録済)
        ' If the existence query fails or a key is not numeric, nothing is written and False is
        ' returned.
        If blnRtn = True Then
            If bln有り = False Then
                ' 台帳データ新規登録(追加の実行)
                blnRtn = 台帳データ登録実行(obj口座登録項目)
            Else
                ' 登録対象の世帯コードで既に更新済みでかつ
                '  ⇒ファイル上の値と相違がある場合、エラー（データの相違）とする
                If 登録済みデータ相違チェック(obj口座登録項目, obj口座登録項目_登録済) Then
                    ' On a mismatch, no 振込情報 update is done but blnRtn stays True. The caller
                    ' therefore sees success together with both error flags set, and the benefit
                    ' update below still runs.
                    bln論理エラー = True
                    blnデータ相違 = True
                    mstrエラー内容 = "世帯コード[" & obj口座登録項目.世帯コード & "]のデータが登録済みです。（取り込みデータと相違あり）"
                Else
                    ' 台帳データ更新(更新の実行)
                    blnRtn = 台帳データ更新実行(obj口座登録項目)
                End If
            End If
            ' The benefit update follows both the insert path and the update path.
            If blnRtn = True Then
                ' 給付情報情報登録(更新の実行)
                blnRtn = 給付情報更新実行(obj口座登録項目)
                If blnRtn = False Then
                    ' A failed benefit update clears bln論理エラー, so the caller sees a database
                    ' failure rather than a data conflict. This method never sets the flag to
                    ' False elsewhere, so callers must initialise it.
                    bln論理エラー = False
                End If
            End If
        End If

        Return blnRtn

    End Function

    ' 登録済みデータ相違チェック
    '   ⇒ファイル上の値と等しくない場合、相違があると判断する
    '   　但し、ファイルが持たない情報を参照しない
    Private Function 登録済みデータ相違チェック(ByVal obj口座登録項目 As st口座登録項目, ByVal obj口座登録項目_登録済 As st口座登録項目) As Boolean
        ' Only stored columns that are not empty take part, so a blank stored value never
        ' conflicts with the file.
        Dim bln相違 As Boolean = False

        If obj口座登録項目_登録済.支給方法区分 <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.支給方法区分 <> obj口座登録項目.支給方法区分)
        End If
        If obj口座登録項目_登録済.金融機関区分 <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.金融機関区分 <> obj口座登録項目.金融機関区分)
        End If
        If obj口座登録項目_登録済.金融機関コード <> "" Then
            ' The file value loses its leading zeros before comparison, and If() turns Nothing
            ' into "" so TrimStart cannot fail. For example, stored "9" against file "0009"
            ' compares "9" with "9" and gives no difference, while file "0010" gives "10" and
            ' counts as a difference.
            bln相違 = bln相違 Or (obj口座登録項目_登録済.金融機関コード <> If(obj口座登録項目.金融機関コード, "").TrimStart("0"c))
        End If
        If obj口座登録項目_登録済.支店コード <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.支店コード <> If(obj口座登録項目.支店コード, "").TrimStart("0"c))
        End If
        If obj口座登録項目_登録済.口座種類コード <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.口座種類コード <> obj口座登録項目.口座種類コード)
        End If
        If obj口座登録項目_登録済.口座番号 <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.口座番号 <> If(obj口座登録項目.口座番号, "").TrimStart("0"c))
        End If
        If obj口座登録項目_登録済.口座名義人カナ <> "" Then
            bln相違 = bln相違 Or (obj口座登録項目_登録済.口座名義人カナ <> obj口座登録項目.口座名義人カナ)
        End If
        If obj口座登録項目_登録済.削除フラグ <> "" Then
            ' A stored deletion flag other than "0" counts as a difference whatever the file
            ' holds, so a row marked deleted is not updated through this path.
            bln相違 = bln相違 Or (obj口座登録項目_登録済.削除フラグ <> "0")
        End If

        Return (bln相違)
    End Function


    ' 選挙人台帳データ削除
    ' 
    ' 備考  :  台帳データの抽出条件を設定する
    ' 　　　　 種別コード・世帯コード以外にも設定が必要な場合
    ' 　　　　 抽出条件を追加すること
    ' 
    Friend Function 選挙人台帳削除(Optional ByVal str世帯コード As String = "") As Boolean

        Dim strSql As String

        ' 台帳データ抽出条件設定
        Dim strWHERE As String = "種別コード = " & 種別コード

        ' 世帯コード
        If str世帯コード <> "" Then
            Dim str世帯コード条件 As String = ""
            ' A household code that is not numeric returns False before any history is written or
            ' any row is deleted.
            If Not 数値条件編集(str世帯コード, str世帯コード条件) Then
                Return False
            End If
            strWHERE &= " AND 世帯コード = " & str世帯コード条件
        End If

        ' 基本SQL文設定
        ' 振込情報(台帳テーブル)
        strSql = "DELETE" & _
                 " FROM " & gobjDBRelate.TableAccept("振込情報") & _
                 " WHERE " & strWHERE

        ' 履歴管理に情報を設定
        gobjHistory.BatchTargetClear()
        ' The same WHERE text is given to history before the DELETE runs, so the affected rows are
        ' captured while they still exist. History is written even if the DELETE then fails.
        gobjHistory.BatchTargetSavePayInfo(True, strWHERE, HistoryAction.DELETE)

        gobjHistory.BatchInsertHistory()

        ' SQL実行()
        Return SQL実行(strSql.ToString, 30)

    End Function

    ''' <summary>
    ''' Runs SELECT TOP 1 on 振込情報 for the current 種別コード plus whichever keys are set. blnデータ取得
    ''' chooses between selecting 1, which only tests presence, and *, which lets 台帳データ設定 copy the
    ''' row into obj口座登録項目_登録済. bln有無 is left untouched when a key fails to parse or the query
    ''' fails.
    ''' </summary>
    Private Function 口座データ存在チェック実行(ByVal obj口座登録項目 As st口座登録項目 _
                                                , ByRef bln有無 As Boolean, ByVal blnデータ取得 As Boolean _
                                                , ByRef obj口座登録項目_登録済 As st口座登録項目) As Boolean
        Dim blnRtn As Boolean = False
        Dim strSql As String = ""

        ' SELECT区設定
        strSql &= "SELECT TOP 1  "
        If blnデータ取得 = False Then
            strSql &= " 1 "
        Else
            strSql &= " * "
        End If
        ' FROM区設定
        strSql &= " FROM 振込情報"
        ' WHERE設定
        strSql &= " WHERE"
        ' (１)種別コード
        strSql &= "     種別コード = " & 種別コード
        ' (２)国籍区分
        If IsNothing(obj口座登録項目.国籍区分) = False Then
            ' The nationality filter is skipped both for Nothing and for "", so the lookup can
            ' then match any nationality.
            If obj口座登録項目.国籍区分 <> "" Then
                Dim str国籍区分条件 As String = ""
                If Not 数値条件編集(obj口座登録項目.国籍区分, str国籍区分条件) Then
                    Return False
                End If
                strSql &= " AND 国籍区分 = " & str国籍区分条件
            End If
        End If
        ' (３)世帯コード
        If IsNothing(obj口座登録項目.世帯コード) = False Then
            ' The household filter is skipped only for Nothing. An empty string fails 数値条件編集, and
            ' the method returns False.
            Dim str世帯コード条件 As String = ""
            If Not 数値条件編集(obj口座登録項目.世帯コード, str世帯コード条件) Then
                Return False
            End If
            strSql &= " AND 世帯コード = " & str世帯コード条件
        End If

        ' データ取得()
        blnRtn = データ抽出(strSql, mobjRecordSet, 30)
        ' データの有無を判定(有：True、無：False)
        If blnRtn = True Then
            With mobjRecordSet
                ' On a freshly opened recordset, EOF is True exactly when no row matched.
                bln有無 = Not .EOF
                If bln有無 Then
                    If blnデータ取得 = True Then
                        台帳データ設定(mobjRecordSet, obj口座登録項目_登録済)
                    End If
                End If
                ' ﾚｺｰﾄﾞｾｯﾄ(クローズ)
                .Close()
            End With
        End If

        mobjRecordSet = Nothing

        Return blnRtn
    End Function

    ' 口座データ存在チェック
    Friend Function 口座データ存在チェック(ByRef blnデータ有無 As Boolean) As Boolean

        ' Passing Nothing gives a structure whose fields are all Nothing. Both optional filters
        ' are then skipped, so the query tests whether any 振込情報 row exists for the current 種別コード.
        Return 口座データ存在チェック実行(Nothing, blnデータ有無, False, Nothing)

    End Function

#End Region

#Region " メソッド（非公開） "
    ' 台帳データ更新実行
    Private Function 台帳データ更新実行(ByVal obj口座登録項目 As st口座登録項目) As Boolean
        ' Updates the 振込情報 row keyed by 種別コード, 国籍区分 and 世帯コード. Fields that are Nothing are left
        ' out of SET, and 世帯コード is rewritten with the same value it is matched on.
        Dim blnRtn As Boolean = True

        Dim strSql As New System.Text.StringBuilder
        Dim strSet As New Text.StringBuilder
        Dim strWhere As New Text.StringBuilder

        Dim bln取消処理 As Boolean = False

        ' SET句設定
        ' 世帯コード
        更新SQL編集(strSet, "世帯コード", obj口座登録項目.世帯コード, True)
        ' 支給方法区分	
        更新SQL編集(strSet, "支給方法区分", obj口座登録項目.支給方法区分)

        ' 金融機関区分	
        更新SQL編集(strSet, "金融機関区分", obj口座登録項目.金融機関区分)
        ' 金融機関コード	
        更新SQL編集(strSet, "金融機関コード", obj口座登録項目.金融機関コード, True)
        ' 支店コード	
        更新SQL編集(strSet, "支店コード", obj口座登録項目.支店コード, True)
        ' 口座種類コード
        更新SQL編集(strSet, "口座種類コード", obj口座登録項目.口座種類コード)
        ' 口座番号	
        更新SQL編集(strSet, "口座番号", obj口座登録項目.口座番号, True)
        ' 口座名義人カナ
        更新SQL編集(strSet, "口座名義人カナ", obj口座登録項目.口座名義人カナ)
        ' 削除フラグ	
        更新SQL編集(strSet, "削除フラグ", obj口座登録項目.削除フラグ)


        ' WHERE句設定
        Dim str国籍区分条件 As String = ""
        Dim str世帯コード条件 As String = ""
        ' Unlike the lookup, both keys must parse as integers here. Otherwise False is returned
        ' and no SQL runs; for example, a 国籍区分 of Nothing stops the update.
        If Not 数値条件編集(obj口座登録項目.国籍区分, str国籍区分条件) OrElse _
           Not 数値条件編集(obj口座登録項目.世帯コード, str世帯コード条件) Then
            Return False
        End If
        '  種別コード
        strWhere.Append(" 種別コード = " & 種別コード)
        '  国籍区分
        strWhere.Append(" AND 国籍区分 = " & str国籍区分条件)
        '  世帯コード		
        strWhere.Append(" AND 世帯コード = " & str世帯コード条件)

        ' 台帳データの更新処理
        With strSql
            .Append("UPDATE 振込情報")
            .Append(" SET ")
            .Append(strSet.ToString)
            .Append(" WHERE")
            .Append(strWhere.ToString)
        End With
        ' SQL実行
        blnRtn = SQL実行(strSql.ToString, 30)

        Dim iKokuseki As Integer
        Dim iSetaiCode As Long
        If blnRtn = True Then     ' SQL成功の場合
            ' 国籍区分及び世帯コードのNULLチェック
            iKokuseki = Integer.MinValue
            iSetaiCode = Long.MinValue
            ' Both keys have already parsed as Long, but Integer.TryParse still fails for a 国籍区分
            ' outside the Integer range. In that case the update stands but no history is
            ' recorded. TryParse overwrites the MinValue starting values either way.
            If Integer.TryParse(obj口座登録項目.国籍区分, iKokuseki) = True AndAlso _
               Long.TryParse(obj口座登録項目.世帯コード, iSetaiCode) = True Then
                ' 支給情報履歴を記録
                gobjHistory.InsertHistoryPayInfo(True, gSystemMode, iKokuseki, iSetaiCode, HistoryAction.UPDATE)
            End If
        End If

        Return blnRtn

    End Function

    ' 給付情報情報更新実行
    Private Function 給付情報更新実行(ByVal obj口座登録項目 As st口座登録項目) As Boolean
        ' Sets 状態フラグ to "6", 口座情報登録日 to today and 給付方法 to "1" on the 定額給付情報 row that has the same
        ' three keys as the 振込情報 row.
        Dim blnRtn As Boolean = True

        Dim strSql As New System.Text.StringBuilder
        Dim strSet As New Text.StringBuilder
        Dim strWhere As New Text.StringBuilder

        ' The date expression converts GETDATE() to text in SQL Server style 111 (yyyy/mm/dd) and
        ' back, which drops the time part. It is passed with the numeric flag, so it goes through
        ' SqlNumeric instead of SqlSpaceToNULL.
        Dim bln取消処理 As Boolean = False

        ' SET句設定
        ' 状態フラグ
        更新SQL編集(strSet, "状態フラグ", "6")
        ' 口座情報登録日
        更新SQL編集(strSet, "口座情報登録日", "CONVERT(datetime, CONVERT(nvarchar, GETDATE(), 111), 111)", True)
        ' 給付方法
        更新SQL編集(strSet, "給付方法", "1")

        ' WHERE句設定
        Dim str国籍区分条件 As String = ""
        Dim str世帯コード条件 As String = ""
        ' Same key validation as the ledger update: a non-numeric key returns False without
        ' touching 定額給付情報.
        If Not 数値条件編集(obj口座登録項目.国籍区分, str国籍区分条件) OrElse _
           Not 数値条件編集(obj口座登録項目.世帯コード, str世帯コード条件) Then
            Return False
        End If
        ' 種別コード
        strWhere.Append(" 種別コード = " & 種別コード)
        ' 国籍区分
        strWhere.Append(" AND 国籍区分 = " & str国籍区分条件)
        ' 世帯コード		
        strWhere.Append(" AND 世帯コード = " & str世帯コード条件)

        ' 台帳データの更新処理
        With strSql
            .Append("UPDATE 定額給付情報")
            .Append(" SET ")
            .Append(strSet.ToString)
            .Append(" WHERE")
            .Append(strWhere.ToString)
        End With
        ' SQL実行
        blnRtn = SQL実行(strSql.ToString, 30)

        Dim iKokuseki As Integer
        Dim iSetaiCode As Long
        If blnRtn = True Then     ' SQL成功の場合
            ' 国籍区分及び世帯コードのNULLチェック
            iKokuseki = Integer.MinValue
            iSetaiCode = Long.MinValue
            ' Benefit history is recorded only when both keys parse, as in the ledger update.
            If Integer.TryParse(obj口座登録項目.国籍区分, iKokuseki) = True AndAlso _
               Long.TryParse(obj口座登録項目.世帯コード, iSetaiCode) = True Then
                ' 給付情報履歴を記録
                gobjHistory.InsertHistoryProvision(gSystemMode, iKokuseki, iSetaiCode, HistoryAction.UPDATE)
            End If
        End If

        Return blnRtn

    End Function


    ' 数値条件編集（数値として解釈できる場合のみ条件値を設定する）
    Private Shared Function 数値条件編集(ByVal str値 As String, ByRef str条件値 As String) As Boolean
        Dim lng値 As Long
        ' Long.TryParse with default settings accepts a sign and surrounding whitespace. For
        ' example, "007" becomes "7", " 12 " becomes "12" and "-3" stays "-3", while "1a" or
        ' Nothing returns False and leaves str条件値 unchanged. Only the re-rendered number reaches
        ' the SQL text.
        If IsNothing(str値) OrElse Not Long.TryParse(str値, lng値) Then
            Return False
        End If
        str条件値 = lng値.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Return True
    End Function

    ''' <summary>
    ''' Appends "column = value" to the SET list, adding a comma first whenever the builder already
    ''' holds text. Two calls give, for example, "世帯コード = …,支給方法区分 = …". A value of Nothing is
    ''' skipped entirely. bln数値型 chooses SqlNumeric, which also carries raw SQL expressions such as
    ''' the date; otherwise SqlSpaceToNULL is used with the Unicode flag.
    ''' </summary>
    Private Sub 更新SQL編集(ByRef strSet As System.Text.StringBuilder, ByVal str列名 As String, ByVal str更新データ As String _
                               , Optional ByVal bln数値型 As Boolean = False, Optional ByVal blnユニコード文字 As Boolean = False)

        If IsNothing(str更新データ) = False Then
            With strSet
                .Append(IIf(strSet.Length = 0, "", ","))
                .Append(str列名 & " = ")
                If bln数値型 = True Then
                    .Append(SqlNumeric(str更新データ))
                Else
                    .Append(SqlSpaceToNULL(str更新データ, blnユニコード文字))
                End If
            End With
        End If

    End Sub


    ' 台帳データ登録実行
    Private Function 台帳データ登録実行(ByVal obj口座登録項目 As st口座登録項目) As Boolean

        ' The keys are not validated here; all values go straight to SqlNumeric or SqlSpaceToNULL.
        ' Fields that are Nothing are left out of the column list, so those columns get the
        ' table's default or NULL.
        Dim strSql As New System.Text.StringBuilder
        Dim strFields As New Text.StringBuilder
        Dim strValues As New Text.StringBuilder

        ' INO列
        登録SQL編集(strFields, strValues, "種別コード", 種別コード, True)
        登録SQL編集(strFields, strValues, "国籍区分", obj口座登録項目.国籍区分, True)
        登録SQL編集(strFields, strValues, "世帯コード", obj口座登録項目.世帯コード, True)
        ' 支給方法区分	
        登録SQL編集(strFields, strValues, "支給方法区分", obj口座登録項目.支給方法区分)
        ' 金融機関区分	
        登録SQL編集(strFields, strValues, "金融機関区分", obj口座登録項目.金融機関区分)
        ' 金融機関コード	
        登録SQL編集(strFields, strValues, "金融機関コード", obj口座登録項目.金融機関コード, True)
        ' 支店コード	
        登録SQL編集(strFields, strValues, "支店コード", obj口座登録項目.支店コード, True)
        ' 口座種類コード	
        登録SQL編集(strFields, strValues, "口座種類コード", obj口座登録項目.口座種類コード)
        ' 口座番号	
        登録SQL編集(strFields, strValues, "口座番号", obj口座登録項目.口座番号, True)
        ' 口座名義人カナ	
        登録SQL編集(strFields, strValues, "口座名義人カナ", obj口座登録項目.口座名義人カナ)
        ' 削除フラグ	
        登録SQL編集(strFields, strValues, "削除フラグ", obj口座登録項目.削除フラグ)

        With strSql
            .Append("INSERT INTO 振込情報")
            .Append(" (" & strFields.ToString & ") VALUES (" & strValues.ToString & ")")
        End With

        Dim blnRtn As Boolean
        ' SQL実行
        blnRtn = SQL実行(strSql.ToString, 30)

        Dim iKokuseki As Integer
        Dim iSetaiCode As Long
        If blnRtn = True Then     ' SQL成功の場合
            ' 国籍区分及び世帯コードのNULLチェック
            iKokuseki = Integer.MinValue
            iSetaiCode = Long.MinValue
            ' Insert history is recorded only when both keys parse as numbers, so a successful
            ' insert with an unparsable key leaves no history entry.
            If Integer.TryParse(obj口座登録項目.国籍区分, iKokuseki) = True AndAlso _
               Long.TryParse(obj口座登録項目.世帯コード, iSetaiCode) = True Then
                ' 支給情報履歴を記録
                gobjHistory.InsertHistoryPayInfo(True, gSystemMode, iKokuseki, iSetaiCode, HistoryAction.INSERT)
            End If
        End If

        Return blnRtn

    End Function

    ''' <summary>
    ''' Keeps the column list and the value list in step by adding a comma to both together, decided
    ''' by the length of strFields. Three calls give, for example, "種別コード,国籍区分,世帯コード" and
    ''' "v1,v2,v3". A value of Nothing adds to neither list.
    ''' </summary>
    Private Sub 登録SQL編集(ByRef strFields As System.Text.StringBuilder, ByRef strValues As System.Text.StringBuilder _
                               , ByVal str列名 As String, ByVal str登録データ As String _
                               , Optional ByVal bln数値型 As Boolean = False, Optional ByVal blnユニコード文字 As Boolean = False)

        If IsNothing(str登録データ) = False Then

            If strFields.Length <> 0 Then
                strFields.Append(",")
                strValues.Append(",")
            End If
            strFields.Append(str列名)
            If bln数値型 = True Then
                strValues.Append(SqlNumeric(str登録データ))
            Else
                strValues.Append(SqlSpaceToNULL(str登録データ, blnユニコード文字))
            End If

        End If

    End Sub


    ' 台帳データ設定
    Private Sub 台帳データ設定(ByRef objRecordSet As Recordset _
                               , ByRef obj口座登録項目 As st口座登録項目, Optional ByVal bln名称取得 As Boolean = False)
        ' Copies every ledger column of the current row into the ByRef structure, with nulls
        ' passed through CDB.NullToSpace. The recordset must be positioned on a row and must
        ' contain all these columns, which the SELECT * lookup provides.
        With objRecordSet
            ' 種別コード
            obj口座登録項目.種別コード = (CDB.NullToSpace(.Fields("種別コード").Value)).ToString
            ' 国籍区分
            obj口座登録項目.国籍区分 = (CDB.NullToSpace(.Fields("国籍区分").Value)).ToString
            ' 世帯コード
            obj口座登録項目.世帯コード = (CDB.NullToSpace(.Fields("世帯コード").Value)).ToString
            ' 支給方法区分
            obj口座登録項目.支給方法区分 = (CDB.NullToSpace(.Fields("支給方法区分").Value)).ToString

            ' 金融機関区分	
            obj口座登録項目.金融機関区分 = (CDB.NullToSpace(.Fields("金融機関区分").Value)).ToString
            ' 金融機関コード	
            obj口座登録項目.金融機関コード = (CDB.NullToSpace(.Fields("金融機関コード").Value)).ToString
            ' 支店コード	
            obj口座登録項目.支店コード = (CDB.NullToSpace(.Fields("支店コード").Value)).ToString
            ' 口座種類コード	
            obj口座登録項目.口座種類コード = (CDB.NullToSpace(.Fields("口座種類コード").Value)).ToString
            ' 口座番号	
            obj口座登録項目.口座番号 = (CDB.NullToSpace(.Fields("口座番号").Value)).ToString
            ' 口座名義人カナ	
            obj口座登録項目.口座名義人カナ = (CDB.NullToSpace(.Fields("口座名義人カナ").Value)).ToString
            ' 削除フラグ
            obj口座登録項目.削除フラグ = (CDB.NullToSpace(.Fields("削除フラグ").Value)).ToString

        End With
    End Sub

#End Region

#Region " プロパティ "

    ''' <summary>
    ''' Database name followed by ".dbo.", for qualifying table names in the reception database.
    ''' </summary>
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Missing or non-numeric codes count as not found but still return True. Callers can therefore
    ''' tell a query failure (False) apart from absence (bln有無 False).
    ''' </summary>
    Friend Function 金融機関存在チェック(ByVal str金融機関コード As String, ByVal str支店コード As String _
                                         , ByRef bln有無 As Boolean) As Boolean
        ' 指定された受給者のデータが存在するかを判断する

        If String.IsNullOrEmpty(str金融機関コード) OrElse String.IsNullOrEmpty(str支店コード) Then
            bln有無 = False
            Return True
        End If
        ' 数値以外のコードは該当なしとする
        Dim lng金融機関コード As Long
        Dim lng支店コード As Long
        If Not Long.TryParse(str金融機関コード, lng金融機関コード) OrElse Not Long.TryParse(str支店コード, lng支店コード) Then
            bln有無 = False
            Return True
        End If
        Dim blnRtn As Boolean
        Dim strSql As String

        ' SELECT区設定
        strSql = "SELECT TOP 1"
        strSql &= " 1 "
        ' FROM区設定
        strSql &= " FROM " & gobjDBRelate.TableAccept("銀行マスタ")
        ' Both columns are cast to int, so leading zeros do not matter: codes "0005" and "010"
        ' match 銀行コード '5' and 支店コード '10'.
        strSql &= " WHERE CAST([銀行コード] AS int)=" & lng金融機関コード.ToString
        strSql &= " AND CAST([支店コード] AS int)=" & lng支店コード.ToString

        ' Reset before the query so that a failed query reports not found.
        bln有無 = False

        ' データ取得()
        blnRtn = データ抽出(strSql, mobjRecordSet, 30)

        ' データの有無を判定(有：True、無：False)
        If blnRtn = True Then
            With mobjRecordSet
                bln有無 = Not .EOF
                ' ﾚｺｰﾄﾞｾｯﾄ(クローズ)
                .Close()
            End With
        End If

        mobjRecordSet = Nothing

        Return blnRtn
    End Function


    ''' <summary>
    ''' Reads the household keys and status of the first 定額給付情報 row whose barcode matches the
    ''' reference number. The output parameters are left unchanged when nothing matches, so callers
    ''' must initialise them; the return value reports only whether the query succeeded.
    ''' </summary>
    Friend Function 照会番号指定世帯コード取得(ByVal str照会番号 As String, ByRef str世帯コード As String, ByRef str国籍区分 As String _
                                               , ByRef str状態フラグ As String, ByRef str審査結果 As String, ByRef str給付方法 As String) As Boolean

        Dim blnRtn As Boolean
        Dim strSql As String

        ' SELECT区設定
        strSql = "SELECT TOP 1  "
        strSql &= " 世帯コード "
        strSql &= ",国籍区分 "
        strSql &= ",状態フラグ "
        strSql &= ",審査結果 "
        strSql &= ",給付方法 "
        ' FROM区設定
        ' 定額給付情報
        strSql &= " FROM " & gobjDBRelate.TableAccept("定額給付情報")
        ' WHERE設定
        strSql &= " WHERE"
        ' 種別コード
        strSql &= " 種別コード = " & 種別コード
        ' Matches the barcode either as given or with its leading zeros removed: "000123" matches
        ' '000123' or '123'.
        strSql &= " AND バーコード IN (" & SqlString(str照会番号) & "," & SqlString(str照会番号.TrimStart("0"c)) & ")"

        ' データ取得()
        blnRtn = データ抽出(strSql, mobjRecordSet, 30)

        ' データの有無を判定(有：True、無：False)
        If blnRtn = True Then
            With mobjRecordSet
                ' On a freshly opened recordset, BOF is False only when at least one row was
                ' returned.
                If Not .BOF Then
                    str世帯コード = (CDB.NullToSpace(.Fields("世帯コード").Value)).ToString
                    str国籍区分 = (CDB.NullToSpace(.Fields("国籍区分").Value)).ToString
                    str状態フラグ = (CDB.NullToSpace(.Fields("状態フラグ").Value)).ToString
                    str審査結果 = (CDB.NullToSpace(.Fields("審査結果").Value)).ToString
                    str給付方法 = (CDB.NullToSpace(.Fields("給付方法").Value)).ToString
                End If
                ' ﾚｺｰﾄﾞｾｯﾄ(クローズ)
                .Close()
            End With
        End If

        mobjRecordSet = Nothing

        Return blnRtn
    End Function


End Class
