' Roll data set that adds even sampling on top of C抽出データ. データ検索_均等 runs the query and, when rows
' exist, creates a C均等 from 該当件数 and 出力件数. Is出力行 asks it whether the current row is sampled.
' Is帳票出力行 also drops rows whose d_syokai is "1" unless Is初めて出力 is set. MoveFirst rebuilds the
' sampler so a rescan starts over.
Imports iClassLibrary.icom_Win
Friend Class C名簿データ
    Inherits C抽出データ

    Private m均等 As C均等 = Nothing

#Region "----- 出力行がどうか -----"
    Friend Is初めて出力 As Boolean
    Friend _表示方法_DV As String
    Friend _表示方法_11条 As String

    Friend ReadOnly Property Is通常選挙() As Boolean
        Get
            Return mis通常選挙
        End Get
    End Property
    Private mis通常選挙 As Boolean

    Friend Sub New(ByVal pIs通常選挙 As Boolean)
        mis通常選挙 = pIs通常選挙
    End Sub


    Friend Function Is出力行() As Boolean

        ' Requires a prior データ検索_均等 that returned rows, because m均等 is only created there.
        Return m均等.Is出力行(mRowNoCurrent)

    End Function
#End Region

#Region "----- 帳票出力行がどうか -----"
    Friend Function Is帳票出力行() As Boolean

        Return Is出力行() AndAlso (Is初めて出力 = True OrElse FieldValue("d_syokai") <> "1")
    End Function

#End Region

    Friend Function Is空白表示() As Boolean
        ' A row is blanked when the DV display mode is "2" and the _DV column is 該当, or when the
        ' Article 11 mode is "2" and _11条 is 該当.
        Return (_表示方法_DV = "2" AndAlso FieldValue("_DV") = enm該当._該当.ToString("d")) OrElse
                (_表示方法_11条 = "2" AndAlso FieldValue("_11条") = enm該当._該当.ToString("d"))

    End Function
    Friend Overloads Function FieldValue(ByVal enm項目 As 名簿データ.Enm項目) As String
        Return FieldValue(名簿データ.列名(enm項目))
    End Function

    Friend Overrides Sub MoveFirst()
        MyBase.MoveFirst()

        ' C均等 only moves forward through rows, so a fresh instance is needed before scanning again
        ' from the first row.
        If m均等 IsNot Nothing Then m均等 = New C均等(該当件数, 出力件数)
    End Sub

    Friend Function データ検索_均等(ByVal strSql As String, Optional ByVal str抽出件数Field As String = "") As Boolean

        m均等 = Nothing
        Dim bln検索結果 As Boolean = データ検索(strSql, str抽出件数Field, False)

        If bln検索結果 AndAlso HasRow() Then
            m均等 = New C均等(該当件数, 出力件数)
        End If
        Return bln検索結果
    End Function



End Class
