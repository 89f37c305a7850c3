''' <summary>
''' Interprets the movement (異動) reason codes of voter-roll rows. SqlField該当有無 builds SQL CASE
''' expressions that flag DV, Article 11, death, erasure and move-out cases. 最優先異動情報 picks, from a
''' C抽出データ row, the reason with the lowest priority string among the resident-registry, two
''' election-board and move-out reasons, while 異動情報_転出 looks only at the move-out reason. Both fill
''' the destination through set異動先, which acts only on the three move-out codes. The election-type
''' flag given to the constructor decides whether 失踪宣告 counts as a death case.
''' </summary>
Friend Class CIdo
    Inherits C管理ベース

    ''' <summary>
    ''' Set once in the constructor; read only when building the death condition.
    ''' </summary>
    Private Is通常選挙 As Boolean = True

    Public Const CODE_CHANGES_国外転出 As String = "11"
    Public Const CODE_CHANGES_県外転出 As String = "12"
    Public Const CODE_CHANGES_県内転出 As String = "13"
    Public Const CODE_CHANGES_十一条 As String = "21"
    Public Const CODE_CHANGES_誤載 As String = "31"
    Public Const CODE_CHANGES_四ヶ月抹消 As String = "33"
    Public Const CODE_CHANGES_在外移転 As String = "35"
    Public Const CODE_CHANGES_死亡 As String = "41"
    Public Const CODE_CHANGES_国籍喪失 As String = "42"
    Public Const CODE_CHANGES_失踪宣告 As String = "43"

    Public Sub New(ByVal Is通常選挙 As Boolean)
        Me.Is通常選挙 = Is通常選挙
    End Sub

    Public Enum enmState
        _DV該当 = 0
        _11条該当
        _死亡該当
        _抹消者該当
        _転出者該当
    End Enum

    ''' <summary>
    ''' Produces "(CASE WHEN cond THEN &lt;該当&gt; ELSE &lt;非該当&gt; END) AS field", with the enm該当
    ''' members written as their numeric values; an unmatched state gives "", and an empty strField
    ''' omits the alias.
    ''' </summary>
    Friend Function SqlField該当有無(ByRef intState As enmState, strField As String) As String
        Dim strSql As String = String.Empty
        Dim strWhere As String = String.Empty

        Select Case intState
            Case enmState._DV該当
                strWhere = "([d_dv] = '1')"
            Case enmState._11条該当
                strWhere = "([d_sjiu1] = " & SqlString(CODE_CHANGES_十一条) & ")"
            Case enmState._抹消者該当
                strWhere &= "([d_res] <> '')"
            Case enmState._死亡該当
                ' The IN list holds codes 41 and 42, plus 43 only for a regular election.
                strWhere &= "([d_jjiu] IN("
                strWhere &= SqlString(CODE_CHANGES_死亡)
                strWhere &= ", " & SqlString(CODE_CHANGES_国籍喪失)
                If Is通常選挙 Then
                    strWhere &= ", " & SqlString(CODE_CHANGES_失踪宣告)
                End If
                strWhere &= "))"
            Case enmState._転出者該当
                strWhere &= "([d_outjiu] IN("
                strWhere &= "  " & SqlString(CODE_CHANGES_国外転出)
                strWhere &= ", " & SqlString(CODE_CHANGES_県外転出)
                strWhere &= ", " & SqlString(CODE_CHANGES_県内転出)
                strWhere &= "))"
        End Select

        If strWhere.Length > 0 Then

            strSql &= _
                "(" & _
                "CASE"
            strSql &= _
                " WHEN " & strWhere &
                " THEN " & enm該当._該当.ToString("d") &
                " ELSE " & enm該当._非該当.ToString("d")
            strSql &=
                " END" &
                ")"

            If strField <> "" Then strSql &= " AS " & strField
        End If

        Return strSql
    End Function

