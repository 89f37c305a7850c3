' Writes the electoral-roll report using the design 設計_FKU_定時 and the report name 選挙人名簿 or 投票人名簿.
' The header holds the ward name, precinct name and page number. Each detail row lists the line
' number, precinct, names, sex, dates, addresses, move-out, Article 11 and status columns and the
' seal image path. Each list is passed to the base CSV writer.
Imports iClassLibrary.icom_Win

Friend Class CPDF_名簿
    Inherits CPDF_base

    Friend Sub New(ByVal is通常選挙 As Boolean)
        MyBase.New(is通常選挙)
        Me.setFileName(is通常選挙, "設計_FKU_定時", "@名簿")
    End Sub
    Friend Overrides Sub SetHeaderFooter(pPageNo As String)
        Dim ltCsvData As New List(Of String)
        With Me.名簿データ
            ltCsvData.Add(.FieldValue("行政区名"))
            ltCsvData.Add(.FieldValue("投票区名"))
            ' CInt normalises a padded page such as "007" to "7"; non-numeric text throws.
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
            ' The line number goes through CInt, which drops leading zeros.
            ltCsvData.Add(CInt(.FieldValue("d_gyo")).ToString())

            ltCsvData.Add(.FieldValue("d_tou"))

            ltCsvData.Add(.FieldValue("投票区名"))

            ltCsvData.Add(.FieldValue("d_kana"))
            ltCsvData.Add(.FieldValue("d_kanji"))

            ltCsvData.Add(.FieldValue("性別名"))

            ltCsvData.Add(DateFormatKanji1(.FieldValue("d_bday"), False))

            ltCsvData.Add(.FieldValue("d_gad1"))
            ltCsvData.Add(.FieldValue("d_gad2"))
            ltCsvData.Add(DateFormatKanji1(.FieldValue("d_ymday1"), False))
            ltCsvData.Add(DateFormatKanji1(.FieldValue("d_inday"), False))

            strWork = ""
            str抹消事由Work = ""
            ' Move-out columns read "転出 <date>" and then 福岡県 for an in-prefecture move (13) or the
            ' destination prefecture, which set異動先 sets to "国外" for abroad; both columns are empty
            ' when there is no move-out.
            Dim st異動情報 As CIdo.st異動情報 = mIdo.異動情報_転出(Me.名簿データ)
            If st異動情報.str異動事由 <> "" Then
                strWork = "転出"
                If st異動情報.str異動日 <> "" Then
                    strWork &= " " & DateFormatKanji1(st異動情報.str異動日, False)
                End If

                If st異動情報.str異動事由 = CIdo.CODE_CHANGES_県内転出 Then
                    str抹消事由Work = "福岡県"
                Else
                    str抹消事由Work = st異動情報.str異動先都道府県名
                End If
            End If
            ltCsvData.Add(strWork)
            ltCsvData.Add(str抹消事由Work)

            ' Example: code 21 with d_smday1 set prints "11条 <date>まで"; with a blank date it
            ' prints only "11条".
            If .FieldValue("d_sjiu1") = CIdo.CODE_CHANGES_十一条 Then
                strWork = "11条"
                str抹消事由Work = .FieldValue("d_smday1").Trim
                If str抹消事由Work.Length >= 1 Then strWork &= " " & DateFormatKanji1(str抹消事由Work, False) & "まで"
            Else
                strWork = ""
            End If
            ltCsvData.Add(strWork)

            '再調査 181010 Master有/無
            ltCsvData.Add("")
            '身分　３の時異動年月日を出力。措置理由と同じ
            strWork = ""
            str抹消事由Work = ""
            ' Only status code 3 fills the status name and the d_ymday2 date; other codes leave
            ' both columns empty.
            If .FieldValue("d_zok") = "3" Then
                strWork = .FieldValue("属性名")
                str抹消事由Work = DateFormatKanji1(.FieldValue("d_ymday2"), False)
            End If
            ltCsvData.Add(strWork)
            ltCsvData.Add(str抹消事由Work)

            strWork = 公印Path
            ltCsvData.Add(strWork)
        End With

        MyBase.OutputCsvDetail(ltCsvData, False)
    End Sub
End Class
