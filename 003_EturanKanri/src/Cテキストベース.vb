Option Explicit On

''' <summary>
''' テキストファイルの文字コード。
''' </summary>
Public Class Cテキストベース

    ''' <summary>
    ''' Selects the encoding used to read or write a text file; GetEncoding turns it into a
    ''' Text.Encoding.
    ''' </summary>
    Public Enum EncodingEnum As Integer
        [Default] = 0
        ShiftJis = 1
        UTF8 = 2
    End Enum

    ''' <summary>
    ''' Derived classes clear this at the start of each call and set it on failure.
    ''' </summary>
    Protected mstrエラー内容 As String = String.Empty

    Public ReadOnly Property エラー内容 As String
        Get
            Return mstrエラー内容
        End Get
    End Property

    Protected Shared Function GetEncoding(ByVal enmEncoding As EncodingEnum) As Text.Encoding
        Select Case enmEncoding
            Case EncodingEnum.ShiftJis
                ' Code page 932 is Shift_JIS.
                Return Text.Encoding.GetEncoding(932)
            Case EncodingEnum.UTF8
                Return Text.Encoding.UTF8
            Case Else
                ' Covers [Default] and any other number cast to the enum.
                Return Text.Encoding.Default
        End Select
    End Function

End Class

''' <summary>
''' テキストファイル(ログ等)を新しく作り、1行ずつ書き足す。書くたびにファイルへ反映する。
''' </summary>
Public Class Cテキスト作成
    Inherits Cテキストベース

    ''' <summary>
    ''' Both stay Nothing until Open succeeds; calling テキスト１行出力 before then throws inside its Try,
    ''' so it returns False with the message.
    ''' </summary>
    Private mstrファイル名 As String = Nothing
    Private mEncoding As Text.Encoding = Nothing

    ''' <summary>ファイルを空で作る(フォルダが無ければ作る)。</summary>
    Public Function Open(ByVal strファイル名 As String, ByVal enmEncoding As EncodingEnum) As Boolean
        mstrエラー内容 = String.Empty
        Try
            mEncoding = GetEncoding(enmEncoding)
            Dim strFolder As String = IO.Path.GetDirectoryName(strファイル名)
            If Not String.IsNullOrEmpty(strFolder) Then IO.Directory.CreateDirectory(strFolder)
            ' Open empties any existing file of that name.
            IO.File.WriteAllText(strファイル名, String.Empty, mEncoding)
            ' The name is stored only after the file is created, so a failed Open keeps the
            ' earlier target.
            mstrファイル名 = strファイル名
            Return True
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>1行書き足す。blnNewLine なら行末に改行を付ける。</summary>
    Public Function テキスト１行出力(ByVal strテキスト As String, Optional ByVal blnNewLine As Boolean = True) As Boolean
        mstrエラー内容 = String.Empty
        Try
            ' Each call opens the file, appends the text and closes it again, so every line is
            ' already on disk and there is nothing to close.
            IO.File.AppendAllText(mstrファイル名, strテキスト & If(blnNewLine, vbCrLf, String.Empty), mEncoding)
            Return True
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>項目を CSV の1行(各項目を "…" で囲み、カンマ区切り)にして書き足す。</summary>
    Public Function テキスト１行出力ＣＳＶ形式(ByVal str項目() As String, Optional ByVal blnNewLine As Boolean = True) As Boolean
        Dim strLine As String = String.Empty
        If str項目 IsNot Nothing Then
            ' Each item is quoted with its inner quotes doubled (a"b becomes "a""b"); Nothing
            ' items become "", and a Nothing array writes an empty line.
            strLine = String.Join(",", Array.ConvertAll(str項目, Function(x) """" & If(x, String.Empty).Replace("""", """""") & """"))
        End If
        Return テキスト１行出力(strLine, blnNewLine)
    End Function

End Class
