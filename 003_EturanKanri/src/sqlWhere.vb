''' <summary>
''' Builds up condition text by joining each non-empty condition with " AND ", and Conditions
''' returns the combined result.
''' </summary>
Friend Class sqlWhere
    Private mWhere As String = ""
    Friend Sub addAnd(ByVal pCondition As String)
        If pCondition.Length < 1 Then
        Else
            ' The separator goes only between conditions, so adding "a" then "b" gives "a AND b".
            If mWhere.Length <> 0 Then
                mWhere += " AND "
            End If
            mWhere += pCondition

        End If
    End Sub
    Friend ReadOnly Property Conditions() As String
        Get
            Return mWhere
        End Get
    End Property
End Class
