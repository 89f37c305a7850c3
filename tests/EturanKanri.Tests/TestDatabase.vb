''' <summary>
''' 各テストクラスが一時フォルダに作ったデータベースを読み書きし、最後に閉じて消すための共通の手続き。
''' </summary>
Friend Module TestDatabase

    ''' <summary>SELECT の1行目1列目(行が無ければ Nothing)。</summary>
    Friend Function 値(ByVal strSql As String) As Object
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(gobjDB.RsSelect(strSql, rs, 60), gobjDB.エラー内容)
        Dim obj As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return obj
    End Function

    Friend Sub 実行(ByVal strSql As String)
        Assert.True(gobjDB.DbExecute(strSql, 60), gobjDB.エラー内容)
    End Sub

    ''' <summary>データベースを閉じ、テストの一時フォルダを消す。</summary>
    Friend Sub データベースを閉じてフォルダを消す(ByVal strFolder As String)
        If gobjDB IsNot Nothing Then gobjDB.CloseDataBase()
        Try
            Directory.Delete(strFolder, True)
        Catch ex As IOException
        End Try
    End Sub

End Module
