''' <summary>
''' Chooses roughly the requested number of evenly spaced rows from a data set and keeps its
''' position between calls. Rows must be queried in ascending order.
''' </summary>
Friend Class C均等
    Dim mデータ件数 As Integer '均等用に全データ数を保持
    Dim m出力件数 As Integer '均等用に出力件数を保持

    Dim m間隔 As Decimal
    Dim m次の出力行 As Decimal = 1

    Public Sub New(ByVal intデータ件数 As Integer, ByVal int出力件数 As Integer)
        mデータ件数 = intデータ件数
        m出力件数 = int出力件数

        If int出力件数 = 1 Then
            ' Example: 10 rows and 1 output gives an interval of 5, so only row Int(1+5)=6 is
            ' selected.
            m間隔 = intデータ件数 / 2
        Else
            ' Example: 10 rows and 4 outputs gives an interval of 10/3; rows 1 and 10 always pass,
            ' and the loop steps through 1, 4.33, 7.67 and 11, so rows 4 and 7 are selected.
            m間隔 = intデータ件数 / (int出力件数 - 1)
        End If

    End Sub


#Region "----- 均等出力 -----"
    Public Function Is出力行(ByVal int判定対象行 As Integer) As Boolean
        Is出力行 = False

        ' When the data count is at most the output count, every row is output; an output count of
        ' 0 selects nothing.
        If mデータ件数 <= m出力件数 Then
            '件数が少ない時はすべての行を出力
            Is出力行 = True

        Else
            Select Case m出力件数
                Case 0
                Case 1
                    If int判定対象行 = Int(1 + m間隔) Then Is出力行 = True
                Case 2
                    If int判定対象行 = 1 OrElse int判定対象行 = mデータ件数 Then Is出力行 = True
                Case Else
                    If int判定対象行 = 1 OrElse int判定対象行 = mデータ件数 Then
                        Is出力行 = True
                    Else
                        Do
                            If int判定対象行 = Int(m次の出力行) Then
                                Is出力行 = True
                                Exit Do
                            ElseIf int判定対象行 < Int(m次の出力行) Then
                                Exit Do
                            End If
                            m次の出力行 += m間隔
                        Loop

                    End If
            End Select
        End If

    End Function
#End Region
End Class
