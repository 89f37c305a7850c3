Option Strict Off
Option Explicit On

''' <summary>
''' 口座データ取り込み画面。メインメニューの「口座データ取り込み」から開く。
''' 口座のファイル(1行1世帯、カンマ区切り、Shift_JIS、見出し行なし、項目は C振込情報管理.st口座取り込み項目 の順)を読み、
''' 照会番号(定額給付情報のバーコード)の世帯の口座を C振込情報管理.口座情報登録 で振込情報に登録する(給付情報は口座登録済になる)。
''' 登録できない行は Cホストデータ取り込みログ(&lt;exe&gt;\Log\口座データ取り込みyyyyMMdd_HHmmss.log)に書いて飛ばす。
''' </summary>
Public Class frm口座情報取り込み
    Inherits frmホストデータ取り込み

    ''' <summary>取り込む口座データの国籍区分</summary>
    Private m国籍区分 As C選挙人台帳管理.国籍区分enum

    ' ゆうちょ銀行の金融機関コード(ファイルで空のとき)
    Private Const POST_OFFICE_BANK_CODE As String = "9900"
    ' 取り込みファイルの項目名(st口座取り込み項目の並び)
    Private Shared ReadOnly 取り込み項目() As String = {"照会番号", "金融機関コード", "支店コード", "科目", "口座番号",
                                                       "ゆうちょ銀行金融機関コード", "ゆうちょ銀行記号", "ゆうちょ銀行番号", "口座名義人"}

    ''' <summary>
    ''' These are the counts for the current run. Both are reset at the start of each import, and
    ''' the registered count goes back to 0 when the transaction is rolled back.
    ''' </summary>
    Private m登録件数 As Integer
    Private mエラー件数 As Integer

    Public Sub New(ByVal p国籍区分 As C選挙人台帳管理.国籍区分enum)
        MyBase.New("口座データ取り込み")
        m国籍区分 = p国籍区分
        mエラー行の説明 = "登録できない行がありました。"
    End Sub

    Protected Overrides Function 取り込み実行(ByVal strファイル As String, ByVal objログ As Cホストデータ取り込みログ, ByRef strエラー As String,
                                          ByRef str件数 As String, ByRef intエラー件数 As Integer) As Boolean
        Dim b As Boolean = 口座取り込み実行(strファイル, objログ, strエラー)
        str件数 = "登録 " & m登録件数 & "件　エラー " & mエラー件数 & "件"
        objログ.単純ログ出力(str件数)
        intエラー件数 = mエラー件数
        Return b
    End Function

    ''' <summary>
    ''' ファイルの各行を口座情報として登録する。登録できない行はログに書いて数える。
    ''' ファイルが読めないかDBエラーならFalse(登録はすべて戻す)。
    ''' </summary>
    Private Function 口座取り込み実行(ByVal strファイル As String, ByVal objログ As Cホストデータ取り込みログ, ByRef strエラー As String) As Boolean
        m登録件数 = 0
        mエラー件数 = 0

        Dim strLines() As String
        Try
            ' Code page 932 is Shift_JIS. A read failure returns before the transaction starts, so
            ' there is nothing to undo.
            strLines = IO.File.ReadAllLines(strファイル, System.Text.Encoding.GetEncoding(932))
        Catch ex As Exception
            strエラー = ex.Message
            Return False
        End Try

        Dim obj振込 As New C振込情報管理
        obj振込.国籍区分 = m国籍区分
        obj振込.種別コード = CType(gSystemMode, cモード)

        ' One transaction covers every row, so a DB error on any row undoes the rows already
        ' registered.
        If Not gobjDB.DbBeginTrans() Then
            strエラー = gobjDB.エラー内容
            Return False
        End If

        Dim b As Boolean = True
        For intLine As Integer = 0 To strLines.Length - 1
            ' Blank or whitespace-only lines are skipped and are not counted as registered or as
            ' errors.
            If strLines(intLine).Trim.Length = 0 Then Continue For
            ' This is a plain comma split with no quoting, so a value containing a comma gives
            ' more than 9 items. Such a row is logged, e.g. "項目数が9ではありません（10）". Column -1 means
            ' the whole row, and intLine + 1 is the line number counting from 1.
            Dim str項目() As String = strLines(intLine).Split(","c)
            If str項目.Length <> 取り込み項目.Length Then
                objログ.ログ出力(False, intLine + 1, -1, "", str項目, "項目数が" & 取り込み項目.Length & "ではありません（" & str項目.Length & "）")
                mエラー件数 += 1
                Continue For
            End If
            For intCol As Integer = 0 To str項目.Length - 1
                ' Trimming here makes space-only values count as empty in the checks of 口座登録項目作成.
                str項目(intCol) = str項目(intCol).Trim
            Next

            Dim obj取り込み As New C振込情報管理.st口座取り込み項目
            With obj取り込み
                .照会番号 = str項目(0)
                .金融機関_金融機関コード = str項目(1)
                .金融機関_支店コード = str項目(2)
                .金融機関_科目 = str項目(3)
                .金融機関_口座番号 = str項目(4)
                .ゆうちょ銀行_金融機関コード = str項目(5)
                .ゆうちょ銀行_記号 = str項目(6)
                .ゆうちょ銀行_番号 = str項目(7)
                .口座名義人 = str項目(8)
            End With

            Dim strログ As String = String.Empty
            Dim int列 As Integer = -1
            Dim bln論理エラー As Boolean = False
            Dim obj登録 As New C振込情報管理.st口座登録項目
            ' False means a DB error and aborts the whole import. A row that merely cannot be
            ' registered returns True with its reason in strログ.
            b = 口座登録項目作成(obj振込, obj取り込み, obj登録, strログ, int列, bln論理エラー)
            If Not b Then
                strエラー = obj振込.エラー内容
                Exit For
            End If
            If strログ.Length > 0 Then
                ' When a position was set, the column name comes from 取り込み項目, e.g. int列 4 logs
                ' "口座番号".
                objログ.ログ出力(False, intLine + 1, int列, If(int列 >= 0, 取り込み項目(int列), ""), str項目, strログ, bln論理エラー)
                mエラー件数 += 1
                Continue For
            End If

            Dim blnデータ相違 As Boolean = False
            ' A DB failure here also exits the loop with b False, which leads to the rollback
            ' below.
            b = obj振込.口座情報登録(obj登録, False, bln論理エラー, blnデータ相違)
            If Not b Then
                strエラー = obj振込.エラー内容
                Exit For
            End If
            If blnデータ相違 Then
                ' 登録済みの口座と違う口座の行は登録しない
                objログ.ログ出力(False, intLine + 1, -1, "", str項目, obj振込.エラー内容, True, True)
                mエラー件数 += 1
                Continue For
            End If
            m登録件数 += 1
        Next

        ' The commit happens only if the loop finished without a DB error. A failed commit falls
        ' into the same rollback path, which zeroes the registered count and logs the error.
        If b Then
            b = gobjDB.DbCommitTrans()
            If Not b Then strエラー = gobjDB.エラー内容
        End If
        If Not b Then
            gobjDB.DbRollbackTrans()
            m登録件数 = 0
            objログ.ログ出力(strエラー)
        End If
        Return b
    End Function

    ''' <summary>
    ''' 1行分の取り込み項目から口座登録項目を作る。登録できない行は strログ に理由(int列 に項目の位置)を入れる。
    ''' DBエラーならFalse。
    ''' </summary>
    Private Function 口座登録項目作成(ByVal obj振込 As C振込情報管理, ByVal obj取り込み As C振込情報管理.st口座取り込み項目,
                                      ByRef obj登録 As C振込情報管理.st口座登録項目, ByRef strログ As String, ByRef int列 As Integer,
                                      ByRef bln論理エラー As Boolean) As Boolean
        ' Each check below returns True with strログ set, so the caller logs and skips the row
        ' instead of aborting. int列 0 points at 照会番号.
        If obj取り込み.照会番号.Length = 0 Then
            int列 = 0
            strログ = "値がありません"
            Return True
        End If

        Dim str世帯コード As String = String.Empty
        Dim str国籍区分 As String = String.Empty
        Dim str状態フラグ As String = String.Empty
        Dim str審査結果 As String = String.Empty
        Dim str給付方法 As String = String.Empty
        ' False is a DB error. An empty 世帯コード is treated as no benefit record for the number.
        If Not obj振込.照会番号指定世帯コード取得(obj取り込み.照会番号, str世帯コード, str国籍区分, str状態フラグ, str審査結果, str給付方法) Then
            Return False
        End If
        If str世帯コード.Length = 0 Then
            int列 = 0
            strログ = "照会番号の給付情報がありません"
            Return True
        End If
        ' 振込データ作成済(データ作成P)より後の世帯は口座を変えない
        If Val(str状態フラグ) >= ProgressCode.データ作成P Then
            ' Val reads the flag as a number. A row at データ作成P or later is logged as a logical
            ' error with no column, since int列 stays -1.
            strログ = "口座を登録できない状態です（状態フラグ " & str状態フラグ & "）"
            bln論理エラー = True
            Return True
        End If

        With obj登録
            .種別コード = gSystemMode.ToString
            .国籍区分 = str国籍区分
            .世帯コード = str世帯コード
            .口座名義人カナ = obj取り込み.口座名義人
            .削除フラグ = "0"
        End With

        Dim str数値() As String
        Dim int数値列() As Integer
        ' A bank code takes precedence: when it is filled, any ゆうちょ fields on the row are ignored.
        If obj取り込み.金融機関_金融機関コード.Length > 0 Then
            ' 銀行振込
            With obj登録
                .支給方法区分 = "1"
                .金融機関コード = obj取り込み.金融機関_金融機関コード
                .支店コード = obj取り込み.金融機関_支店コード
                .口座種類コード = obj取り込み.金融機関_科目
                .口座番号 = obj取り込み.金融機関_口座番号
            End With
            str数値 = {obj登録.金融機関コード, obj登録.支店コード, obj登録.口座種類コード, obj登録.口座番号}
            ' int数値列 maps each value to its position in 取り込み項目, so a failed check can name the
            ' column.
            int数値列 = {1, 2, 3, 4}
        ElseIf obj取り込み.ゆうちょ銀行_記号.Length > 0 Then
            ' ゆうちょ振込：記号を支店コード、番号を口座番号に入れる
            With obj登録
                .支給方法区分 = "2"
                ' An empty ゆうちょ code falls back to 9900, so that field is never empty when it is
                ' checked below.
                .金融機関コード = If(obj取り込み.ゆうちょ銀行_金融機関コード.Length > 0, obj取り込み.ゆうちょ銀行_金融機関コード, POST_OFFICE_BANK_CODE)
                .支店コード = obj取り込み.ゆうちょ銀行_記号
                .口座番号 = obj取り込み.ゆうちょ銀行_番号
            End With
            str数値 = {obj登録.金融機関コード, obj登録.支店コード, obj登録.口座番号}
            int数値列 = {5, 6, 7}
        Else
            ' When neither account type is present, the row is logged with no column.
            strログ = "口座(金融機関コードかゆうちょ銀行記号)がありません"
            Return True
        End If

        Dim lng値 As Long
        For i As Integer = 0 To str数値.Length - 1
            ' NumberStyles.None accepts digits only, with no sign, space or decimal point, and an
            ' empty string fails. For example, an empty 支店コード on a bank row is reported at column
            ' 2. The parsed value is discarded, so leading zeros in the stored strings are kept.
            If Not Long.TryParse(str数値(i), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, lng値) Then
                int列 = int数値列(i)
                strログ = "数値ではありません"
                Return True
            End If
        Next
        If obj登録.口座名義人カナ.Length = 0 Then
            int列 = 8
            strログ = "値がありません"
            Return True
        End If

        ' Only bank transfers are checked against the bank master; ゆうちょ rows skip this check.
        If obj登録.支給方法区分 = "1" Then
            Dim bln有無 As Boolean
            If Not obj振込.金融機関存在チェック(obj登録.金融機関コード, obj登録.支店コード, bln有無) Then
                Return False
            End If
            If Not bln有無 Then
                int列 = 1
                ' Execution falls through to Return True, so the row is logged at column 1 rather
                ' than aborting the import.
                strログ = "金融機関コード・支店コードが銀行マスタにありません"
            End If
        End If
        Return True
    End Function

End Class
