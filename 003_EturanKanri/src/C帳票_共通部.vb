Option Explicit On

''' <summary>
''' Excel 帳票の共通部。雛型ファイルを元に帳票ファイルを作り、ヘッダー・明細(印刷明細データ追加 で溜めた行)・
''' 抽出データを、派生クラスが雛型の変数名(**名前)のセルに書く。
''' </summary>
Friend MustInherit Class C帳票_共通部

    ''' <summary>明細の先頭行にある変数名。行の高さはここから読む。</summary>
    Protected Const セル_明細データ先頭行 As String = "**閲覧年月日"

    ''' <summary>
    ''' A new instance is made on every ファイル作成 call, so it is valid only during that call.
    ''' </summary>
    Protected mXlsC As ExcelCreator6.XlsxCreator
    ''' <summary>
    ''' Entries build up across ファイル作成 calls until 印刷明細データ初期化 clears them. Clear it before adding
    ''' rows for a new report, or the old rows print again.
    ''' </summary>
    Private mlst明細 As New List(Of Object)

    Protected Friend 帳票名 As String = ""
    Friend 雛型ファイルパス As String = ""
    Friend 作成ファイルパス As String = ""
    ''' <summary>ファイル作成 が失敗したときの理由</summary>
    Friend Message As String = ""

    Protected Friend MustOverride ReadOnly Property 雛型ファイル名() As String

    ''' <summary>作成する帳票ファイルの名前。既定は 帳票名.xls。</summary>
    Protected Friend Overridable ReadOnly Property 作成ファイル名() As String
        Get
            ' Derived classes that don't override this get 帳票名 plus ".xls", e.g. "公示用帳票.xls".
            Return 帳票名 & ".xls"
        End Get
    End Property

    ''' <summary>明細1件が使う行数</summary>
    Protected Overridable ReadOnly Property 明細１件行数() As Short
        Get
            Return 1
        End Get
    End Property

    Protected Overridable Sub ヘッダーデータ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator)
    End Sub

    Protected Overridable Sub 明細データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, ByVal intIndex As Integer, ByRef obj印刷明細データ As Object)
    End Sub

    ''' <summary>
    ''' The ファイル作成 argument is passed through as Object. A value that is not a C抽出 fails the
    ''' conversion inside the Try, and the failure ends up in Message.
    ''' </summary>
    Protected Overridable Sub データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, Optional ByVal obj抽出 As C抽出 = Nothing)
    End Sub

    Friend Sub 印刷明細データ初期化()
        mlst明細.Clear()
    End Sub

    Friend Sub 印刷明細データ追加(ByVal obj印刷明細データ As Object)
        mlst明細.Add(obj印刷明細データ)
    End Sub

    ''' <summary>空でなければ前に改行を付ける(複数行のセルの2行目以降)。</summary>
    Friend Shared Function 改行付加(ByVal str文字列 As String) As String
        Return mdlメイン.改行付加(str文字列)
    End Function

    ''' <summary>雛型から 作成ファイルパス の 作成ファイル名 に帳票を作る。</summary>
    Friend Function ファイル作成(ByVal obj抽出 As Object) As Boolean
        ' Cleared first so that a successful run leaves Message empty.
        Message = ""
        mXlsC = New ExcelCreator6.XlsxCreator
        Try
            ' CreateDirectory also makes any missing parent folders and does nothing if the folder
            ' already exists.
            IO.Directory.CreateDirectory(作成ファイルパス)
            ' OpenBook takes the output path first and the template path second. A negative result
            ' is a failure, and the method returns before anything is written.
            If mXlsC.OpenBook(IO.Path.Combine(作成ファイルパス, 作成ファイル名), IO.Path.Combine(雛型ファイルパス, 雛型ファイル名)) < 0 Then
                Message = mXlsC.ErrorMessage
                Return False
            End If
            ヘッダーデータ設定(mXlsC)
            ' With 明細１件行数 of 2, entries 0, 1 and 2 get offsets 0, 2 and 4. An empty list skips the
            ' loop.
            For i As Integer = 0 To mlst明細.Count - 1
                明細データ設定(mXlsC, i * 明細１件行数, mlst明細(i))
            Next
            データ設定(mXlsC, obj抽出)
            ' Closing with True saves the book. Success is judged by ErrorNo after the close, so a
            ' save error still returns False with its message.
            mXlsC.CloseBook(True)
            If mXlsC.ErrorNo = ExcelCreator6.xlErrorNo.errNoError Then Return True
            Message = mXlsC.ErrorMessage
        Catch ex As Exception
            ' On an exception the book is closed without saving and the method falls through to
            ' return False.
            Message = ex.Message
            mXlsC.CloseBook(False)
        End Try
        Return False
    End Function

    ''' <summary>int行数 行を int元行 から int先行 へ複写する(書式・値とも)。blnAll は呼出し側が常に True。</summary>
    Protected Sub シート内行コピー(ByVal objXlsC As ExcelCreator6.XlsxCreator, ByVal int元行 As Integer, ByVal int先行 As Integer,
                                ByVal int行数 As Integer, ByVal blnAll As Boolean)
        ' Copies row by row, so source row 元行+i goes to 先行+i. For example, 元行 0, 先行 90 and 行数 45
        ' copy rows 0–44 to rows 90–134.
        For i As Integer = 0 To int行数 - 1
            objXlsC.RowCopy(int元行 + i, int先行 + i)
        Next
    End Sub

    Protected Sub シート内行削除(ByVal objXlsC As ExcelCreator6.XlsxCreator, ByVal int開始行 As Integer, ByVal int行数 As Integer)
        ' Removes int行数 rows starting at int開始行 in one call.
        objXlsC.RowDelete(int開始行, int行数)
    End Sub

End Class
