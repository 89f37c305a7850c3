' Writes the inspection-copy extract of the roll using the design 設計_FKU_閲覧. The header repeats
' the page number and the town name and kana, so the design can place each of them twice. Each
' detail row starts with the row number supplied by the caller. A blank row keeps that number and
' pads the rest of the row so the layout does not shift.
Imports iClassLibrary.icom_Win
Friend Class CPDF_閲覧名簿抄本
    Inherits CPDF_base


    Friend Sub New(ByVal is通常選挙 As Boolean)
        MyBase.New(is通常選挙)
        Me.setFileName(is通常選挙, "設計_FKU_閲覧", "閲覧用@名簿抄本")
    End Sub

    Friend Overrides Sub SetHeaderFooter(pPageNo As String)
        Dim ltCsvData As New List(Of String)
        With Me.名簿データ

            ltCsvData.Add(.FieldValue("行政区名"))
            ltCsvData.Add(.FieldValue("d_tou"))
            ltCsvData.Add(.FieldValue("投票区名"))
            ltCsvData.Add(.FieldValue("公称町名"))
            ltCsvData.Add(.FieldValue("公称町カナ"))
            ltCsvData.Add(CInt(pPageNo).ToString())
            ltCsvData.Add(CInt(pPageNo).ToString())
            ltCsvData.Add(.FieldValue("公称町名"))
            ltCsvData.Add(.FieldValue("公称町カナ"))
        End With
        MyBase.OutputCsvHeaderFooterAuto(ltCsvData)
    End Sub

    Friend Overrides Sub SetDetail(Optional pRow As Integer = 0, Optional pIs空白表示 As Boolean = False)
        Dim ltCsvData As New List(Of String)
        Dim str種別Work As String = "W"
        Dim strWork As String = String.Empty
        Dim str抹消事由Work As String = ""


        ' The normal path adds nine fields after the row number (kanji, kana, sex, mark, two
        ' addresses, destination, move date, birth date), so the loop from 2 to 10 adds nine
        ' empties and every row has ten columns.
        ltCsvData.Add(pRow.ToString())
        If pIs空白表示 Then
            '空白行の場合
            For index As Integer = 2 To 10
                ltCsvData.Add("")
            Next
        Else

            ltCsvData.Add(Me.名簿データ.FieldValue("d_kanji"))
            ltCsvData.Add(Me.名簿データ.FieldValue("d_kana"))
            ltCsvData.Add(Me.名簿データ.FieldValue("性別名"))

            '12月25日　続柄TINYINTの先頭に０をつけない

            strWork = CStr(IIf(Me.名簿データ.FieldValue("d_zokugaracd") = "01", "*", ""))
            ltCsvData.Add(strWork)

            ltCsvData.Add(Me.名簿データ.FieldValue("d_gad1"))
            ltCsvData.Add(Me.名簿データ.FieldValue("d_gad2"))

            Dim str転出日 As String = String.Empty
            Dim str転出先 As String = String.Empty

            Dim st異動情報 As CIdo.st異動情報 = mIdo.異動情報_転出(Me.名簿データ)
            If st異動情報.str異動事由 <> "" Then
                If st異動情報.str異動日 <> "" Then
                    '異動日の表記を和暦に変換
                    str転出日 = DateFormatKanji2Hankaku(st異動情報.str異動日)
                End If

                ' An in-prefecture move shows the destination municipality; other moves show the
                ' prefecture, or "国外" for abroad. The date goes in the following column.
                str転出先 = "転出："
                If st異動情報.str異動事由 = CIdo.CODE_CHANGES_県内転出 Then
                    str転出先 &= st異動情報.str異動先自治体名
                Else
                    str転出先 &= st異動情報.str異動先都道府県名
                End If
            End If
            ltCsvData.Add(str転出先)
            ltCsvData.Add(str転出日)

            strWork = DateFormatKanji1Space(Me.名簿データ.FieldValue("d_bday"), ".")
            ltCsvData.Add(strWork)

        End If
        MyBase.OutputCsvDetail(ltCsvData, False)

    End Sub
End Class