#Region "----- 異動情報 -----"

    Public Structure st異動情報
        Public str異動事由 As String
        Public str異動事由名 As String
        Public str異動日 As String

        Public str異動優先順 As String

        Public str異動先 As String
        Public str異動先自治体コード As String
        Public str異動先自治体名 As String
        Public str異動先都道府県名 As String
    End Structure

    ''' <summary>
    ''' If d_outjiu is not 11, 12 or 13 the structure comes back with every field Nothing, which
    ''' compares equal to "" in VB; callers test str異動事由 &lt;&gt; "" for this.
    ''' </summary>
    Public Function 異動情報_転出(ByVal p抽出データ As C抽出データ) As st異動情報

        異動情報_転出 = New st異動情報()

        With p抽出データ
            Select Case .FieldValue("d_outjiu")
                Case CODE_CHANGES_国外転出, CODE_CHANGES_県外転出, CODE_CHANGES_県内転出
                Case Else
                    Exit Function
            End Select

            異動情報_転出.str異動日 = .FieldValue("d_outmday")
            異動情報_転出.str異動事由 = .FieldValue("d_outjiu")
            異動情報_転出.str異動事由名 = .FieldValue("転出異動事由名")

            set異動先(p抽出データ, 異動情報_転出)

        End With
    End Function

    Public Function 最優先異動情報(ByVal p抽出データ As C抽出データ) As st異動情報

        Dim w_st選挙人台帳管理 As C選挙人台帳管理.st選挙人台帳

        Dim str異動事由 As String = ""
        Dim str事由詳細 As String = ""
        Dim str異動日と事由 As String = ""

        Dim str異動優先順 As String = ""

        Dim w_st異動情報 As New st異動情報

        With p抽出データ
            w_st選挙人台帳管理.転出異動日 = .FieldValue("d_outmday")
            w_st選挙人台帳管理.選管異動日１ = .FieldValue("d_smday1")
            w_st選挙人台帳管理.選管異動日２ = .FieldValue("d_smday2")
            w_st選挙人台帳管理.住基異動日 = .FieldValue("d_jmday")
            w_st選挙人台帳管理.転出異動事由 = .FieldValue("d_outjiu")
            w_st選挙人台帳管理.選管異動事由１ = .FieldValue("d_sjiu1")
            w_st選挙人台帳管理.選管異動事由２ = .FieldValue("d_sjiu2")
            w_st選挙人台帳管理.住基異動事由 = .FieldValue("d_jjiu")

            '2019.11.02追加
            w_st選挙人台帳管理.転出異動事由名 = .FieldValue("転出異動事由名")
            w_st選挙人台帳管理.選管異動事由１名 = .FieldValue("選管異動事由１名")
            w_st選挙人台帳管理.選管異動事由２名 = .FieldValue("選管異動事由２名")
            w_st選挙人台帳管理.住基異動事由名 = .FieldValue("住基異動事由名")

            w_st選挙人台帳管理.転出異動事由優先順 = .FieldValue("転出異動事由優先順")
            w_st選挙人台帳管理.選管異動事由１優先順 = .FieldValue("選管異動事由１優先順")
            w_st選挙人台帳管理.選管異動事由２優先順 = .FieldValue("選管異動事由２優先順")
            w_st選挙人台帳管理.住基異動事由優先順 = .FieldValue("住基異動事由優先順")


        End With

        '初期値
        str異動日と事由 = w_st選挙人台帳管理.住基異動日
        ' Start from the resident-registry reason; each later candidate replaces the current one
        ' only if its priority string is strictly smaller, so ties keep the earlier source.
        str異動事由 = w_st選挙人台帳管理.住基異動事由
        str事由詳細 = w_st選挙人台帳管理.住基異動事由名
        ' Example: registry priority blank becomes "ZZZ" and election-board 1 has "03"; "03" <
        ' "ZZZ", so the election-board 1 date, code and name win.
        str異動優先順 = 異動優先順最低値(w_st選挙人台帳管理.住基異動事由優先順)

        '選挙１
        If 異動優先順最低値(w_st選挙人台帳管理.選管異動事由１優先順) < str異動優先順 Then

            str異動日と事由 = w_st選挙人台帳管理.選管異動日１
            str異動事由 = w_st選挙人台帳管理.選管異動事由１
            str事由詳細 = w_st選挙人台帳管理.選管異動事由１名
            ' The winner's raw priority is stored; it cannot be blank, because a blank one becomes
            ' "ZZZ" and can never be strictly smaller than the current value.
            str異動優先順 = w_st選挙人台帳管理.選管異動事由１優先順

        End If

        '選挙２
        If 異動優先順最低値(w_st選挙人台帳管理.選管異動事由２優先順) < str異動優先順 Then

            str異動日と事由 = w_st選挙人台帳管理.選管異動日２
            str異動事由 = w_st選挙人台帳管理.選管異動事由２
            str事由詳細 = w_st選挙人台帳管理.選管異動事由２名
            str異動優先順 = w_st選挙人台帳管理.選管異動事由２優先順

        End If

        '転出異動事由
        If 異動優先順最低値(w_st選挙人台帳管理.転出異動事由優先順) < str異動優先順 Then

            str異動日と事由 = w_st選挙人台帳管理.転出異動日
            str異動事由 = w_st選挙人台帳管理.転出異動事由
            str事由詳細 = w_st選挙人台帳管理.転出異動事由名
            str異動優先順 = w_st選挙人台帳管理.転出異動事由優先順

        End If

        With w_st異動情報
            .str異動日 = str異動日と事由
            .str異動事由 = str異動事由
            .str異動事由名 = str事由詳細
            .str異動優先順 = str異動優先順
        End With

        ' The destination fields stay empty unless the winning reason is one of the move-out
        ' codes.
        set異動先(p抽出データ, w_st異動情報)
        Return w_st異動情報
    End Function

    Private Sub set異動先(p抽出データ As C抽出データ, ByRef p異動情報 As st異動情報)
        Select Case p異動情報.str異動事由
            Case CODE_CHANGES_国外転出, CODE_CHANGES_県外転出, CODE_CHANGES_県内転出
            Case Else
                Exit Sub
        End Select

        '異動後の自治体コード
        p異動情報.str異動先自治体コード = p抽出データ.FieldValue("d_mjcd")

        ' A destination code beginning with "98" is shown as abroad even when the reason is a
        ' domestic move-out.
        If p異動情報.str異動事由 = CODE_CHANGES_国外転出 OrElse p異動情報.str異動先自治体コード.StartsWith("98") Then
            p異動情報.str異動先自治体名 = "国外"
            p異動情報.str異動先都道府県名 = "国外"
        Else
            p異動情報.str異動先自治体名 = p抽出データ.FieldValue("異動先自治体名")
            p異動情報.str異動先都道府県名 = p抽出データ.FieldValue("異動先都道府県名")

        End If

    End Sub

    ''' <summary>
    ''' Blank or whitespace priorities become "ZZZ" so they compare after digit-led priorities such
    ''' as "01"; when all four are blank, the registry reason remains with priority "ZZZ".
    ''' </summary>
    Private Function 異動優先順最低値(str異動優先順 As String) As String

        If str異動優先順.Trim = "" Then str異動優先順 = "ZZZ"
        Return str異動優先順

    End Function

#End Region

End Class
