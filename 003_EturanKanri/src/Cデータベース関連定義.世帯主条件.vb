Option Explicit On

Partial Public Class Cデータベース関連定義

    ''' <summary>
    ''' 世帯主を表す条件。GetWhereHouseholderPerson の項目=値を AND でつなぐ。strTableName は項目名の前に付く(例 "p.")。
    ''' </summary>
    Friend Function GetSqlValueHouseholderPerson(ByRef strGovernmentName As String, intSystemMode As Integer, ByRef strTableName As String, ByRef strHouseholderCode As String) As String
        ' Each row of Pairs is one condition: column 0 holds the field name and column 1 holds the
        ' value.
        Dim Pairs(,) As String = GetWhereHouseholderPerson(strGovernmentName, intSystemMode, strHouseholderCode)
        Dim SQL As String = String.Empty
        ' With two rows and strTableName "p." the result is "p.<field1>=<value1> AND
        ' p.<field2>=<value2>"; with no rows the loop is skipped and the result is "".
        For i As Integer = 0 To Pairs.GetUpperBound(0)
            If i > 0 Then SQL &= " AND "
            SQL &= strTableName & GetSqlFieldName(Pairs(i, 0)) & "=" & GetSqlStringValue(Pairs(i, 1))
        Next
        Return SQL
    End Function

End Class
