Option Explicit On

''' <summary>
''' CSV 形式のテキストファイルを1行ずつ読み、項目の配列にする("…" で囲んだ項目の中のカンマ・"" も読む)。
''' </summary>
Public Class CテキストＣＳＶ
    Inherits Cテキストベース

    Private mReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing

    Public Function Open(ByVal strファイル名 As String, ByVal enmEncoding As EncodingEnum) As Boolean
        mstrエラー内容 = String.Empty
        Try
            ' The file is opened here, so a missing file fails in Open with the message kept.
            mReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(strファイル名, GetEncoding(enmEncoding))
            mReader.SetDelimiters(",")
            ' Quoted fields may hold commas and doubled quotes.
            mReader.HasFieldsEnclosedInQuotes = True
            Return True
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>次の1行を strArray に読む。ファイルの終わりなら blnEof を True にする(strArray は Nothing)。</summary>
    Public Function Read(ByRef strArray() As String, ByRef blnEof As Boolean) As Boolean
        mstrエラー内容 = String.Empty
        Try
            strArray = Nothing
            ' The end is checked before reading, so at the end of the file the call returns True
            ' with blnEof True; callers loop until blnEof is set.
            blnEof = mReader.EndOfData
            ' A line the parser cannot read throws; the catch turns that into False with the
            ' message.
            If Not blnEof Then strArray = mReader.ReadFields()
            Return True
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            Return False
        End Try
    End Function

    Public Sub Close()
        ' Close can be called more than once; later calls do nothing.
        If mReader IsNot Nothing Then mReader.Close()
        mReader = Nothing
    End Sub

End Class
