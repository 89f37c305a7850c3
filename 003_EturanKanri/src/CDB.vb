Option Explicit On

''' <summary>
''' データベース接続(ADO)。失敗は例外にせず False を返し、理由を エラー内容 に残す。
''' </summary>
Public Class CDB

    ''' <summary>
    ''' The single connection the other methods use; it is Nothing before OpenDataBase succeeds,
    ''' after it fails and after CloseDataBase.
    ''' </summary>
    Private mCon As ADODB.Connection = Nothing
    Private mエラー内容 As String = String.Empty

    ''' <summary>
    ''' These are read only by OpenDataBase, so they must be set before it is called.
    ''' </summary>
    Public Property ConServer As String = String.Empty
    Public Property ConDatabase As String = String.Empty
    Public Property ConUserID As String = String.Empty
    Public Property ConPassword As String = String.Empty

    Public ReadOnly Property エラー内容 As String
        Get
            Return mエラー内容
        End Get
    End Property

    ''' <summary>
    ''' Gives other classes in the program the live ADO connection, or Nothing when none is open.
    ''' </summary>
    Friend ReadOnly Property Connection As ADODB.Connection
        Get
            Return mCon
        End Get
    End Property

    Public Function OpenDataBase() As Boolean
        ' Each operation clears the message first, so afterwards エラー内容 holds only the failure of
        ' that call.
        mエラー内容 = String.Empty
        Try
            mCon = New ADODB.Connection
            mCon.Open("Provider=SQLOLEDB;Data Source=" & ConServer & ";Initial Catalog=" & ConDatabase &
                      ";User ID=" & ConUserID & ";Password=" & ConPassword)
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            ' After a failed open, Connection reads Nothing rather than a half-made object.
            mCon = Nothing
            Return False
        End Try
    End Function

    Public Sub CloseDataBase()
        If mCon IsNot Nothing Then
            mCon.Close()
            mCon = Nothing
        End If
    End Sub

    ''' <summary>SELECT を実行し、結果を rs に返す。rs を閉じるのは呼出し側。</summary>
    Public Function RsSelect(ByVal strSql As String, ByRef rs As ADODB.Recordset, ByVal intTimeout As Integer, Optional ByVal blnCursor As Boolean = False) As Boolean
        mエラー内容 = String.Empty
        Try
            ' If the database was never opened, mCon is Nothing and this line throws; the catch
            ' turns that into False with the message.
            rs = mCon.Execute(strSql)
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            rs = Nothing
            Return False
        End Try
    End Function

    Public Function DbExecute(ByVal strSql As String, ByVal intTimeout As Integer) As Boolean
        mエラー内容 = String.Empty
        Try
            Dim objCount As Object = Nothing
            mCon.Execute(strSql, objCount)
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Begin, then Commit or Rollback, all run on the same mCon; the import in Cホストデータ管理 uses this
    ''' order.
    ''' </summary>
    Public Function DbBeginTrans() As Boolean
        mエラー内容 = String.Empty
        Try
            mCon.BeginTrans()
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            Return False
        End Try
    End Function

    Public Function DbCommitTrans() As Boolean
        mエラー内容 = String.Empty
        Try
            mCon.CommitTrans()
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            Return False
        End Try
    End Function

    Public Function DbRollbackTrans() As Boolean
        mエラー内容 = String.Empty
        Try
            mCon.RollbackTrans()
            Return True
        Catch ex As Exception
            mエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>DBNull・Nothing を空文字にする。</summary>
    Public Shared Function NullToSpace(ByVal objValue As Object) As Object
        ' Any other value comes back unchanged and keeps its type, which is why the result is
        ' Object.
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return String.Empty
        Return objValue
    End Function

    ''' <summary>日付を SQL の日付リテラル('yyyy/MM/dd')にする。</summary>
    Public Shared Function To日付型(ByVal dteValue As Date) As String
        ' InvariantCulture keeps "/" as the separator whatever the machine's date settings are,
        ' and the quotes are part of the result.
        Return "'" & dteValue.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "'"
    End Function

End Class
