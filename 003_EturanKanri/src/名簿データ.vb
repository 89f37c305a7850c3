''' <summary>
''' 名簿データの列。C名簿データ.FieldValue に渡すと、その列の値が読める。
''' </summary>
Friend NotInheritable Class 名簿データ

    Friend Enum Enm項目
        行政区コード
        行政区名
        ''' <summary>頁(d_pj)。名簿は頁ごとに見出しを付ける。</summary>
        大字コード
    End Enum

    ''' <summary>
    ''' Positions match the Enm項目 values 0–2, so a new member needs its column name at the same
    ''' position.
    ''' </summary>
    Private Shared ReadOnly m列名() As String = {"d_ku", "行政区名", "d_pj"}

    Friend Shared Function 列名(ByVal enm項目 As Enm項目) As String
        Return m列名(enm項目)
    End Function

End Class
