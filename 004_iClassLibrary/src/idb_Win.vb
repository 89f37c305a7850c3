' Reads connection settings from DB.txt in the startup folder into shared connection strings, then
' runs whatever SQL text is in MySql against SQL Server (SqlClient) or an OLE DB source. Callers
' set MySql first, then call a db_ method with a slot number isw. Readers and DataSets stay in the
' shared slot arrays until the next call on the same slot. Most methods return a row count, or -1
' after an error. Errors are written to SQL_Err_ log files and shown in a message box unless MyTry
' is False.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Every member is Shared, so all callers in the process share the settings, the SQL text and the
''' reader slots.
''' </summary>
Public Class idb_Win
    'データベース情報の取得
    Public Enum Extension
        mdb
        doc
        xls
        xlsx
    End Enum

    ''' <summary>
    ''' App is the startup folder and always ends in a backslash once db_open has run. MyCon is the
    ''' SqlClient connection string, MyPrn the Jet OLE DB string for the print database, and MyIns
    ''' the server name alone.
    ''' </summary>
    Public Shared MySql, MyCon, MyPrn, MyIns, App As String
    ''' <summary>
    ''' MyLog works in reverse: SQL and completion lines are logged only when it is False. db_open
    ''' sets both flags to True, so logging starts off. MyTry False hides the next error box; the
    ''' db_read variants then set it back to True, but the db_put variants leave it as it is.
    ''' </summary>
    Public Shared MyTry, MyLog As Boolean
    ''' <summary>
    ''' HSTDB_Name2 is an ODBC string used by HSTdb2; HSTDB_Name3 is built only when no Security
    ''' value is given.
    ''' </summary>
    Public Shared HSTDB_Name2 As String
    Public Shared HSTDB_Name3 As String

    Private Declare Function SQLConfigDataSource Lib "odbccp32.dll" Alias "SQLConfigDataSource" (ByVal hwndParent As Integer, ByVal fRequest As Integer, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Integer

    ''' <summary>
    ''' Must run before any other method, because every connection string and App are filled only
    ''' here. An exception from opening DB.txt is not caught and reaches the caller.
    ''' </summary>
    Public Shared Sub db_open(ODBC_Frg As Boolean)
        Dim f As System.IO.FileStream
        Dim r As System.IO.StreamReader
        Dim key As String
        Dim DB_Inf As String()

        Dim bff As String
        Dim Itm() As String

        'アプリケーション初期値
        MyTry = True
        MyLog = True

        '開始フォルダー
        App = System.Windows.Forms.Application.StartupPath
        ' The trailing backslash lets App + "DB.txt" below form a valid path.
        If App.EndsWith("\") = False Then App += "\"

        'データベースファイルからの読み込み
        f = New System.IO.FileStream(App + "DB.txt", System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' DB.txt is decoded as Shift-JIS, so Japanese comment lines and values read correctly.
        r = New System.IO.StreamReader(f, System.Text.Encoding.GetEncoding("Shift-JIS"))

        ' Six slots: 0 server, 1 security, 2 UID, 3 PWD, 4 database name, 5 print database file
        ' name.
        ReDim DB_Inf(5)
        bff = r.ReadLine
        Do Until bff Is Nothing
            ' A line is used only if it does not start with an apostrophe and is longer than 11
            ' characters after trimming. The key is in columns 1 to 10 and the value starts at
            ' column 12. For example, in "SQLDB      Sales" the key is "SQLDB" and the value is
            ' "Sales".
            If Left(bff, 1) <> "'" And Len(Trim(bff)) > 11 Then
                key = Trim(Left(bff, 10))
                If key = "Server" Then
                    ' Only the text before the first semicolon is kept, so "HOST;x" gives the
                    ' server "HOST".
                    Itm = Trim(Mid(bff, 12)).Split(";")
                    DB_Inf(0) = Itm(0).Trim
                    MyIns = DB_Inf(0)
                ElseIf key = "Security" Then
                    DB_Inf(1) = Trim(Mid(bff, 12))
                ElseIf key = "UID" Then
                    DB_Inf(2) = Trim(Mid(bff, 12))
                ElseIf key = "PWD" Then
                    DB_Inf(3) = Trim(Mid(bff, 12))
                ElseIf key = "SQLDB" Then
                    DB_Inf(4) = Trim(Mid(bff, 12))
                ElseIf key = "PrintDB" Then
                    DB_Inf(5) = Trim(Mid(bff, 12))
                ElseIf key = "Mbo_Pro" Then
                    icom_Win.Mbo = LCase(Mid(bff, 12).Trim)
                ElseIf key = "Elm_Pro" Then
                    ' Gives True only for "true" in any letter case; any other value, such as
                    ' "yes" or "1", gives False.
                    icom_Win.Elm = IIf(LCase(Trim(Mid(bff, 12))) = "true", True, False)
                ElseIf key = "Mbo2" Then
                    icom_Win.Mbo2 = IIf(LCase(Trim(Mid(bff, 12))) = "true", True, False)

                End If
            End If
            bff = r.ReadLine
        Loop
        ' Closing the reader also closes the underlying FileStream.
        r.Close()

        'データベース接続
        If DB_Inf(1) <> "" Then
            MyCon = "Server=" & DB_Inf(0) & ";Integrated Security=" & DB_Inf(1) & ";Database=" & DB_Inf(4)
            HSTDB_Name2 = "ODBC;DRIVER=SQL Server;SERVER=" & DB_Inf(0) & ";DATABASE=" & DB_Inf(4) & ";Integrated Security=" & DB_Inf(1)

        Else
            MyCon = "Server=" & DB_Inf(0) & ";UID=" & DB_Inf(2) & ";PWD=" & DB_Inf(3) & ";Database=" & DB_Inf(4)
            HSTDB_Name2 = "ODBC;DRIVER=SQL Server;SERVER=" & DB_Inf(0) & ";DATABASE=" & DB_Inf(4) & ";UID=" & DB_Inf(2) & ";PWD=" & DB_Inf(3)
            HSTDB_Name3 = "OPENDATASOURCE('SQLOLEDB','Data Source=" & DB_Inf(0) & ";User ID=" & DB_Inf(2) & ";Password=" & DB_Inf(3) & "')." & DB_Inf(4)
        End If

        ' MyPrn is set only when PrintDB is given. The file is found relative to App, so
        ' "print.mdb" means App & "print.mdb".
        If DB_Inf(5) <> "" Then
            MyPrn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App & DB_Inf(5)
        End If
    End Sub

    ''' <summary>
    ''' The slot arrays are declared with MaxDR as upper bound, so idr, odr, sdr, adr and oadr each
    ''' have 11 slots, 0 to 10, and isw must be in that range.
    ''' </summary>
    Const MaxDR As Integer = 10

    '執行関連
    Public Shared idr(MaxDR) As SqlDataReader
    Public Shared odr(MaxDR) As OleDbDataReader
    ''' <summary>
    ''' Lin_Na is placed in every log file name; while it is empty the files are named
    ''' "SQL_Log_.Log" and "SQL_Err_.Log".
    ''' </summary>
    Public Shared Lin_Na As String = ""

    ''' <summary>
    ''' The caller supplies the command with an open connection. The query runs twice: the first run
    ''' only counts rows, and the second is left open in idr(isw). If it has rows, it is already
    ''' moved to the first one, so the caller reads fields before calling Read again, or row 1 is
    ''' skipped. Returns the count, 0 when there are no rows, or -1 on error.
    ''' </summary>
    Public Shared Function db_read(cmd As SqlClient.SqlCommand, isw As Integer) As Integer
        Dim sw As System.IO.StreamWriter
        Dim Num As Integer = 0
        Try
            ' Closes the reader left by the previous call on this slot; the exception when the
            ' slot is still Nothing is ignored.
            idr(isw).Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = MySql
        Try
            If MyLog = False Then
                sw = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " " & MySql)
                sw.Close()
            End If

            idr(isw) = cmd.ExecuteReader()

            If idr(isw).HasRows = True Then
                Do While idr(isw).Read
                    Num = Num + 1
                Loop
            Else
                Num = 0
            End If

            idr(isw).Close()
            ' The count and the returned rows come from two separate executions of the same SQL.
            idr(isw) = cmd.ExecuteReader()
            If idr(isw).HasRows = True Then
                idr(isw).Read()
            End If

            If MyLog = False Then
                sw = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " 完了 " & Format(Num, "###,###,##0"))
                sw.Close()
            End If

        Catch ex As Exception
            sw = New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_read(cmd, isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            ' When MyTry is False, this one error is only logged, and the flag is set back to True
            ' so the next error is shown.
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            Else
                MyTry = True
            End If
            Num = -1
        End Try
        Return Num
    End Function

    ''' <summary>
    ''' Like db_read(cmd, isw), but nothing is written to SQL_Log_, and GC.Collect runs around the
    ''' executions. With swOpen False the reader is left before the first row, so the caller can
    ''' loop with Do While Read.
    ''' </summary>
    Public Shared Function db_read(cmd As SqlClient.SqlCommand, isw As Integer, swOpen As Boolean) As Integer
        Dim Num As Integer = 0
        GC.Collect()
        Try
            idr(isw).Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = MySql
        Try
            idr(isw) = cmd.ExecuteReader()
            If idr(isw).HasRows = True Then
                Do While idr(isw).Read
                    Num = Num + 1
                Loop
            Else
                Num = 0
            End If

            idr(isw).Close()
            GC.Collect()
            idr(isw) = cmd.ExecuteReader()
            If swOpen = True Then
                If idr(isw).HasRows = True Then
                    idr(isw).Read()
                End If
            End If

        Catch ex As Exception
            Dim sw As New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_read(cmd, isw, swOpen)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            Else
                MyTry = True
            End If
            Num = -1
        End Try
        Return Num
    End Function

    ''' <summary>
    ''' The OLE DB counterpart of db_read(cmd, isw), using the odr slots: it counts the rows, runs
    ''' the query again, and leaves the reader on the first row when there is one.
    ''' </summary>
    Public Shared Function db_Oread(ocmd As OleDbCommand, isw As Integer) As Integer
        Dim sw As System.IO.StreamWriter
        Dim Num As Integer = 0
        Try
            odr(isw).Close()
        Catch ex As Exception
        End Try

        ocmd.CommandText = MySql
        Try
            If MyLog = False Then
                sw = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " " & MySql)
                sw.Close()
            End If

            odr(isw) = ocmd.ExecuteReader()
            If odr(isw).HasRows = True Then
                Do While odr(isw).Read
                    Num = Num + 1
                Loop
            Else
                Num = 0
            End If

            odr(isw).Close()
            odr(isw) = ocmd.ExecuteReader()
            If odr(isw).HasRows = True Then
                odr(isw).Read()
            End If

            If MyLog = False Then
                sw = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " 完了 " & Format(Num, "###,###,##0"))
                sw.Close()
            End If

        Catch ex As Exception
            sw = New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_Oread(ocmd, isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            Else
                MyTry = True
            End If
            Num = -1
        End Try
        Return Num
    End Function

    ''' <summary>
    ''' The OLE DB counterpart of the swOpen variant. It writes no SQL_Log_ lines, and it moves to
    ''' the first row only when swOpen is True.
    ''' </summary>
    Public Shared Function db_Oread(ocmd As OleDbCommand, isw As Integer, swOpen As Boolean) As Integer
        Dim sw As System.IO.StreamWriter
        Dim Num As Integer = 0
        Try
            odr(isw).Close()
        Catch ex As Exception
        End Try

        ocmd.CommandText = MySql
        Try
            odr(isw) = ocmd.ExecuteReader()
            If odr(isw).HasRows = True Then
                Do While odr(isw).Read
                    Num = Num + 1
                Loop
            Else
                Num = 0
            End If

            odr(isw).Close()
            odr(isw) = ocmd.ExecuteReader()
            If swOpen = True Then
                If odr(isw).HasRows = True Then
                    odr(isw).Read()
                End If
            End If

        Catch ex As Exception
            sw = New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_Oread(ocmd, isw, swOpen)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            Else
                MyTry = True
            End If
            Num = -1
        End Try
        Return Num
    End Function

    '============データ選択処理============
    Public Shared sdr(MaxDR) As DataSet
    ''' <summary>
    ''' sdr is shared by db_read2 and db_Oread2, so using the same isw in both replaces the other's
    ''' DataSet.
    ''' </summary>
    Public Shared adr(MaxDR) As SqlDataAdapter      'Fillできるのは、SqlDataAdapter
    Public Shared oadr(MaxDR) As OleDbDataAdapter

    ''' <summary>
    ''' Fills the DataSet in sdr(isw) with the result of MySql as table TBL and returns its row
    ''' count. Errors always show a message box, whatever MyTry is, are not logged, and return -1.
    ''' </summary>
    Public Shared Function db_read2(con As SqlConnection, TBL As String, isw As Integer) As Integer
        Dim Num As Integer = 0
        Dim i As Integer

        Try
            ' If any of these steps throws, for example on a slot that is still Nothing, the rest
            ' of the cleanup steps are skipped.
            sdr(isw).Clear()
            adr(isw).Dispose()
            idr(isw).Close()
        Catch ex As Exception
        End Try

        Try
            ' isw is converted to text for the DataSet name, so slot 3 gives a DataSet named "3".
            sdr(isw) = New DataSet(isw)
            adr(isw) = New SqlDataAdapter(MySql, con)
            adr(isw).Fill(sdr(isw), TBL)
            ' The loop leaves Num equal to Rows.Count of the filled table.
            For i = 0 To sdr(isw).Tables(TBL).Rows.Count - 1
                Num = Num + 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & MySql)
            Num = -1
        End Try
        Return Num
    End Function

    ''' <summary>
    ''' Same as db_read2 but fills through an OLE DB adapter kept in oadr(isw), and closes odr(isw)
    ''' instead of idr(isw).
    ''' </summary>
    Public Shared Function db_Oread2(ocon As OleDbConnection, TBL As String, isw As Integer) As Integer
        Dim Num As Integer = 0
        Dim i As Integer

        Try
            sdr(isw).Clear()
            oadr(isw).Dispose()
            odr(isw).Close()
        Catch ex As Exception
        End Try

        Try
            sdr(isw) = New DataSet(isw)
            oadr(isw) = New OleDbDataAdapter(MySql, ocon)
            oadr(isw).Fill(sdr(isw), TBL)
            For i = 0 To sdr(isw).Tables(TBL).Rows.Count - 1
                Num = Num + 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & MySql)
            Num = -1
        End Try
        Return Num
    End Function

    ''' <summary>
    ''' Runs MySql as a non-query on the caller's command and connection, and returns
    ''' ExecuteNonQuery's result or -1 on error. SqlCommand also returns -1 for statements that
    ''' change no rows, so -1 alone does not mean failure. isw is not used here.
    ''' </summary>
    Public Shared Function db_put(cmd As SqlClient.SqlCommand, isw As Integer) As Integer
        Dim NumRows As Integer = 0
        Try

        Catch ex As Exception
        End Try

        cmd.CommandText = MySql
        Try
            If MyLog = False Then
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " " & MySql)
                sw.Close()
            End If

            NumRows = cmd.ExecuteNonQuery()

            If MyLog = False Then
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " 完了 " & Format(NumRows, "###,###,##0"))
                sw.Close()
            End If


        Catch ex As Exception
            Dim sw As New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_put(cmd, isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            End If
            NumRows = -1
        End Try
        Return NumRows

    End Function

    ''' <summary>
    ''' Opens its own connection from MyCon, with a 300-second command timeout, runs MySql, and
    ''' closes the connection again. A failure while opening is outside the Try, so it reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function db_put(isw As Integer) As Integer
        Dim NumRows As Integer = 0
        Dim con As SqlConnection = New SqlConnection()
        Dim cmd As SqlCommand = New SqlCommand()
        con.ConnectionString = MyCon
        cmd.Connection = con
        cmd.CommandTimeout = 300
        con.Open()

        cmd.CommandText = MySql
        Try
            NumRows = cmd.ExecuteNonQuery()
        Catch ex As Exception
            Dim sw As New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_put(isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            End If
            NumRows = -1
        End Try

        cmd.Dispose()
        con.Close()
        GC.Collect()

        Return NumRows
    End Function

    ''' <summary>
    ''' Closes the slot's OLE DB reader before running the non-query on the caller's command.
    ''' </summary>
    Public Shared Function db_Oput(cmd As OleDbCommand, isw As Integer) As Integer
        Dim NumRows As Integer = 0
        Try
            odr(isw).Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = MySql
        Try
            If MyLog = False Then
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " " & MySql)
                sw.Close()
            End If

            NumRows = cmd.ExecuteNonQuery()

            If MyLog = False Then
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(App + "\SQL_Log_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
                sw.WriteLine(Now & " 完了 " & Format(NumRows, "###,###,##0"))
                sw.Close()
            End If

        Catch ex As Exception
            Dim sw As New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_Oput(cmd, isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            End If
            NumRows = -1
        End Try
        Return NumRows
    End Function

    ''' <summary>
    ''' Runs MySql against the print database in MyPrn on a connection it opens and closes itself.
    ''' MyPrn must have been set by a PrintDB line. An error while opening the connection is not
    ''' caught.
    ''' </summary>
    Public Shared Function db_Oput(isw As Integer) As Integer
        Dim NumRows As Integer = 0
        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()
        con.ConnectionString = MyPrn
        cmd.Connection = con
        con.Open()

        cmd.CommandText = MySql
        Try
            NumRows = cmd.ExecuteNonQuery()
        Catch ex As Exception
            Dim sw As New System.IO.StreamWriter(App + "\SQL_Err_" + Lin_Na + ".Log", True, System.Text.Encoding.Default)
            sw.WriteLine(Now & "  -db_Oput(isw)-  " & ex.Message)
            sw.WriteLine(MySql)
            sw.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            End If
            NumRows = -1
        End Try

        con.Close()
        GC.Collect()

        Return NumRows
    End Function

    ''' <summary>
    ''' Puts the ODBC string and the table name in brackets. For example, "T1" gives
    ''' "[ODBC;DRIVER=SQL Server;SERVER=...;DATABASE=...].[T1]".
    ''' </summary>
    Public Shared Function HSTdb2(Tbl As String) As String
        Dim myText As String
        myText = "[" & HSTDB_Name2 & "].[" & Tbl & "]"

        Return myText
    End Function

    ''' <summary>
    ''' Works like db_read(cmd, isw, swOpen) but opens its own connection from MyCon, and writes no
    ''' log file on error.
    ''' </summary>
    Public Shared Function db_read(isw As Integer, swOpen As Boolean) As Integer
        Dim cmd As SqlCommand
        Dim con As SqlConnection
        Dim Num As Integer = 0

        Try
            idr(isw).Close()
        Catch ex As Exception

        End Try

        con = New SqlConnection()
        cmd = New SqlCommand()
        con.ConnectionString = MyCon
        cmd.Connection = con
        ' This connection is opened here and closes when the reader left in idr(isw) is closed.
        con.Open()

        cmd.CommandText = MySql
        Try
            idr(isw) = cmd.ExecuteReader()
            If idr(isw).HasRows = True Then
                Do While idr(isw).Read
                    Num = Num + 1
                Loop
            Else
                Num = 0
            End If

            idr(isw).Close()
            ' The second execution uses CloseConnection, so the connection stays open exactly as
            ' long as the reader in idr(isw).
            idr(isw) = cmd.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
            If swOpen = True Then
                If idr(isw).HasRows = True Then
                    idr(isw).Read()
                End If
            End If

        Catch ex As Exception
            ' On error the connection is closed here, because no reader with CloseConnection may
            ' exist to close it.
            con.Close()
            If MyTry = True Then
                MessageBox.Show(ex.Message & vbCrLf & MySql)
            Else
                MyTry = True
            End If
            Num = -1
        End Try
        Return Num
    End Function

End Class
