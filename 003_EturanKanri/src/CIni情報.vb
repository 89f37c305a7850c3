Option Explicit On

''' <summary>
''' 設定ファイル(実行ファイルと同じフォルダの EturanKanri.ini、UTF-8)。
''' [セクション] と キー=値 の行から成る。
''' </summary>
Public Class CIni情報

    ''' <summary>
    ''' The path is fixed when the object is built; every read and write opens the file again, so a
    ''' value written by 出力 is seen by the next 取得.
    ''' </summary>
    Private ReadOnly mファイル名 As String

    Public DB_Server As String = String.Empty
    Public DB_User As String = String.Empty
    Public DB_Password As String = String.Empty
    Public DB_Database As String = String.Empty
    Public DB_DatabaseU As String = String.Empty
    Public DB_DatabaseJ As String = String.Empty
    Public DB_DatabaseJR As String = String.Empty
    Public DB_DatabaseJK As String = String.Empty
    Public DB_DatabaseM As String = String.Empty
    Public ActDB_Server As String = String.Empty
    Public ActDB_Database As String = String.Empty
    Public ActDB_User As String = String.Empty
    Public ActDB_Password As String = String.Empty
    ''' <summary>0:臨時福祉給付金 1:子育て世帯臨時特例給付金</summary>
    Public SystemMode As Integer = 0
    Public 受付場所コード As String = String.Empty
    Public 端末名称 As String = String.Empty
    Public 基盤連携 As Boolean = False
    Public 市情報 As String = String.Empty
    Public ExcelFolder As String = String.Empty
    Public DefaultPrint As String = String.Empty
    Public DefaultFileSave As String = String.Empty
    Public Layout_Page As String = String.Empty

    Public Sub New(ByVal strファイル名 As String)
        mファイル名 = strファイル名
    End Sub

    Public ReadOnly Property ファイル名 As String
        Get
            Return mファイル名
        End Get
    End Property

    ''' <summary>設定ファイルを読み、各項目に入れる。ファイルが無ければ False。</summary>
    Public Function 読込み() As Boolean
        ' A missing file returns False and leaves every field at its current value.
        If Not IO.File.Exists(mファイル名) Then Return False
        ' Each 値 call reads the whole file again, so loading makes one full read per key.
        DB_Server = 値("DB", "DB_Server")
        DB_User = 値("DB", "DB_User")
        DB_Password = 値("DB", "DB_Password")
        DB_Database = 値("DB", "DB_Database")
        DB_DatabaseU = 値("DB", "DB_DatabaseU")
        DB_DatabaseJ = 値("DB", "DB_DatabaseJ")
        DB_DatabaseJR = 値("DB", "DB_DatabaseJR")
        DB_DatabaseJK = 値("DB", "DB_DatabaseJK")
        DB_DatabaseM = 値("DB", "DB_DatabaseM")
        ActDB_Server = 値("ActDB", "ActDB_Server")
        ActDB_Database = 値("ActDB", "ActDB_Database")
        ActDB_User = 値("ActDB", "ActDB_User")
        ActDB_Password = 値("ActDB", "ActDB_Password")
        ' A missing key gives "" and a non-numeric value fails TryParse; both leave SystemMode at
        ' 0.
        Integer.TryParse(値("System", "SystemMode"), SystemMode)
        受付場所コード = 値("System", "受付場所コード")
        端末名称 = 値("System", "端末名称")
        基盤連携 = (値("System", "基盤連携") = "1")
        市情報 = 値("System", "市情報")
        ExcelFolder = 値("System", "ExcelFolder")
        DefaultPrint = 値("System", "DefaultPrint")
        DefaultFileSave = 値("System", "DefaultFileSave")
        Layout_Page = 値("System", "Layout_Page")
        Return True
    End Function

    Friend Function 値(ByVal strSection As String, ByVal strKey As String) As String
        ' 取得 leaves strValue untouched when the key is missing, so a missing section or key reads
        ' as an empty string.
        Dim strValue As String = String.Empty
        取得(strSection, strKey, strValue)
        Return strValue
    End Function

    ''' <summary>セクション・キーの値を strValue に返す。見つからなければ False(strValue はそのまま)。</summary>
    Public Function 取得(ByVal strSection As String, ByVal strKey As String, ByRef strValue As String) As Boolean
        If Not IO.File.Exists(mファイル名) Then Return False
        Dim strCurrent As String = String.Empty
        For Each strLine As String In IO.File.ReadAllLines(mファイル名, Text.Encoding.UTF8)
            Dim strTrim As String = strLine.Trim
            ' A line such as "[ DB ]" makes "DB" the current section; section and key names are
            ' later compared ignoring case.
            If strTrim.StartsWith("[") AndAlso strTrim.EndsWith("]") Then
                strCurrent = strTrim.Substring(1, strTrim.Length - 2).Trim
            ElseIf String.Equals(strCurrent, strSection, StringComparison.OrdinalIgnoreCase) AndAlso strTrim.Contains("=") _
                AndAlso Not strTrim.StartsWith(";") Then
                ' The key ends at the first "=", so a value may itself contain "=":
                ' "DB_Password=a=b" reads as "a=b".
                Dim intPos As Integer = strTrim.IndexOf("="c)
                If String.Equals(strTrim.Substring(0, intPos).Trim, strKey, StringComparison.OrdinalIgnoreCase) Then
                    strValue = strTrim.Substring(intPos + 1).Trim
                    ' The first match wins; a later duplicate of the key, even in a repeated
                    ' section, is never read.
                    Return True
                End If
            End If
        Next
        ' Also reached when the section exists but has no such key.
        Return False
    End Function

    ''' <summary>セクション・キーに値を書く(無ければ足す)。書けなければ False。</summary>
    Public Function 出力(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String) As Boolean
        Try
            Dim lstLines As New List(Of String)
            ' A missing file starts as an empty list, so the first write creates it.
            If IO.File.Exists(mファイル名) Then lstLines.AddRange(IO.File.ReadAllLines(mファイル名, Text.Encoding.UTF8))
            Dim strCurrent As String = String.Empty
            ' Index of the last non-blank line inside the target section, header included; a new
            ' key is inserted after it, ahead of any trailing blank lines.
            Dim intSectionEnd As Integer = -1
            For i As Integer = 0 To lstLines.Count - 1
                Dim strTrim As String = lstLines(i).Trim
                If strTrim.StartsWith("[") AndAlso strTrim.EndsWith("]") Then
                    strCurrent = strTrim.Substring(1, strTrim.Length - 2).Trim
                ElseIf String.Equals(strCurrent, strSection, StringComparison.OrdinalIgnoreCase) Then
                    If strTrim.Contains("=") AndAlso String.Equals(strTrim.Substring(0, strTrim.IndexOf("="c)).Trim, strKey, StringComparison.OrdinalIgnoreCase) Then
                        ' The rewritten line uses strKey as passed and drops the old spacing and
                        ' case: " db_server = x" becomes "DB_Server=y".
                        lstLines(i) = strKey & "=" & strValue
                        IO.File.WriteAllLines(mファイル名, lstLines, Text.Encoding.UTF8)
                        Return True
                    End If
                End If
                ' This also runs for the header line itself, because strCurrent is already
                ' updated, so in an empty section the key lands right after the header.
                If String.Equals(strCurrent, strSection, StringComparison.OrdinalIgnoreCase) AndAlso strTrim.Length > 0 Then intSectionEnd = i
            Next
            If intSectionEnd < 0 Then
                ' A section that is not found is added at the end of the file, followed by its
                ' key.
                lstLines.Add("[" & strSection & "]")
                lstLines.Add(strKey & "=" & strValue)
            Else
                lstLines.Insert(intSectionEnd + 1, strKey & "=" & strValue)
            End If
            IO.File.WriteAllLines(mファイル名, lstLines, Text.Encoding.UTF8)
            Return True
        Catch ex As Exception
            ' Any read or write error returns False; no message is kept.
            Return False
        End Try
    End Function

End Class
