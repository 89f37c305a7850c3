Imports ADODB
Imports ExcelCreator
Imports System.Management
Imports System.IO.Path
Imports Microsoft.Office.Interop

Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    ''' <summary>
    ''' Builds the form-level dPrintData array from mobjRecordSet in one forward pass. Consecutive
    ''' rows that share a 支給番号 form one entry. The row whose 個人番号 equals 代表者番号 fills the household
    ''' fields: address lines, sort key, sender name and barcode. Each listed row fills the next
    ''' member slot and adds to the totals. The household totals and the defect text are rewritten
    ''' after each processed row. The municipality in dJititaiData and gSystemMode choose most
    ''' branches, and chkCSV, chkADD, chkFubi and chkKumi are read along the way.
    ''' </summary>
    Private Sub MakePrintData2()

        '申請書、発送先送付先ラベル・給付金差し込み宛名印刷一覧、不備世帯一覧作成する関数（富士宮仕様）
        '引数との整合性を図るためヘッダーのままとしている
        '世帯毎な作成

        '2015.11.26 SystemMode"1"対応

        Dim 区分Max As Integer = 14

        ' Serves twice: as the slot index when a new entry is cleared, and as the index into
        ' dFubiData during the defect lookup.
        Dim jj As Long
        ' Index of the entry being filled. After the loop, the number of entries built is this
        ' value plus one.
        Dim lngPrintCountKUBUN As Long
        ' Next free member slot in the current entry. It is reset at each new household.
        Dim lngPrintCount As Integer
        ' The slot the current row writes to. Members copy it from lngPrintCount, and the
        ' representative gets 0 or -1.
        Dim lngCount As Integer
        ' Holds the 支給番号 of the previous row, and is compared on every row to detect a household
        ' boundary.
        Dim lng前支給番号 As Long
        Dim ii As Integer
        ' Running sum of category amounts over the listed people of one household. People who get
        ' no slot add nothing to the printed total.
        Dim i給付金額 As Long
        ' Adds the category 1 amount once per listed person, whatever that person's category, so
        ' its difference to i給付金額 is the add-on total.
        Dim i基準額 As Long
        ' Number of listed people in the household.
        Dim i給付対象数 As Integer
        ' Listed people in category 2, counted only in mode 0.
        Dim i加算対象数 As Integer
        ' Holds the thirteen add-on items of the current row at indices 0 to 12, read from 加算項目０１
        ' to 加算項目１３.
        Dim W区分() As String '加算項目記録用


        '加算項目数
        ReDim W区分(12)

        ' With CSV each person uses two slots. For example, PMaxCnt 8 gives 区分Max 15, which is 16
        ' slots numbered 0 to 15. Without CSV there are 15 slots, numbered 0 to 14.
        If chkCSV.Checked Then
            区分Max = (PMaxCnt * 2) - 1 '加算も含める 0からなので
        End If

        '***************************************
        '世帯毎データを作成？

        With mobjRecordSet


            ' -1 makes the first household index 0.
            lngPrintCountKUBUN = -1

            ' Rewinds the cursor so every row is read even if the recordset was walked earlier. On
            ' an empty recordset ADO raises an error here, so at least one row is needed.
            .MoveFirst()

            ' -1 makes sure the first row opens a new entry. Rows with a null 支給番号 read as 0 and
            ' are grouped together.
            lng前支給番号 = -1

            '件数分データ作成を繰り返す
            Do Until .EOF
                ' These locals have no initializer, so VB keeps their values from the previous
                ' pass of the loop. Most are reassigned from the row below. However, str郵便,
                ' str住所１, str住所２ and str現住所郵便 are set only on representative rows, and i定額給付額区分
                ' and i子育て給付金フラグ only in modes 0 and 1.
                Dim i種別 As Integer
                Dim str性別 As String
                Dim i国籍区分 As Integer
                Dim lng世帯コード As Long
                Dim lng代表者番号 As Long
                ' Starts as 氏名 and may be replaced by the municipality rules below. It feeds both
                ' the sender name lines and the member slot.
                Dim str宛名 As String
                Dim strバーコード As String
                Dim lng申請書番号 As Long
                Dim lng宛先番号 As Long
                Dim str住所１ As String
                Dim str住所２ As String
                Dim str現住所郵便 As String
                ' Holds either "0" for a missing postal code or exactly seven digits, and the
                ' Substring calls below rely on that.
                Dim str郵便 As String
                Dim str宛名フリガナ As String
                Dim str生年月日 As String
                Dim str生年月日西暦 As String
                Dim str生年月日年号 As String
                Dim i定額給付額区分 As Integer
                Dim i子育て給付金フラグ As Integer
                Dim i状態フラグ As Integer
                Dim i不備理由 As Integer
                Dim i送付番号 As Integer
                Dim i再送付番号 As Integer
                Dim lng個人番号 As Long
                Dim str続柄コード As String
                Dim str続柄 As String
                Dim i個人国籍区分 As Integer
                Dim str通称名 As String

                ' Every read passes a fallback, so a null field never reaches the arithmetic or
                ' the comparisons below. The numeric reads fall back to 0.
                i種別 = gobjDBRelate.GetDBInteger(.Fields("種別コード").Value, 0)
                i国籍区分 = gobjDBRelate.GetDBInteger(.Fields("国籍区分").Value, 0)
                lng世帯コード = gobjDBRelate.GetDBLong(.Fields("世帯コード").Value, 0)
                lng代表者番号 = gobjDBRelate.GetDBLong(.Fields("代表者番号").Value, 0)
                strバーコード = gobjDBRelate.GetDBString(.Fields("バーコード").Value)
                lng申請書番号 = gobjDBRelate.GetDBLong(.Fields("申請者番号").Value, 0)
                ' This 支給番号 value is the grouping key that splits the rows into households.
                lng宛先番号 = gobjDBRelate.GetDBLong(.Fields("支給番号").Value, 0)
                i状態フラグ = gobjDBRelate.GetDBInteger(.Fields("状態フラグ").Value, 0)
                ' 不備理由 comes from the 出力不備理由 column. Together with 状態フラグ it selects the defect
                ' text at the end of the loop.
                i不備理由 = gobjDBRelate.GetDBInteger(.Fields("出力不備理由").Value, 0)
                i送付番号 = gobjDBRelate.GetDBInteger(.Fields("送付番号").Value, 0)
                i再送付番号 = gobjDBRelate.GetDBInteger(.Fields("再送付番号").Value, 0)
                ' Compared with 代表者番号 to pick out the representative row.
                lng個人番号 = gobjDBRelate.GetDBLong(.Fields("個人番号").Value, 0)
                str宛名 = gobjDBRelate.GetDBString(.Fields("氏名").Value)
                str宛名フリガナ = gobjDBRelate.GetDBString(.Fields("カナ氏名").Value)
                str生年月日 = gobjDBRelate.GetDBString(.Fields("生年月日").Value)
                str生年月日西暦 = gobjDBRelate.GetDBString(.Fields("生年月日西暦").Value)
                ' Despite its name, this holds 生年月日値, which is later compared numerically against
                ' 19980402.
                str生年月日年号 = gobjDBRelate.GetDBString(.Fields("生年月日値").Value)
                str性別 = gobjDBRelate.GetDBString(.Fields("性別").Value)
                str続柄コード = gobjDBRelate.GetDBString(.Fields("続柄コード").Value)
                str続柄 = gobjDBRelate.GetDBString(.Fields("続柄名").Value)
                i個人国籍区分 = gobjDBRelate.GetDBInteger(.Fields("個人国籍区分").Value, 0)
                ' The alias is read for every row but is used only in the 越谷市, 八潮市, 佐倉市 and 船橋市
                ' branches.
                str通称名 = gobjDBRelate.GetDBString(.Fields("通称名漢字").Value)

                '2021.05.20 富士宮仕様に対応するため、市川参考
                Select Case dJititaiData.市区町村名
                    ' The name is replaced before anything else, so the sort name lines, the slots
                    ' and the length checks all use the replaced name. Where the alias replaces
                    ' the name, the kana is cleared, except in 船橋市 category "3", which uses the
                    ' alias kana.
                    Case "越谷市", "八潮市"
                        ' 2018-10-09 住民異動システム改修
                        If i個人国籍区分 = 1 And str通称名.Trim <> "" Then
                            str宛名 = str通称名
                            str宛名フリガナ = ""
                        End If
                    ' Unlike 越谷市 and 八潮市, 佐倉市 uses any non-blank alias, whatever the nationality.
                    Case "佐倉市"
                        ' 2018-10-23 外国人の場合、通称名
                        If str通称名.Trim <> "" Then
                            str宛名 = str通称名
                            str宛名フリガナ = ""
                        End If
                    Case "船橋市"
                        ' 読み方区分
                        Dim str氏名利用区分 As String
                        ' 船橋市 chooses the name by this code. Any value other than "2" or "3" keeps
                        ' 氏名 and its kana.
                        str氏名利用区分 = gobjDBRelate.GetDBString(.Fields("氏名利用区分").Value)
                        Select Case str氏名利用区分
                            ' The English name replaces 氏名, but the kana read from カナ氏名 is kept.
                            Case "2"
                                '英字氏名を見る
                                str宛名 = gobjDBRelate.GetDBString(.Fields("英字氏名").Value)
                            Case "3"
                                '通称名を見る
                                str宛名 = str通称名
                                str宛名フリガナ = gobjDBRelate.GetDBString(.Fields("通称名カナ").Value)
                        End Select
                    Case "富士宮市"
                        ' In 富士宮市 a non-blank English name always wins, whatever the nationality.
                        If gobjDBRelate.GetDBString(.Fields("英字氏名").Value).Trim <> "" Then
                            str宛名 = gobjDBRelate.GetDBString(.Fields("英字氏名").Value)
                        End If
                End Select

                ' W区分 is filled only in mode 0, and it is reloaded for every row. In mode 1 its
                ' elements are never assigned.
                If gSystemMode = 0 Then
                    ' Modes other than 0 and 1 enter neither branch. Both variables then keep the
                    ' previous row's values, or 0 on the first row.
                    i定額給付額区分 = gobjDBRelate.GetDBInteger(.Fields("定額給付額区分").Value, 0)
                    i子育て給付金フラグ = gobjDBRelate.GetDBInteger(.Fields("子育て給付金フラグ").Value, 0)
                    '加算項目をコピー
                    W区分(0) = gobjDBRelate.GetDBString(.Fields("加算項目０１").Value, "0")
                    ' The "0" fallback makes a null item count as not applicable, because only
                    ' items whose Val is above 0 produce a number below.
                    W区分(1) = gobjDBRelate.GetDBString(.Fields("加算項目０２").Value, "0")
                    W区分(2) = gobjDBRelate.GetDBString(.Fields("加算項目０３").Value, "0")
                    W区分(3) = gobjDBRelate.GetDBString(.Fields("加算項目０４").Value, "0")
                    W区分(4) = gobjDBRelate.GetDBString(.Fields("加算項目０５").Value, "0")
                    W区分(5) = gobjDBRelate.GetDBString(.Fields("加算項目０６").Value, "0")
                    W区分(6) = gobjDBRelate.GetDBString(.Fields("加算項目０７").Value, "0")
                    W区分(7) = gobjDBRelate.GetDBString(.Fields("加算項目０８").Value, "0")
                    W区分(8) = gobjDBRelate.GetDBString(.Fields("加算項目０９").Value, "0")
                    W区分(9) = gobjDBRelate.GetDBString(.Fields("加算項目１０").Value, "0")
                    W区分(10) = gobjDBRelate.GetDBString(.Fields("加算項目１１").Value, "0")
                    W区分(11) = gobjDBRelate.GetDBString(.Fields("加算項目１２").Value, "0")
                    W区分(12) = gobjDBRelate.GetDBString(.Fields("加算項目１３").Value, "0")
                ElseIf gSystemMode = 1 Then  '2015.11.26 
                    ' In mode 1 the two columns are read crosswise: i定額給付額区分 takes 子育て給付金フラグ and
                    ' i子育て給付金フラグ takes 定額給付額区分. Every later test on these two variables in mode 1
                    ' is therefore checking the other column.
                    i定額給付額区分 = gobjDBRelate.GetDBInteger(.Fields("子育て給付金フラグ").Value, 0)
                    i子育て給付金フラグ = gobjDBRelate.GetDBInteger(.Fields("定額給付額区分").Value, 0)
                End If

                ' A new print entry starts whenever 支給番号 changes, so the recordset must keep each
                ' household's rows together. If the same 支給番号 appears in two separate runs, the
                ' household gets two entries.
                If lng前支給番号 <> lng宛先番号 Then
                    '区分ごとに一旦発行枚数を集計


                    lngPrintCountKUBUN += 1
                    lng前支給番号 = lng宛先番号

                    ' ReDim Preserve grows the array by one and keeps the entries already built.
                    ReDim Preserve dPrintData(lngPrintCountKUBUN)


                    ' ReDim with 区分Max gives 区分Max + 1 elements. In 市川市 the last one, 区分Max, holds
                    ' the representative apart from the listed members.
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).氏名(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).カナ氏名(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).続柄(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).生年月日(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).生年月日値(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).性別(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).給付額(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).給付額値(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).年齢(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).個人国籍区分(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).加算対象番号(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).個人番号(区分Max)
                    '2018-08-22 八潮改修
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).扶養主フラグ(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).被扶養者フラグ(区分Max)
                    ReDim Preserve dPrintData(lngPrintCountKUBUN).課税状況(区分Max)

                    '区分数分繰り返す
                    For jj = 0 To 区分Max
                        '発行データを組み立てる
                        'CSVは2行使うので区分数２倍のエリアを用意している

                        dPrintData(lngPrintCountKUBUN).氏名(jj) = String.Empty
                        ' Every slot is set to an empty string, so later code never meets Nothing
                        ' in a slot that no row filled. The Trim in the 市川市 counter check is one
                        ' such place.
                        dPrintData(lngPrintCountKUBUN).カナ氏名(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).続柄(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).生年月日(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).生年月日値(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).性別(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).給付額(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).給付額値(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).年齢(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).個人国籍区分(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).加算対象番号(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).個人番号(jj) = String.Empty
                        '2018-08-22 八潮改修
                        dPrintData(lngPrintCountKUBUN).扶養主フラグ(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).被扶養者フラグ(jj) = String.Empty
                        dPrintData(lngPrintCountKUBUN).課税状況(jj) = String.Empty

                        '消除者は氏名などは印字しない　2021.09.23
                        If dJititaiData.市区町村名 = "市川市" Then
                            ' These placeholders stay in every slot that no listed person fills,
                            ' so unused rows print asterisks in 市川市. 続柄, 給付額 and the other arrays
                            ' stay empty.
                            dPrintData(lngPrintCountKUBUN).氏名(jj) = "**********"
                            dPrintData(lngPrintCountKUBUN).カナ氏名(jj) = "**********"
                            dPrintData(lngPrintCountKUBUN).性別(jj) = "***"
                            dPrintData(lngPrintCountKUBUN).生年月日(jj) = "*****"
                            dPrintData(lngPrintCountKUBUN).課税状況(jj) = "*****"


                        End If


                    Next jj

                    ' These household fields come from whichever row of the household comes first.
                    dPrintData(lngPrintCountKUBUN).バーコード = gobjDBRelate.GetDBString(.Fields("バーコード").Value).ToString '2015.12.16
                    ' The shipping date d発送日 is formatted with the era pattern "gy年M月d日", and it
                    ' is the same for every entry.
                    dPrintData(lngPrintCountKUBUN).発送日 = C日付.和暦変換(d発送日, "gy年M月d日") '2015.07.09
                    ' This default keeps ソート set even for an entry whose representative row is
                    ' skipped or absent, and the sort comparison needs that.
                    dPrintData(lngPrintCountKUBUN).ソート = "0"
                    ' Raised to "1" below as soon as any listed person has nationality category 1.
                    dPrintData(lngPrintCountKUBUN).外国人含む = "0"
                    ' Raised to "2" below when a listed person meets the unreported test.
                    dPrintData(lngPrintCountKUBUN).未申告含む = "1"
                    ' A full-width space. It becomes "※" below once any listed person meets the
                    ' duplicate test, and it is never reset within the household.
                    dPrintData(lngPrintCountKUBUN).重複対象 = "　"
                    ' Taken from the first row of the household, which need not be the
                    ' representative row.
                    dPrintData(lngPrintCountKUBUN).国籍区分 = i国籍区分

                    ' Slot 0 is kept for the representative, so other members start at slot 1.
                    lngPrintCount = 1 '個人単位のカウント
                    ' The totals restart for each household, so nothing carries over from the
                    ' previous entry.
                    i給付金額 = 0
                    i基準額 = 0
                    i給付対象数 = 0
                    i加算対象数 = 0

                End If

                ' If no row of the household has 個人番号 equal to 代表者番号, the address lines, name
                ' lines and sort key of the entry keep their defaults.
                If lng個人番号 = lng代表者番号 Then

                    ' This jump also skips the totals, the defect lookup and the progress update.
                    ' The household entry stays with its defaults.
                    If gSystemMode = 1 And i定額給付額区分 <> 1 And Me.chkADD.Checked = False Then GoTo NEXTLB

                    '2021.09.23 市内外を考慮
                    dPrintData(lngPrintCountKUBUN).市内外 = 0
                    ' 市内外 becomes 1 in two cases. One is a recorded removal reason together with a
                    ' moved-to address. The other is a moved-to municipality code that differs
                    ' from dJititaiData.市区町村コード, again together with a moved-to address. For
                    ' example, an empty removal code, a different moved-to code and a filled
                    ' 異動先住所１ give 1. The same row with an empty 異動先住所１ stays 0.
                    If gobjDBRelate.GetDBString(.Fields("消除事由コード").Value) <> "" Then
                        If gobjDBRelate.GetDBString(.Fields("異動先住所１").Value) <> "" Then
                            dPrintData(lngPrintCountKUBUN).市内外 = 1
                        End If
                    End If
                    ' A moved-to code equal to the municipality's own code never sets 1 through
                    ' this test.
                    If gobjDBRelate.GetDBString(.Fields("異動先自治体コード").Value) <> "" Then
                        If gobjDBRelate.GetDBString(.Fields("異動先自治体コード").Value) <> dJititaiData.市区町村コード Then
                            If gobjDBRelate.GetDBString(.Fields("異動先住所１").Value) <> "" Then
                                dPrintData(lngPrintCountKUBUN).市内外 = 1
                            End If
                        End If
                    End If

                    ' The Long 代表者番号 is stored in the String field as its digits.
                    dPrintData(lngPrintCountKUBUN).代表者番号 = lng代表者番号

                    ' Reset for each representative. The address splits, the sender name split and
                    ' any listed name over 60 characters can set it to 1.
                    dPrintData(lngPrintCountKUBUN).文字数超過 = 0

                    ' Both null and any value whose Val is 0 count as missing, so "0000000" is
                    ' treated like no code.
                    If IsDBNull(.Fields("郵便番号").Value) OrElse Val(.Fields("郵便番号").Value) = 0 Then
                        ' "0" marks a missing code. The barcode is skipped for it, and it is also
                        ' the sort key for these rows.
                        str郵便 = "0"
                        ' A missing code also marks the household as 市内外 1. That withholds the
                        ' city-name prefix and keeps the customer barcode blank.
                        dPrintData(lngPrintCountKUBUN).市内外 = 1
                    Else
                        ' The code is padded to seven digits, and the label shows it as 3-4. For
                        ' example, 12345 becomes "0012345" and then "001-2345".
                        str郵便 = Format(Val(.Fields("郵便番号").Value), "0000000")
                    End If

                    ' This must run after 市内外 is settled. The city name is added only for
                    ' addresses inside the city.
                    If bln住所市名付加 = True And dPrintData(lngPrintCountKUBUN).市内外 = 0 Then
                        ' With bln住所市名付加 on and 市内外 0, the municipality name is put in front of
                        ' 住所１. The same text goes to the print line and to the CSV copy.
                        str住所１ = dJititaiData.市区町村名 & gobjDBRelate.GetDBString(.Fields("住所１").Value)
                        dPrintData(lngPrintCountKUBUN).CSV住所１ = dJititaiData.市区町村名 & gobjDBRelate.GetDBString(.Fields("住所１").Value)
                    Else
                        str住所１ = gobjDBRelate.GetDBString(.Fields("住所１").Value)
                        dPrintData(lngPrintCountKUBUN).CSV住所１ = gobjDBRelate.GetDBString(.Fields("住所１").Value)
                    End If
                    ' 住所２ never gets the prefix and is used unchanged in both places.
                    str住所２ = gobjDBRelate.GetDBString(.Fields("住所２").Value)
                    dPrintData(lngPrintCountKUBUN).CSV住所２ = gobjDBRelate.GetDBString(.Fields("住所２").Value)

                    ' This uses the same normalisation as 郵便番号, but a missing code gives an empty
                    ' string rather than "0". 現住所郵便番号 then stays empty instead of gaining a
                    ' hyphen.
                    If String.IsNullOrEmpty(gobjDBRelate.GetDBString(.Fields("現住所郵便番号").Value)) OrElse Val(.Fields("現住所郵便番号").Value) = 0 Then
                        str現住所郵便 = ""
                    Else
                        str現住所郵便 = Format(Val(.Fields("現住所郵便番号").Value), "0000000")
                    End If
                    dPrintData(lngPrintCountKUBUN).現住所郵便番号 = String.Empty
                    If str現住所郵便 <> "" Then
                        ' For example, "0012345" becomes "001-2345". The seven-digit form from
                        ' Format guarantees that both Substring calls fit.
                        dPrintData(lngPrintCountKUBUN).現住所郵便番号 = str現住所郵便.Substring(0, 3) & "-" & str現住所郵便.Substring(3, 4)
                    End If


                    ' The prefix rule mirrors the one for 住所１ and also depends on the 市内外 value
                    ' settled above.
                    If bln住所市名付加 = True And dPrintData(lngPrintCountKUBUN).市内外 = 0 Then
                        dPrintData(lngPrintCountKUBUN).現住所１ = dJititaiData.市区町村名 & gobjDBRelate.GetDBString(.Fields("現住所１").Value)
                    Else
                        dPrintData(lngPrintCountKUBUN).現住所１ = gobjDBRelate.GetDBString(.Fields("現住所１").Value)
                    End If

                    ' 現住所２ is copied without any prefix.
                    dPrintData(lngPrintCountKUBUN).現住所２ = gobjDBRelate.GetDBString(.Fields("現住所２").Value)
                    '審査中チェックから住町を抜く処理　2016.07.04
                    If dJititaiData.市区町村名 = "新座市" Then
                        ' In 新座市 a blank 住所１ leaves cb住所1 unassigned, and the barcode call below
                        ' receives it as it stands.
                        If String.IsNullOrEmpty(str住所１.Trim) = False Then
                            dPrintData(lngPrintCountKUBUN).cb住所1 = RepChouNo(str住所１)
                        End If
                    Else
                        ' Everywhere else, cb住所1 is 住所１ after any city-name prefix, and it is what
                        ' CBar処理 receives.
                        dPrintData(lngPrintCountKUBUN).cb住所1 = str住所１
                    End If

                    '2017.08.17
                    '代表者印刷エリアの削除方法の変更
                    '代表者系でエラーは発生しない
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        ' 佐倉市 always lists the representative in slot 0, whatever the category.
                        lngCount = 0
                    Else
                        ' Outside 佐倉市 the representative gets slot 0 only in category 1 or 2.
                        If (i定額給付額区分 = 1) Or (i定額給付額区分 = 2) Then
                            '給付世帯はここに来る
                            lngCount = 0
                        Else
                            '非給付世帯は代表者所の削除
                            lngCount = -1
                            ' The representative is not listed, so the next member takes slot 0.
                            ' This only works when the representative row comes before the other
                            ' members of the household.
                            lngPrintCount = 0
                        End If
                    End If

                    'パラメーター 郵便番号 住所 20130501
                    dPrintData(lngPrintCountKUBUN).郵便番号 = " "
                    ' Both default to a single space, and that value stays when the code is
                    ' missing.
                    dPrintData(lngPrintCountKUBUN).カスタマーバーコード = " "
                    If str郵便 <> "0" Then
                        ' CBar処理 gets the seven-digit code, cb住所1, and 住所２ preceded by a
                        ' full-width space. The hyphenated form is built only for the label.
                        dPrintData(lngPrintCountKUBUN).カスタマーバーコード = CBar処理(str郵便, dPrintData(lngPrintCountKUBUN).cb住所1, "　" & str住所２)
                        dPrintData(lngPrintCountKUBUN).郵便番号 = str郵便.Substring(0, 3) & "-" & str郵便.Substring(3, 4)
                    End If
                    ' 2019.01.29 消除者から住所印字を外す
                    If dPrintData(lngPrintCountKUBUN).市内外 = 1 Then
                        dPrintData(lngPrintCountKUBUN).カスタマーバーコード = " "
                    End If
                    ' The raw 住所コード, which later serves as the sort key in 新座市 and 佐倉市.
                    dPrintData(lngPrintCountKUBUN).住所コード = gobjDBRelate.GetDBString(.Fields("住所コード").Value)

                    If dJititaiData.市区町村名 = "市川市" Then
                        ' In 市川市 a 住所１ over 50 characters takes three lines of 25, which leaves
                        ' only 住所4 for 住所２. For example, 60 characters split 25/25/10. A 住所２ of 30
                        ' characters then keeps only its first 25 and sets 文字数超過.
                        If Len(str住所１) > 50 Then
                            dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Substring(0, 25)
                            dPrintData(lngPrintCountKUBUN).住所2 = str住所１.Substring(25, 25)
                            If Len(str住所１) > 75 Then
                                dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所１.Substring(50, 25)
                            Else
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所１.Substring(50)
                            End If
                            If Len(str住所２) <= 25 Then
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Trim
                            Else
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Substring(0, 25)
                                dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                            End If
                        Else
                            If Len(str住所１) > 25 Then
                                dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Substring(0, 25)
                                dPrintData(lngPrintCountKUBUN).住所2 = str住所１.Substring(25)
                                If Len(str住所１) > 50 Then
                                    dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                End If
                            Else
                                dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Trim
                            End If
                            If Len(str住所２) > 25 Then
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所２.Substring(0, 25)
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Substring(25)
                                If Len(str住所２) > 50 Then
                                    dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                End If
                            Else
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所２.Trim
                            End If
                        End If
                        ' 審査日時 is stored only in the 市川市 branch.
                        dPrintData(lngPrintCountKUBUN).審査日時 = gobjDBRelate.GetDBDate(.Fields("審査日時").Value) '2016.04.05
                    Else
                        ' Outside 市川市 the address is split into lines of 20 characters (市川市 uses
                        ' 25). For example, a 住所１ of 45 characters becomes 20/20/5. At 65
                        ' characters it becomes 20/20/20, the last 5 characters are not printed,
                        ' and 文字数超過 is set.
                        If Len(str住所１) > 40 Then
                            dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Substring(0, 20)
                            dPrintData(lngPrintCountKUBUN).住所2 = str住所１.Substring(20, 20)
                            If Len(str住所１) > 60 Then
                                dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所１.Substring(40, 20)
                            Else
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所１.Substring(40)
                            End If
                            If Len(str住所２) <= 20 Then
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Trim
                            Else
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Substring(0, 20)
                                dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                            End If
                        Else
                            If Len(str住所１) > 20 Then
                                dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Substring(0, 20)
                                dPrintData(lngPrintCountKUBUN).住所2 = str住所１.Substring(20)
                                If Len(str住所１) > 40 Then
                                    dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                End If
                            Else
                                dPrintData(lngPrintCountKUBUN).住所1 = str住所１.Trim
                            End If
                            If Len(str住所２) > 20 Then
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所２.Substring(0, 20)
                                dPrintData(lngPrintCountKUBUN).住所4 = str住所２.Substring(20)
                                If Len(str住所２) > 40 Then
                                    dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                                End If
                            Else
                                dPrintData(lngPrintCountKUBUN).住所3 = str住所２.Trim
                            End If
                        End If
                    End If

                    '送付宛名作成
                    If Len(str宛名) > 40 Then
                        '3行目半角２０字以上または1行目半角20字
                        dPrintData(lngPrintCountKUBUN).送付氏名1 = str宛名.Substring(0, 20)
                        dPrintData(lngPrintCountKUBUN).送付氏名2 = str宛名.Substring(20, 20)
                        dPrintData(lngPrintCountKUBUN).送付氏名3 = str宛名.Substring(40)
                        If Len(str宛名) > 60 Then
                            dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                        End If
                    ElseIf Len(str宛名) > 20 Then
                        '2019.12.28　佐倉仕様
                        '2行目半角２０字以下はスペースを詰める 
                        dPrintData(lngPrintCountKUBUN).送付氏名1 = str宛名.Substring(0, 20)
                        dPrintData(lngPrintCountKUBUN).送付氏名2 = str宛名.Substring(20)
                        dPrintData(lngPrintCountKUBUN).送付氏名3 = ""
                    Else
                        ' A name of up to 20 characters fits whole on the first line.
                        dPrintData(lngPrintCountKUBUN).送付氏名1 = str宛名
                        dPrintData(lngPrintCountKUBUN).送付氏名2 = ""
                        dPrintData(lngPrintCountKUBUN).送付氏名3 = ""
                    End If
                    ' The CSV keeps the full name, unsplit.
                    dPrintData(lngPrintCountKUBUN).CSV送付氏名 = str宛名

                    dPrintData(lngPrintCountKUBUN).世帯コード = lng世帯コード
                    ' The send numbers are copied unchanged from the representative row.
                    dPrintData(lngPrintCountKUBUN).送付番号 = i送付番号
                    dPrintData(lngPrintCountKUBUN).再送付番号 = i再送付番号

                    '住所コードソート追加 20131129
                    Select Case dJititaiData.市区町村名
                        ' 新座市 sorts by the raw 住所コード string, compared as text.
                        Case "新座市"
                            dPrintData(lngPrintCountKUBUN).ソート = dPrintData(lngPrintCountKUBUN).住所コード

                        Case "佐倉市", "富士宮市", "船橋市"
                            '関数では郵便到達順のみ
                            If dJititaiData.市区町村名 = "佐倉市" Then
                                ' 本世帯コード is stored only for 佐倉市.
                                dPrintData(lngPrintCountKUBUN).本世帯コード = gobjDBRelate.GetDBString(.Fields("本世帯コード").Value) '2015.11.11 
                                If Not String.IsNullOrEmpty(dPrintData(lngPrintCountKUBUN).住所コード.Trim) Then
                                    ' The trimmed 住所コード needs at least five characters here, or
                                    ' Substring throws. The leading digit 0 to 3 groups the
                                    ' entries before the raw code. An empty code gets a "3" key
                                    ' that sorts with the last group.
                                    Select Case dPrintData(lngPrintCountKUBUN).住所コード.Trim.Substring(0, 5)
                                        ' For example, a trimmed code "4812345" gets the key
                                        ' "34812345", and "2301234" gets "22301234". The prefix
                                        ' digit groups the entries first, and the code then orders
                                        ' them within each group.
                                        Case "12212"
                                            dPrintData(lngPrintCountKUBUN).ソート = "0" & dPrintData(lngPrintCountKUBUN).住所コード.Trim
                                        Case Else
                                            Select Case dPrintData(lngPrintCountKUBUN).住所コード.Trim.Substring(0, 2)
                                                Case "12" '千葉市
                                                    dPrintData(lngPrintCountKUBUN).ソート = "1" & dPrintData(lngPrintCountKUBUN).住所コード.Trim
                                                Case "48"
                                                    dPrintData(lngPrintCountKUBUN).ソート = "3" & dPrintData(lngPrintCountKUBUN).住所コード.Trim
                                                Case Else
                                                    dPrintData(lngPrintCountKUBUN).ソート = "2" & dPrintData(lngPrintCountKUBUN).住所コード.Trim
                                            End Select
                                    End Select
                                Else
                                    dPrintData(lngPrintCountKUBUN).ソート = "399999999999"
                                End If
                            Else
                                '2017.11.29
                                '（船橋は到達順ソート）
                                dPrintData(lngPrintCountKUBUN).ソート = str郵便
                            End If
                            '2017.05.18 日本語版対応
                            dPrintData(lngPrintCountKUBUN).基準日住所コード = gobjDBRelate.GetDBString(.Fields("基準日住所コード").Value)
                            ' The reference-date address fields are filled only for 佐倉市, 富士宮市, 船橋市
                            ' and 市川市.
                            dPrintData(lngPrintCountKUBUN).基準日郵便番号 = gobjDBRelate.GetDBString(.Fields("基準日郵便番号").Value)
                            ' Unlike the current address, the prefix here depends only on
                            ' bln住所市名付加 and not on 市内外.
                            If bln住所市名付加 Then
                                dPrintData(lngPrintCountKUBUN).基準日住所１ = dJititaiData.市区町村名 & gobjDBRelate.GetDBString(.Fields("基準日住所１").Value)
                            Else
                                dPrintData(lngPrintCountKUBUN).基準日住所１ = gobjDBRelate.GetDBString(.Fields("基準日住所１").Value)
                            End If

                            dPrintData(lngPrintCountKUBUN).基準日住所２ = gobjDBRelate.GetDBString(.Fields("基準日住所２").Value)

                        Case "市川市"
                            If bln住所市名付加 Then
                                dPrintData(lngPrintCountKUBUN).基準日住所１ = dJititaiData.市区町村名 & gobjDBRelate.GetDBString(.Fields("基準日住所１").Value)
                            Else
                                dPrintData(lngPrintCountKUBUN).基準日住所１ = gobjDBRelate.GetDBString(.Fields("基準日住所１").Value)
                            End If
                            dPrintData(lngPrintCountKUBUN).基準日住所２ = gobjDBRelate.GetDBString(.Fields("基準日住所２").Value)

                            '2017.11.29
                            '郵便ソート
                            dPrintData(lngPrintCountKUBUN).ソート = str郵便
                            '代表者情報追加
                            dPrintData(lngPrintCountKUBUN).氏名(区分Max) = str宛名
                            dPrintData(lngPrintCountKUBUN).カナ氏名(区分Max) = str宛名フリガナ
                            If d外生年月日西暦 = True Then
                                ' When d外生年月日西暦 is set, a person with nationality category 1 gets
                                ' the Western-calendar date.
                                dPrintData(lngPrintCountKUBUN).生年月日(区分Max) = IIf(i個人国籍区分 = "1", str生年月日西暦, str生年月日)
                            Else
                                dPrintData(lngPrintCountKUBUN).生年月日(区分Max) = str生年月日
                            End If
                            ' Every "/" becomes ".", so these dates use different separators from
                            ' other municipalities.
                            dPrintData(lngPrintCountKUBUN).生年月日(区分Max) = dPrintData(lngPrintCountKUBUN).生年月日(区分Max).Replace("/", ".")
                            dPrintData(lngPrintCountKUBUN).性別(区分Max) = str性別
                        Case Else
                            ' Most places sort by the seven-digit postal code. Entries without a
                            ' postal code use the key "0".
                            dPrintData(lngPrintCountKUBUN).ソート = str郵便
                    End Select

                Else

                    '以下代表者以外の処理
                    '給付世帯（SystemMode 1）の非給付者
                    '非給付世帯(SystemMode 2)のすべての人が出るときここに来る


                    If dJititaiData.市区町村名 = "佐倉市" Then


                    Else
                        '給付世帯、非給付世帯どちらも
                        If (i定額給付額区分 <> 1) And (i定額給付額区分 <> 2) Then
                            ' Outside 佐倉市, members who are not in category 1 or 2 are skipped
                            ' completely. 佐倉市 lists every member.
                            GoTo NEXTLB
                        End If

                    End If

                    ' The member goes into the slot the counter points at. The counter only moves
                    ' forward further down, after the slot is filled.
                    lngCount = lngPrintCount '連番を残す
                End If

                ' lngCount is -1 only for an unlisted representative. Even then, the counter and
                ' the totals below still run.
                If lngCount > -1 Then

                    ' Applies to every listed person, the representative included, so one long
                    ' member name flags the whole entry.
                    If Len(str宛名) > 60 Then
                        dPrintData(lngPrintCountKUBUN).文字数超過 = 1
                    End If

                    ' In 市川市 members must stay below slot 区分Max, which holds the representative's
                    ' copy.
                    dPrintData(lngPrintCountKUBUN).氏名(lngCount) = str宛名
                    dPrintData(lngPrintCountKUBUN).カナ氏名(lngCount) = str宛名フリガナ '2017.04.07
                    ' For 佐倉市 in mode 1, category 2 always prints "子" as the relationship,
                    ' whatever 続柄名 holds.
                    If gSystemMode = 1 And dJititaiData.市区町村名 = "佐倉市" And i定額給付額区分 = 2 Then '２世帯を混合している時対応 2018.03.19　一応残し
                        dPrintData(lngPrintCountKUBUN).続柄(lngCount) = "子"
                    Else
                        dPrintData(lngPrintCountKUBUN).続柄(lngCount) = str続柄
                    End If
                    ' The same calendar rule as for the 市川市 representative copy.
                    If d外生年月日西暦 = True Then
                        dPrintData(lngPrintCountKUBUN).生年月日(lngCount) = IIf(i個人国籍区分 = "1", str生年月日西暦, str生年月日)
                    Else
                        dPrintData(lngPrintCountKUBUN).生年月日(lngCount) = str生年月日
                    End If

                    ' This re-reads the 生年月日値 column that str生年月日年号 already holds.
                    dPrintData(lngPrintCountKUBUN).生年月日値(lngCount) = gobjDBRelate.GetDBString(.Fields("生年月日値").Value) '2017.05.18
                    dPrintData(lngPrintCountKUBUN).性別(lngCount) = str性別

                    If dJititaiData.市区町村名 = "富士宮市" Then
                        ' 給付金区分Info is indexed by the category, so the category must be within its
                        ' bounds. A null category reads as 0.
                        dPrintData(lngPrintCountKUBUN).給付額(lngCount) = Format(給付金区分Info(i定額給付額区分).区分金額, "#,###,##0") '2017.09.22
                    Else
                        ' Other municipalities print the category name in this column instead of
                        ' an amount.
                        dPrintData(lngPrintCountKUBUN).給付額(lngCount) = 給付金区分Info(i定額給付額区分).区分名称
                    End If
                    ' The unformatted amount is kept for every municipality.
                    dPrintData(lngPrintCountKUBUN).給付額値(lngCount) = 給付金区分Info(i定額給付額区分).区分金額.ToString '2015.09.14
                    ' As an example, take three listed people in categories 1, 1 and 2, with
                    ' 10,000 and 15,000 as the category amounts. That gives 給付金額 35,000, 基準額
                    ' 30,000 (category 1 counted for each person) and 加算額計 5,000.
                    i給付金額 += 給付金区分Info(i定額給付額区分).区分金額
                    i基準額 += 給付金区分Info(1).区分金額
                    ' Counts every listed person, including the representative when listed.
                    i給付対象数 += 1
                    ' Add-on persons are counted only in mode 0, and only for category 2.
                    If gSystemMode = 0 And i定額給付額区分 = 2 Then
                        i加算対象数 += 1
                    End If
                    ' The age is computed from str生年月日 against gDATE_DATUM, which is passed as
                    ' yyyy/MM/dd text.
                    dPrintData(lngPrintCountKUBUN).年齢(lngCount) = 年齢計算(Format(gDATE_DATUM, "yyyy/MM/dd"), str生年月日)
                    ' The Integer is stored as its text, so 1 becomes "1".
                    dPrintData(lngPrintCountKUBUN).個人国籍区分(lngCount) = i個人国籍区分
                    '外国人が含まれているかのフラグ
                    If i個人国籍区分 = "1" Then
                        dPrintData(lngPrintCountKUBUN).外国人含む = "1"
                    End If

                    '2018.08.10 未申告者がいる場合
                    If i定額給付額区分 = "3" And Val(str生年月日年号) < 19980402 Then
                        dPrintData(lngPrintCountKUBUN).未申告含む = "2"
                    End If

                    '加算該当番号を設定
                    dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = ""
                    Select Case dJititaiData.市区町村名
                        Case "富士宮市"
                            ' 富士宮市 joins every matching number, each with a leading space. For
                            ' example, items 0 and 4 give " 1 3". Items 0 to 2 assign " 1" rather
                            ' than append, so item 0 coming first does not lose anything.
                            For ii = 0 To W区分.GetUpperBound(0)
                                If Val(W区分(ii)) > 0 Then
                                    ' Items 0 to 2 give 1, items 3 to 8 give one less than their
                                    ' index, item 9 gives 8 or 9, and items 10 to 12 keep their
                                    ' index. W区分 holds the current row's items, so each person
                                    ' gets their own numbers.
                                    Select Case ii
                                        Case 0, 1, 2
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = " 1"
                                        Case 3
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 2"
                                        Case 4
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 3"
                                        Case 5
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 4"
                                        Case 6
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 5"
                                        Case 7
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 6"
                                        Case 8
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 7"
                                        Case 9
                                            ' For item 9, the value "1" gives 8 and any other
                                            ' positive value gives 9.
                                            If W区分(ii) = "1" Then
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                    dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 8"
                                            Else
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                    dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 9"
                                            End If
                                        Case 10
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 10"
                                        Case 11
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 11"
                                        Case 12
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) =
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) & " 12"
                                    End Select
                                End If
                            Next

                        Case Else
                            ' Outside 富士宮市 only the last matching item is kept. For example, items
                            ' 3 and 5 give "4".
                            For ii = 0 To W区分.GetUpperBound(0)
                                If Val(W区分(ii)) > 0 Then
                                    ' The mapping is the same as for 富士宮市, but each match
                                    ' overwrites the value instead of appending.
                                    Select Case ii 'travel1の2番目からの判定
                                        Case 0, 1, 2
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "1"
                                        Case 3
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "2"
                                        Case 4
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "3"
                                        Case 5
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "4"
                                        Case 6
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "5"
                                        Case 7
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "6"
                                        Case 8
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "7"
                                        Case 9
                                            If W区分(ii) = "1" Then
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "8"
                                            Else
                                                dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "9"
                                            End If
                                        Case 10
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "10"
                                        Case 11
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "11"
                                        Case 12
                                            dPrintData(lngPrintCountKUBUN).加算対象番号(lngCount) = "12"
                                    End Select
                                End If

                            Next
                    End Select

                    '(*20130510*)
                    If gSystemMode = 0 Then
                        ' For example, category 2 with 子育て給付金フラグ 2 marks the household, while
                        ' category 3 never does.
                        If (i定額給付額区分 = 1 Or i定額給付額区分 = 2) And i子育て給付金フラグ = 2 Then
                            dPrintData(lngPrintCountKUBUN).重複対象 = "※"
                        End If
                    Else
                        ' Because mode 1 reads the columns crosswise, this test checks the same
                        ' columns as mode 0: 定額給付額区分 is 1 or 2 and 子育て給付金フラグ is 2.
                        If (i子育て給付金フラグ = 1 Or i子育て給付金フラグ = 2) And i定額給付額区分 = 2 Then
                            dPrintData(lngPrintCountKUBUN).重複対象 = "※"
                        End If
                    End If

                    ' The Long is stored as its digits.
                    dPrintData(lngPrintCountKUBUN).個人番号(lngCount) = lng個人番号

                    Select Case dJititaiData.市区町村名
                        Case "佐倉市"
                            ' Only 佐倉市 keeps the dependant flags for each person.
                            dPrintData(lngPrintCountKUBUN).扶養主フラグ(lngCount) = gobjDBRelate.GetDBString(.Fields("扶養主フラグ").Value) '2018-08-29
                            dPrintData(lngPrintCountKUBUN).被扶養者フラグ(lngCount) = gobjDBRelate.GetDBString(.Fields("被扶養者フラグ").Value) '2018-08-29
                        Case "市川市"
                            ' This replaces the asterisk placeholder, but only for listed persons.
                            dPrintData(lngPrintCountKUBUN).課税状況(lngCount) = gobjDBRelate.GetDBString(.Fields("課税状況").Value)
                            dPrintData(lngPrintCountKUBUN).生年月日(lngCount) = dPrintData(lngPrintCountKUBUN).生年月日(lngCount).Replace("/", ".") '2021.09.23
                    End Select

                End If
                '発行対象数ポイントを進める 20131210
                '消除者は代表者以外は印字しない ＲＥＱ２１７ 20140401

                If dJititaiData.市区町村名 = "市川市" Then
                    ' In 市川市 the counter also needs the slot's name to be non-blank. Because of
                    ' the asterisk prefill, a slot is blank only when the member's own name was
                    ' blank, and the next member then reuses that slot.
                    If lng個人番号 <> lng代表者番号 And dPrintData(lngPrintCountKUBUN).氏名(lngPrintCount).Trim <> "" Then
                        lngPrintCount += 1
                    End If

                Else
                    ' Representative rows never move the counter. Each listed member moves it by
                    ' one, so a household needs no more members than 区分Max slots can hold.
                    If lng個人番号 <> lng代表者番号 Then
                        lngPrintCount += 1
                    End If
                End If


                ' The totals are rewritten on every row, so the last row of the household leaves
                ' the final values.
                Select Case dJititaiData.市区町村名

                    ' For 弘前市, a mode other than 0 or 1 leaves 給付額計 unassigned.
                    Case "弘前市"
                        If gSystemMode = 0 Then
                            dPrintData(lngPrintCountKUBUN).給付額計 = Format(i給付金額, "#,###,##0")
                        ElseIf gSystemMode = 1 Then
                            dPrintData(lngPrintCountKUBUN).給付額計 = Format(i給付金額 / 10000, "#,###,##0")
                        End If
                    Case "富士宮市"
                        dPrintData(lngPrintCountKUBUN).給付額計 = Format(i給付金額, "#,###,##0") '2017.09.22
                    Case "上尾市"
                        ' 上尾市 prints thousands. For example, 35,000 prints as "35". 弘前市 in mode 1
                        ' prints ten-thousands, so 30,000 prints as "3".
                        dPrintData(lngPrintCountKUBUN).給付額計 = Format(i給付金額 / 1000, "#,###,##0")
                    Case Else
                        ' The pattern has no zero placeholder, so 35000 gives "35,000円" while 0
                        ' gives just "円".
                        dPrintData(lngPrintCountKUBUN).給付額計 = Format(i給付金額, "#,###,###") & "円"

                End Select
                ' This uses the same pattern, so a household where nobody was listed shows only
                ' "円" here.
                dPrintData(lngPrintCountKUBUN).基準額計 = Format(i基準額, "#,###,###") & "円"
                ' A category amount below the category 1 amount makes this difference negative,
                ' and it prints with a minus sign.
                dPrintData(lngPrintCountKUBUN).加算額計 = Format((i給付金額 - i基準額), "#,###,###") & "円"
                ' The counts are stored as text.
                dPrintData(lngPrintCountKUBUN).給付対象数 = i給付対象数
                dPrintData(lngPrintCountKUBUN).加算対象数 = i加算対象数


                ' The entry matches on both 状態フラグ and 不備理由, and the last match wins. If nothing
                ' matches, the text stays empty. Each row repeats the lookup, so the last row
                ' of the household decides.
                dPrintData(lngPrintCountKUBUN).不備理由内容 = String.Empty
                ' dFubiData must be allocated whenever chkFubi or chkKumi is checked. AndAlso
                ' keeps the array from being touched otherwise, and an empty array with upper
                ' bound -1 skips the search.
                If (chkFubi.Checked = True Or chkKumi.Checked = True) AndAlso dFubiData.GetUpperBound(0) > -1 Then
                    For jj = 0 To dFubiData.GetUpperBound(0)
                        ' Both comparisons must hold, so a match on 状態フラグ alone is not enough.
                        If dFubiData(jj).状態フラグ = i状態フラグ And
                            dFubiData(jj).不備理由 = i不備理由 Then
                            dPrintData(lngPrintCountKUBUN).不備理由内容 = dFubiData(jj).不備理由内容
                        End If
                    Next
                End If

                '（注:データの内容は更新するがFromの内容は更新しないので注意）
                job_msg.Text = "出力データ格納中(" & lngPrintCountKUBUN + 1 & "件)..."
                ' DoEvents lets the progress label repaint. It also lets other form events run in
                ' the middle of the loop.
                System.Windows.Forms.Application.DoEvents()
' Skipped rows land here. They miss the totals, the defect lookup and the progress update, but the
' cursor still moves on.
NEXTLB:
                ' Every path, the GoTo jumps included, reaches this MoveNext, so each pass
                ' advances the cursor and the loop ends at EOF.
                .MoveNext()
            Loop

        End With

    End Sub

End Class
