' Writes an import error log for a host data file to a text file that is opened lazily on the
' first write. The file is created under the application's Log folder with a timestamped name, and
' its first line is the host data file name. ログファイル名, ホストデータファイル and 文字エンコーディング must therefore be
' set before any output. Entries marked as logic errors are dropped without writing unless
' Is論理エラーログ出力 is set. A failure stores the writer's error text in エラー内容 and normally shows an
' error message.
Option Explicit On
Option Strict On

''' <summary>
''' ホストデータログ出力
''' </summary>
''' <remarks></remarks>
Public Class Cホストデータ取り込みログ

    ''' <summary>
    ''' Nothing until the first write, and left Nothing if opening fails, so the next write tries to
    ''' open again.
    ''' </summary>
    Private mobjログ As Cテキスト作成
    Friend ホストデータファイル As String

    ''' <summary>
    ''' Read only when the file is opened.
    ''' </summary>
    Friend 文字エンコーディング As Cテキストベース.EncodingEnum

    Friend Is論理エラーログ出力 As Boolean

    ''' <summary>
    ''' ログファイル出力名称
    ''' </summary>
    ''' <remarks></remarks>
    Friend ログファイル名 As String


    Private mstrエラー内容 As String
    Public ReadOnly Property エラー内容() As String
        Get
            Return mstrエラー内容
        End Get
    End Property

    ''' <summary>
    ''' Writes the text as one line without the logic-error filter. Passing False for blnエラーメッセージ表示
    ''' suppresses the message box, but the error text is still recorded.
    ''' </summary>
    Friend Function 単純ログ出力(ByVal strログデータ As String, Optional blnエラーメッセージ表示 As Boolean = True) As Boolean

        Dim bolReturn As Boolean = True

        ' ログファイルの準備
        bolReturn = 初期設定()

        If bolReturn Then

            With mobjログ

                ' ログファイルにテキストを出力
                bolReturn = .テキスト１行出力(strログデータ, True)
                If Not bolReturn Then
                    mstrエラー内容 = .エラー内容
                End If

            End With

        End If

        If Not bolReturn Then
            If blnエラーメッセージ表示 Then
                メッセージ表示_エラー("ログ出力でエラーが発生しました。 " & vbCrLf & mstrエラー内容, "")
            End If
        End If

        Return bolReturn

    End Function

    ''' <summary>
    ''' ログの出力のみを行う
    ''' </summary>
    ''' <param name="strログデータ"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ログ出力(ByVal strログデータ As String, Optional ByVal bln論理エラー As Boolean = False) As Boolean

        Dim bolReturn As Boolean = True

        ' ログファイルの準備
        If Not Me.Is論理エラーログ出力 Then
            ' With logic-error logging off, a logic-error entry reports success without touching
            ' the file.
            If bln論理エラー Then
                Return True
            End If
        End If

        bolReturn = 初期設定()

        If bolReturn Then

            With mobjログ

                ' ログファイルにテキストを出力
                bolReturn = .テキスト１行出力("", True)
                ' Each entry is a blank line followed by a tab-indented line that quotes the
                ' message.
                bolReturn = .テキスト１行出力("" & vbTab & "エラー内容「" & strログデータ & "」", True)
                If Not bolReturn Then
                    mstrエラー内容 = .エラー内容
                End If

            End With

        End If

        If Not bolReturn Then
            メッセージ表示_エラー("ログ出力でエラーが発生しました。 " & vbCrLf & mstrエラー内容, "")
        End If

        Return bolReturn

    End Function

    ''' <summary>
    ''' 項目別のログの書出し
    ''' </summary>
    ''' <param name="bln１行内ログ出力済">一行に１度だけしか書出してはいけないログに対するフラグ</param>
    ''' <param name="int行番号">項目値CSV、項目ヘッダーCSVの書出しを行った行のインデクス値</param>
    ''' <param name="int列番号">項目の列位置</param>
    ''' <param name="str列名">項目の名前(ex:自治体）</param>
    ''' <param name="str項目別データ">項目値データ</param>
    ''' <param name="str項目別エラー">項目値に対するエラー内容</param>
    ''' <returns>True:成功</returns>
    ''' <remarks>データ一覧は、項目の定義順に並んでいるため、int項目名はintデータに存在する名前である</remarks>
    Friend Function ログ出力(ByVal bln１行内ログ出力済 As Boolean,
                        ByVal int行番号 As Integer, _
                        ByVal int列番号 As Integer, _
                        ByVal str列名 As String, _
                        ByRef str項目別データ() As String, _
                        ByVal str項目別エラー As String, _
                        Optional ByVal bln論理エラー As Boolean = False, _
                        Optional ByVal bln強制登録可 As Boolean = False) As Boolean

        Dim bolReturn As Boolean = True

        ' ログファイルの準備
        If Not Me.Is論理エラーログ出力 Then
            If bln論理エラー Then
                Return True
            End If
        End If

        bolReturn = 初期設定()


        Dim strログデータ As String = ""
        If bolReturn Then
            ' The row header and the whole row's data are written only when the caller says they
            ' have not yet been written for this row, so several item errors on one row share one
            ' header.
            If bln１行内ログ出力済 = False Then

                With mobjログ
                    strログデータ = vbCrLf

                    ' IIf returns Object, so ToString is needed under Option Strict. For row 12
                    ' not open to forced registration this gives a tab, 行12 強制登録不可, a tab and
                    ' データ「.
                    strログデータ += vbTab & "行" & int行番号 & IIf(bln強制登録可 = True, " ", " 強制登録不可").ToString() & vbTab & "データ「"

                    ' ログファイルにテキストを出力
                    bolReturn = .テキスト１行出力(strログデータ, False)
                    If bolReturn Then
                        ' The row's values follow as CSV, and then 」 closes the quote.
                        bolReturn = .テキスト１行出力ＣＳＶ形式(str項目別データ, False)
                    End If
                    If bolReturn Then
                        bolReturn = .テキスト１行出力("」", True)
                    End If
                    If Not bolReturn Then
                        mstrエラー内容 = .エラー内容
                    End If

                End With

            End If
            strログデータ = ""


            ' A negative column index means the error is not tied to one column, so only the error
            ' text is written. Otherwise the column is shown 1-based, with index 0 appearing as
            ' 列:1, and the index must lie within str項目別データ.
            If int列番号 >= 0 Then
                strログデータ += vbTab & "列:" & (int列番号 + 1)
                strログデータ += vbTab & str列名
                strログデータ += vbTab & "データ「" & str項目別データ(int列番号) & "」"
            End If
            strログデータ += vbTab & "エラー内容「" & str項目別エラー & "」"

            With mobjログ
                ' ログファイルにテキストを出力
                bolReturn = .テキスト１行出力(strログデータ, True)
                If Not bolReturn Then
                    mstrエラー内容 = .エラー内容
                End If
            End With

        End If

        If Not bolReturn Then
            メッセージ表示_エラー("ログ出力でエラーが発生しました。 " & vbCrLf & mstrエラー内容, "")

        End If

        Return bolReturn

    End Function

    ''' <summary>
    ''' Opens the log once, at the path of the Log folder plus ログファイル名, followed by the current time
    ''' as yyyyMMdd_HHmmss and then .log. The host data file name is written as the first line.
    ''' </summary>
    Private Function 初期設定() As Boolean

        Dim bolReturn As Boolean = True

        ' ログファイルの準備
        If mobjログ Is Nothing Then
            mobjログ = New Cテキスト作成

            ' ログファイルパス
            Dim strログファイルパス As String = My.Application.Info.DirectoryPath & "\Log\"

            Dim strログファイル名称 As String = Me.ログファイル名 & C日付.西暦変換(Now, "yyyyMMdd_HHmmss") & ".log"

            With mobjログ
                bolReturn = .Open(strログファイルパス & strログファイル名称, Me.文字エンコーディング)
                If bolReturn Then
                    bolReturn = .テキスト１行出力(Me.ホストデータファイル, True)
                Else
                    ' Clearing the field on an open failure lets the next call retry. If only the
                    ' header write fails, the open writer is kept and the header is not written
                    ' again.
                    mobjログ = Nothing
                End If
                If Not bolReturn Then
                    ' Inside With, the dot refers to the object captured at the start of the
                    ' block, so this still reads the failed writer's error after the field was set
                    ' to Nothing.
                    mstrエラー内容 = .エラー内容
                End If

            End With
        End If
        Return bolReturn

    End Function

    ''' <summary>
    ''' Sets the default base name for the log file; the encoding keeps its enum default, and
    ''' logic-error logging starts off.
    ''' </summary>
    Public Sub New()
        Me.mobjログ = Nothing
        Me.ホストデータファイル = ""
        Me.ログファイル名 = "ホストデータ取り込み"

    End Sub


End Class
