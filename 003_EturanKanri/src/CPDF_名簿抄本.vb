Imports iClassLibrary.icom_Win

''' <summary>
''' Builds the CSV rows for the roll extract: one header row per page, then one detail row per
''' person taken from 名簿データ.
''' </summary>
Friend Class CPDF_名簿抄本
    Inherits CPDF_base


    Friend Sub New(ByVal is通常選挙 As Boolean)
        MyBase.New(is通常選挙)
        Me.setFileName(is通常選挙, "設計_FKU_選挙", "@名簿抄本")
    End Sub


    Friend Overrides Sub SetHeaderFooter(pPageNo As String)
        Dim ltCsvData As New List(Of String)
        With Me.名簿データ
            ltCsvData.Add(.FieldValue("行政区名"))
            ltCsvData.Add(.FieldValue("d_tou"))
            ltCsvData.Add(.FieldValue("投票区名"))
            ltCsvData.Add(.FieldValue("公称町名"))
            ltCsvData.Add(.FieldValue("公称町カナ"))
            ' CInt followed by ToString drops leading zeros ("007" becomes "7"); text that is not
            ' a number throws.
            ltCsvData.Add(CInt(pPageNo).ToString())

        End With
        MyBase.OutputCsvHeaderFooterAuto(ltCsvData)
    End Sub

    Friend Overrides Sub SetDetail(Optional pRow As Integer = 0, Optional pIs空白表示 As Boolean = False)
        Dim ltCsvData As New List(Of String)
        Dim str種別Work As String = "W"
        Dim strWork As String = String.Empty
        Dim str抹消事由Work As String = ""

        With Me.名簿データ
            ' The row number is normalised the same way as the page number.
            ltCsvData.Add(CInt(.FieldValue("d_gyo")).ToString())
            '空白,棄権１～４ 表示中止
            Dim str身分Work As String
            ' Status "1" shows nothing. Any other status shows its 属性名.
            str身分Work = IIf(.FieldValue("d_zok") = "1", "", .FieldValue("属性名")).ToString()

            '異動
            Dim st異動情報 As CIdo.st異動情報 = mIdo.最優先異動情報(Me.名簿データ)
            Dim str異動年月日 As String = String.Empty
            Dim str異動事由 As String = String.Empty
            Dim str異動先自治体名 As String = String.Empty

            ' With an empty cause code, the date, cause name and destination columns all stay
            ' empty.
            If st異動情報.str異動事由 <> "" Then

                str異動事由 = st異動情報.str異動事由名
                Select Case st異動情報.str異動事由
                    ' Only move-outs fill the date and destination. Cause 22 shows nothing; every
                    ' other cause shows just its name.
                    Case CIdo.CODE_CHANGES_国外転出, CIdo.CODE_CHANGES_県外転出, CIdo.CODE_CHANGES_県内転出
                        ' Only the three move-out causes fill the move date and the destination
                        ' town.
                        str異動年月日 = Day_Conv(st異動情報.str異動日, "G.")
                        str異動先自治体名 = st異動情報.str異動先自治体名
                    Case "22"
                        ' Cause 22 blanks the cause name, so such a row shows no move information
                        ' at all.
                        st異動情報.str異動事由 = ""
                        str異動事由 = String.Empty
                    Case Else
                End Select
            End If

            ' "表示" is set when any of date, cause name, destination or status is non-empty.
            strWork = IIf(str異動年月日 & str異動事由 & str異動先自治体名 & str身分Work <> "", "表示", "").ToString
            ' Example: status "1" with no move gives "", so the column stays blank.
            ltCsvData.Add(strWork)

            ' These five blank columns keep the columns after them in line with the template.
            For index As Integer = 1 To 5
                ltCsvData.Add("")
            Next

            ltCsvData.Add(.FieldValue("d_kana"))
            ltCsvData.Add(.FieldValue("d_kanji"))

            ltCsvData.Add(.FieldValue("性別名"))

            strWork = DateFormatSpace(Day_Conv(.FieldValue("d_bday"), "G."), ".")
            ltCsvData.Add(strWork)

            '12月25日　続柄TINYINTの先頭に０をつけない

            strWork = IIf(.FieldValue("d_zokugaracd") = "01", "*", "").ToString
            ' The code must be exactly "01": a value of "1" gets no "*".
            ltCsvData.Add(strWork)


            ' The move columns go out in this order: date, cause, status, then destination.
            ltCsvData.Add(str異動年月日)

            ltCsvData.Add(str異動事由)
            ltCsvData.Add(str身分Work)
            ltCsvData.Add(str異動先自治体名)

            ltCsvData.Add(.FieldValue("d_gad1"))
            ltCsvData.Add(.FieldValue("d_gad2"))
        End With
        MyBase.OutputCsvDetail(ltCsvData, False)
    End Sub

End Class
