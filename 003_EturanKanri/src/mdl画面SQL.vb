''' <summary>
''' 画面から値をパラメータで渡して SQL を実行する(SQL 中の ? に values を順に当てはめる)。
''' </summary>
Friend Module mdl画面SQL

    '''-------------------------------------------------------------------
    '''<summary>
    '''  パラメータ付きで SQL を実行する。SELECT なら結果を rs に返す(rs を閉じるのは呼出し側)。</summary>
    '''<param name="strSql">? を値の位置に置いた SQL</param>
    '''<param name="rs">結果</param>
    '''<param name="strエラー内容">失敗時の理由</param>
    '''<param name="values">? に当てはめる値(Nothing は NULL)</param>
    '''<returns>成功したらTrue</returns>
    '''-------------------------------------------------------------------
    Friend Function パラメータ付き実行(ByVal strSql As String, ByRef rs As ADODB.Recordset, ByRef strエラー内容 As String, _
                                       ByVal ParamArray values() As Object) As Boolean
        ' Both outputs are reset first, so any failure leaves rs as Nothing and the reason in
        ' strエラー内容.
        strエラー内容 = String.Empty
        rs = Nothing
        Try
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = gobjDB.Connection
            cmd.CommandText = strSql
            For Each objValue As Object In values
                Dim enmType As ADODB.DataTypeEnum = ADODB.DataTypeEnum.adVarWChar
                Dim intSize As Integer = 0
                ' A Char is sent as a one-character string.
                If TypeOf objValue Is Char Then objValue = objValue.ToString
                If objValue Is Nothing Then
                    ' Nothing becomes SQL NULL and keeps the text type with size 0.
                    objValue = DBNull.Value
                ElseIf TypeOf objValue Is String Then
                    ' The size is the string's length, but at least 1 even for an empty string.
                    intSize = Math.Max(1, CStr(objValue).Length)
                ElseIf TypeOf objValue Is Long Then
                    enmType = ADODB.DataTypeEnum.adBigInt
                ElseIf TypeOf objValue Is Integer Then
                    enmType = ADODB.DataTypeEnum.adInteger
                ElseIf TypeOf objValue Is Date Then
                    ' Any other type, such as Decimal or Boolean, keeps the text type with size 0.
                    enmType = ADODB.DataTypeEnum.adDBTimeStamp
                End If
                ' Parameters are unnamed and fill the ? marks in the order given.
                cmd.Parameters.Append(cmd.CreateParameter("", enmType, ADODB.ParameterDirectionEnum.adParamInput, intSize, objValue))
            Next
            rs = cmd.Execute()
            Return True
        Catch ex As Exception
            strエラー内容 = ex.Message
            rs = Nothing
            Return False
        End Try
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  一覧を空にし、パラメータ付きの SELECT の結果を列の順に一覧の行にする。</summary>
    '''<param name="dgv">一覧</param>
    '''<param name="strSql">? を値の位置に置いた SQL</param>
    '''<param name="strエラー内容">失敗時の理由</param>
    '''<param name="values">? に当てはめる値</param>
    '''<returns>成功したらTrue</returns>
    '''-------------------------------------------------------------------
    Friend Function 一覧に読み込む(ByVal dgv As DataGridView, ByVal strSql As String, ByRef strエラー内容 As String, _
                                   ByVal ParamArray values() As Object) As Boolean
        ' The grid is cleared before the query, so it stays empty when the query fails.
        dgv.Rows.Clear()
        Dim rs As ADODB.Recordset = Nothing
        ' values is passed on as the ParamArray array itself, so the order of the values is kept.
        If Not パラメータ付き実行(strSql, rs, strエラー内容, values) Then Return False
        Try
            Do Until rs.EOF
                ' Cells follow the field order of the SELECT, each converted by GetDBString, so
                ' the grid needs at least as many columns as there are fields.
                dgv.Rows.Add(Enumerable.Range(0, rs.Fields.Count).Select(Function(i) gobjDBRelate.GetDBString(rs.Fields(i).Value)).ToArray)
                rs.MoveNext()
            Loop
            Return True
        Catch ex As Exception
            strエラー内容 = ex.Message
            Return False
        Finally
            ' Reached only after a successful query, so rs is always set here.
            rs.Close()
        End Try
    End Function

End Module
