' Reads the file-destination settings from the ActDB database and returns them as a dictionary. It
' opens a CDB connection using the server, database and credentials in gobjIni情報, selects the
' SENCOM rows with c_hd '10' and c_id 'B1', and maps each c_skey to its c_sdata. strMsg always
' names the step in progress, so a failure message says which stage failed, followed by the error
' text. The connection is closed on both the normal and the exception path, and the dictionary is
' returned in either case, possibly partial or empty.
Imports ADODB


Public Class CActDBInfo

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     ファイル保存先検索 </summary>
    ''' <param name="strメッセージ">     エラーメッセージ </param>
    ''' <returns>     辞書 </returns>
    ''' --------------------------------------------------------------------
    Public Function Getファイル保存先(ByRef strメッセージ As String _
                                  ) As Dictionary(Of String, String)

        'テーブルデータ
        Dim objトランデータ As Recordset = Nothing
        ' Add throws on a duplicate c_skey; the handler then records the message and the entries
        ' read before the duplicate are still returned.
        Dim w_辞書 As New Dictionary(Of String, String)

        Dim bln異常終了 As Boolean = False
        Dim strMsg As String = String.Empty
        Dim strエラー内容 As String = String.Empty

        Dim Dbase As CDB = New CDB

        Try
            '------------------
            'オープン(C_CDB)
            '------------------
            strMsg = "ActDBのOpen"
            With Dbase
                .ConServer = gobjIni情報.ActDB_Server
                .ConDatabase = gobjIni情報.ActDB_Database
                .ConUserID = gobjIni情報.ActDB_User
                .ConPassword = gobjIni情報.ActDB_Password
                ' A failed open or select only captures CDB's error text; control falls through to
                ' CloseDataBase and the message is built after the Try block.
                If .OpenDataBase() = False Then
                    strエラー内容 = .エラー内容
                Else
                    '------------------------
                    'SENCOMからデータを抽出
                    '------------------------
                    strMsg = "ActDBからのSENCOMデータ（ファイル保存先）抽出"
                    Dim strSQLWork As String
                    strSQLWork = "SELECT *" &
                                 " FROM SENCOM" &
                                 " WHERE c_hd = '10' AND c_id = 'B1'"
                    If .RsSelect(strSQLWork, objトランデータ, 30, False) = False Then
                        strエラー内容 = .エラー内容
                    Else
                        '------------------------
                        ' SENCOMからデータを読込
                        '------------------------
                        strMsg = "ActDBからのSENCOMデータ（ファイル保存先）読み込み"
                        Dim w_file種類 As String
                        Dim w_ファイル保存先 As String
                        With objトランデータ
                            Do Until .EOF
                                w_file種類 = CDB.NullToSpace(objトランデータ.Fields("c_skey").Value()).ToString()
                                w_ファイル保存先 = CDB.NullToSpace(objトランデータ.Fields("c_sdata").Value()).ToString()
                                ' Keys and values come from NullToSpace followed by ToString, so
                                ' the dictionary holds strings for both.
                                w_辞書.Add(w_file種類, w_ファイル保存先)
                                .MoveNext()
                            Loop
                            .Close()
                        End With
                    End If

                End If
            End With
            strMsg = "ActDBのClose"
            Dbase.CloseDataBase()
        Catch ex As Exception
            strエラー内容 = ex.Message
            ' Closing again after an exception is best effort; a second failure is swallowed so
            ' the original error text in strエラー内容 is kept.
            Try
                '------------------
                'クローズ
                '------------------
                Dbase.CloseDataBase()
            Catch exW As Exception
                '--------------------------------------------
                'エラーを吐いてもそのまま続行することが目的
                '--------------------------------------------
            End Try
        End Try
        'ActDBへのLinkはここまで
        Dbase = Nothing

        ' strメッセージ is assigned only when error text was recorded and otherwise keeps the caller's
        ' value, e.g. "ActDBのOpenでエラーが発生しました。" plus a line break and the CDB error.
        If strエラー内容.Length <> 0 Then

            strメッセージ = strMsg & _
                          "でエラーが発生しました。"
            strメッセージ &= vbCrLf & strエラー内容
        End If

        Return w_辞書
    End Function
End Class
