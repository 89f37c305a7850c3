' Builds the viewing-copy report of the electoral roll extract as an Excel workbook through
' ExcelCreator, picking the normal-election or voter template and report name from Is通常選挙. データ設定
' passes the extract to SetFile. SetFile walks the records and copies template sheet 0 into one
' sheet per administrative district. Within each sheet it starts a new 45-row page whenever a page
' fills or the voting district or town code changes. ヘッダーデータ設定 and 明細データ設定 fill named template
' cells from the header structure and from one detail structure per row. Records must arrive
' grouped by district, voting district and town for pages to group correctly.
Imports iClassLibrary

Friend Class C帳票_閲覧名簿抄本
    Inherits C帳票_共通部

#Region "列挙、構造体定義"

    Friend Structure st印刷ヘッダーデータ
        Public str閲覧日開始 As String
        Public str閲覧日終了 As String
        Public str公表件数 As String
    End Structure

    Friend Structure st印刷明細データ
        Public str閲覧申請日 As String
        Public str閲覧申請連番 As String
        Public str閲覧年月日 As String
        Public str閲覧申出者 As String
        Public str代表者 As String
        Public str利用目的 As String
        Public str選挙人の範囲 As String
        Public str閲覧者 As String
    End Structure

#End Region

#Region "変数宣言"

    Private mdbl行高さ As Double = 0#
    Friend stt印刷ヘッダーデータ As st印刷ヘッダーデータ
    Friend stt印刷明細データ As st印刷明細データ

    Private mIs通常選挙 As Boolean                  '通常選挙 or 投票人
    Private m付加ファイル名 As String = ""

    Private mLineCountHeader As Integer = 3
    Private mLineCountFooter As Integer = 2
    Private mLineCountDetail As Integer = 40
    ''' <summary>
    ''' Field initializers run in declaration order, so this is 3 + 2 + 40 = 45 rows per page;
    ''' SetData and ClearDetail offset every page by this count.
    ''' </summary>
    Private mLineCountPerPage As Integer = mLineCountHeader + mLineCountFooter + mLineCountDetail
    Private m抽出 As C抄本抽出

    Friend Sub New(Optional ByVal pIs通常選挙 As Boolean = True)
        ' Assigning through the property rather than the field also sets 帳票名, so the report name
        ' always matches the chosen roll type.
        Me.Is通常選挙 = pIs通常選挙
    End Sub

#End Region

#Region "プロパティ"

    Friend Property Is通常選挙() As Boolean
        Get
            Return mIs通常選挙
        End Get
        Set(ByVal Value As Boolean)
            mIs通常選挙 = Value
            If mIs通常選挙 Then
                帳票名 = "閲覧用選挙人名簿抄本"
            Else
                帳票名 = "閲覧用投票人名簿抄本"
            End If
        End Set
    End Property
    Protected Friend Overrides ReadOnly Property 雛型ファイル名() As String
        Get
            ' IIf(False, ...) always yields ".dat", so the template is 閲覧名簿抄本.dat for a normal
            ' election and 閲覧名簿抄本T.dat otherwise.
            Dim strExt As String = IIf(False, ".xls", ".dat").ToString
            If mIs通常選挙 Then
                Return "閲覧名簿抄本" & strExt
            Else
                Return "閲覧名簿抄本T" & strExt
            End If
        End Get
    End Property
    Protected Friend Overrides ReadOnly Property 作成ファイル名() As String
        Get
            ' The suffix defaults to empty, so without 付加ファイル名 a normal election produces
            ' 閲覧用選挙人名簿抄本.xls.
            Return String.Concat(帳票名, m付加ファイル名, ".xls")
        End Get
    End Property
    Friend WriteOnly Property 付加ファイル名() As String
        Set(ByVal Value As String)
            m付加ファイル名 = Value
        End Set
    End Property
    Protected Overrides ReadOnly Property 明細１件行数() As Short
        Get
            Return 1
        End Get
    End Property

#End Region

    'ヘッダー情報の設定
    Protected Overrides Sub ヘッダーデータ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator)

        Dim str開始日 As String = ""
        str開始日 = stt印刷ヘッダーデータ.str閲覧日開始
        ' A single-day range prints only the start date; differing dates print as "start ～ end".
        If stt印刷ヘッダーデータ.str閲覧日開始 <> stt印刷ヘッダーデータ.str閲覧日終了 Then
            str開始日 += " ～ " & stt印刷ヘッダーデータ.str閲覧日終了
        End If
        With objXlsC
            .Cell("**閲覧日範囲", 0, 0).Str = str開始日
            .Cell("**公表件数", 0, 0).Str = stt印刷ヘッダーデータ.str公表件数
            Dim Pos As Size
            ' The row height of the first detail row in the template is kept in mdbl行高さ.
            Pos = .GetVarNamePos(セル_明細データ先頭行, 0)
            mdbl行高さ = .Pos(Pos.Width, Pos.Height).RowHeight2
        End With

    End Sub

    Protected Overrides Sub 明細データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, ByVal intIndex As Integer, ByRef obj印刷明細データ As Object)
        ' Static locals keep their values across calls on this instance; they hold the application
        ' date and sequence number of the previously written row and are replaced whenever either
        ' differs.
        Static str閲覧申請日キープ As String = ""
        Static str閲覧申請番号キープ As String = ""

        Dim 印刷明細データ As st印刷明細データ = CType(obj印刷明細データ, st印刷明細データ)
        With objXlsC
            Dim pos閲覧年月日 As System.Drawing.Size = objXlsC.GetVarNamePos("**閲覧年月日", 0)
            Dim pos閲覧申出者 As System.Drawing.Size = objXlsC.GetVarNamePos("**閲覧申出者", 0)
            Dim pos代表者 As System.Drawing.Size = objXlsC.GetVarNamePos("**代表者", 0)
            Dim pos利用目的 As System.Drawing.Size = objXlsC.GetVarNamePos("**利用目的", 0)
            Dim pos選挙人の範囲 As System.Drawing.Size = objXlsC.GetVarNamePos("**選挙人の範囲", 0)
            Dim pos閲覧者 As System.Drawing.Size = objXlsC.GetVarNamePos("**閲覧者", 0)

            .Cell("**閲覧年月日", 0, intIndex).Str = 印刷明細データ.str閲覧年月日
            .Cell("**閲覧申出者", 0, intIndex).Str = 印刷明細データ.str閲覧申出者
            ' Multi-line values have CRLF reduced to LF, the line break Excel uses inside a cell.
            .Cell("**代表者", 0, intIndex).Str = 印刷明細データ.str代表者.Replace(vbCrLf, vbLf)
            .Cell("**利用目的", 0, intIndex).Str = 印刷明細データ.str利用目的.Replace(vbCrLf, vbLf)
            .Cell("**選挙人の範囲", 0, intIndex).Str = 印刷明細データ.str選挙人の範囲.Replace(vbCrLf, vbLf)
            .Cell("**閲覧者", 0, intIndex).Str = 印刷明細データ.str閲覧者.Replace(vbCrLf, vbLf)

            If 印刷明細データ.str閲覧申請日 = str閲覧申請日キープ AndAlso 印刷明細データ.str閲覧申請連番 = str閲覧申請番号キープ Then
            Else
                str閲覧申請日キープ = 印刷明細データ.str閲覧申請日
                str閲覧申請番号キープ = 印刷明細データ.str閲覧申請連番
            End If

        End With

    End Sub

    Protected Overrides Sub データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, Optional ByVal obj抽出 As C抽出 = Nothing)
        ' CType needs the extract to be a C抄本抽出 or Nothing; any other C抽出 subtype throws
        ' InvalidCastException.
        Call SetFile(CType(obj抽出, C抄本抽出))
    End Sub

#Region "新"
    Friend Structure stResult
        Public res As Boolean
    End Structure

    Friend Function _CreateFile(ByVal p抽出 As C抄本抽出) As stResult
        Dim res As New stResult
        res.res = False
        Exit Function


    End Function
#End Region

#Region "Conv"


    ''' <summary> ファイル作成処理 </summary>
    Private Sub SetFile(ByVal obj抽出 As C抄本抽出)
        ' Kept in a field so the data生年月日 property can read the birth date of the current record.
        m抽出 = obj抽出
        Dim posX帳票毎ページ番号s As System.Drawing.Size
        Dim posX帳票毎ページ番号e As System.Drawing.Size
        Dim posX区 As System.Drawing.Size
        Dim posX投票区 As System.Drawing.Size

        Dim posX町丁目漢字s As System.Drawing.Size
        Dim posX町丁目漢字e As System.Drawing.Size
        Dim posX町丁目カナs As System.Drawing.Size
        Dim posX町丁目カナe As System.Drawing.Size

        Dim posX選挙人番号 As System.Drawing.Size
        Dim posX氏名 As System.Drawing.Size
        Dim posXフリガナ As System.Drawing.Size
        Dim posX性別 As System.Drawing.Size
        Dim posX世帯主 As System.Drawing.Size
        Dim posX番地 As System.Drawing.Size
        Dim posX方書 As System.Drawing.Size
        Dim posX表示事項 As System.Drawing.Size
        Dim posX異動日 As System.Drawing.Size
        Dim posX生年月日 As System.Drawing.Size

        Dim lngDetailCnt As Integer = 0
        Dim lngPageCount As Integer = 0
        Dim 世帯主 As String

        Dim key_ku As String
        Dim key_tou As String
        Dim key_maticd As String
        key_ku = ""
        key_tou = ""
        key_maticd = ""

#Region "コード設定 前"

        Dim i帳票ページカウンタ As Integer = 0
#End Region

        Dim data生年月日 As String

        mXlsC.SheetNo = 0

        ' All positions come from sheet 0, the template; Width is the column and Height the
        ' template row, which SetData offsets by page and line.
        posX帳票毎ページ番号s = mXlsC.GetVarNamePos("**hページ番号", 0)
        posX帳票毎ページ番号e = mXlsC.GetVarNamePos("**fページ番号", 0)
        posX区 = mXlsC.GetVarNamePos("**区", 0)
        posX投票区 = mXlsC.GetVarNamePos("**投票区", 0)

        posX町丁目漢字s = mXlsC.GetVarNamePos("**h町丁目漢字", 0)
        posX町丁目漢字e = mXlsC.GetVarNamePos("**f町丁目漢字", 0)
        posX町丁目カナs = mXlsC.GetVarNamePos("**h町丁目カナ", 0)
        posX町丁目カナe = mXlsC.GetVarNamePos("**f町丁目カナ", 0)

        posX選挙人番号 = mXlsC.GetVarNamePos("**番号", 0)
        posX氏名 = mXlsC.GetVarNamePos("**氏名", 0)
        posXフリガナ = mXlsC.GetVarNamePos("**フリガナ", 0)
        posX性別 = mXlsC.GetVarNamePos("**性別", 0)
        posX世帯主 = mXlsC.GetVarNamePos("**世帯主", 0)
        posX番地 = mXlsC.GetVarNamePos("**番地", 0)
        posX方書 = mXlsC.GetVarNamePos("**方書", 0)
        posX表示事項 = mXlsC.GetVarNamePos("**表示事項", 0)
        posX異動日 = mXlsC.GetVarNamePos("**異動日", 0)
        posX生年月日 = mXlsC.GetVarNamePos("**生年月日", 0)

        With obj抽出
#Region "レーコードがある間"
            While Not .EOF
                ' Records with IsOutPut false are skipped without using a detail line.
                If Not .IsOutPut Then
                    .MoveNext()
                Else
#Region "行政区 改頁"
                    ' A new d_ku starts a new sheet named after the district, so records must
                    ' arrive grouped by district; the page counter restarts at 0 on each sheet and
                    ' the line counter is set full, so the sheet's first record starts a page.
                    If obj抽出.FieldValue("d_ku") <> key_ku Then
                        key_ku = .FieldValue("d_ku")
                        i帳票ページカウンタ += 1
                        lngDetailCnt = mLineCountDetail
                        lngPageCount = 0
                        With mXlsC
                            .CopySheet(0, i帳票ページカウンタ, obj抽出.FieldValue("行政区名"))
                            .SheetNo = i帳票ページカウンタ
                        End With
                    End If
#End Region

#Region "投票区及び改ページ (頁が変わらない時)"

                    ' Stays on the current page only while it is not full and both voting district
                    ' and town code are unchanged; e.g. the 41st record of one town sees
                    ' lngDetailCnt = 40 and opens a new page.
                    If (lngDetailCnt <> mLineCountDetail) AndAlso (obj抽出.FieldValue("d_tou") = key_tou) AndAlso (obj抽出.FieldValue("d_maticd") = key_maticd) Then
                    Else

                        ' Blanks the unused detail rows of the page being left; skipped on a
                        ' sheet's first page, where lngPageCount is still 0, and for a full page.
                        If (lngPageCount >= 1) AndAlso (lngDetailCnt < mLineCountDetail) Then
                            ClearDetail(lngPageCount, posX氏名.Height, lngDetailCnt)
                        End If
                        lngDetailCnt = 0          '処理済み明細行数
                        key_ku = .FieldValue("d_ku")
                        key_tou = .FieldValue("d_tou")

                        key_maticd = .FieldValue("d_maticd")
                        lngPageCount += 1

                        ' Copies the mLineCountPerPage template rows from row 0 to row 45 × n for
                        ' page n, so page 1 begins at row 45 and the template block stays above
                        ' it.
                        Call シート内行コピー(mXlsC, 0, mLineCountPerPage * lngPageCount, mLineCountPerPage, True)
                        ' Page 3 gives "'    3"; the same text goes to both the header and the
                        ' footer page-number cells.
                        Dim strパーツチェンジ As String = "'    " & lngPageCount.ToString
                        Call SetData(lngPageCount, lngDetailCnt, posX帳票毎ページ番号s, strパーツチェンジ)
                        Call SetData(lngPageCount, lngDetailCnt, posX帳票毎ページ番号e, strパーツチェンジ)

                        Call SetData(lngPageCount, lngDetailCnt, posX区, obj抽出.FieldValue("行政区名"))
                        Call SetData(lngPageCount, lngDetailCnt, posX投票区, obj抽出.FieldValue("d_tou") & "    " & obj抽出.FieldValue("投票区名"))

                        Call SetData(lngPageCount, lngDetailCnt, posX町丁目漢字s, obj抽出.FieldValue("公称町名"))
                        Call SetData(lngPageCount, lngDetailCnt, posX町丁目漢字e, obj抽出.FieldValue("公称町名"))
                        Call SetData(lngPageCount, lngDetailCnt, posX町丁目カナs, obj抽出.FieldValue("公称町カナ"))
                        Call SetData(lngPageCount, lngDetailCnt, posX町丁目カナe, obj抽出.FieldValue("公称町カナ"))

                        '改頁
                        mXlsC.Pos(0, mLineCountPerPage * lngPageCount).Break = True
                    End If

#End Region

#Region "明細行設定"

                    If lngDetailCnt > 0 Then
                    End If

                    ' The printed number is the line within the page, 1 to 40, restarting on every
                    ' page.
                    Call SetData(lngPageCount, lngDetailCnt, posX選挙人番号, (lngDetailCnt + 1).ToString)
                    Call SetData(lngPageCount, lngDetailCnt, posX氏名, obj抽出.FieldValue("d_kanji"))
                    Call SetData(lngPageCount, lngDetailCnt, posXフリガナ, obj抽出.FieldValue("d_kana"))
                    Call SetData(lngPageCount, lngDetailCnt, posX性別, obj抽出.FieldValue("性別名"))
                    世帯主 = IIf(.FieldValue("d_zokugaracd") = "02", "*", "").ToString
                    ' The head-of-household mark is "*" only when d_zokugaracd is "02", otherwise
                    ' empty.
                    Call SetData(lngPageCount, lngDetailCnt, posX世帯主, 世帯主)
                    Call SetData(lngPageCount, lngDetailCnt, posX番地, obj抽出.FieldValue("d_gad1"))
                    Call SetData(lngPageCount, lngDetailCnt, posX方書, obj抽出.FieldValue("d_gad2"))
#Region "異動情報設定"
                    '異動情報設定
                    '異動情報転出
                    Dim 異動情報 As st異動情報 = 異動情報_転出(obj抽出)
                    ' A move-out prints "転出：" followed by the destination municipality when the
                    ' reason code is "13", otherwise by the destination prefecture.
                    If (異動情報.str異動事由 <> "") Then
                        Dim str表示事項 As String = ""
                        str表示事項 = "転出："
                        If 異動情報.str異動事由 = "13" Then
                            str表示事項 += 異動情報.str異動先自治体名
                        Else
                            str表示事項 += 異動情報.str異動先都道府県名
                        End If
                        Call SetData(lngPageCount, lngDetailCnt, posX表示事項, str表示事項)
                    End If

                    If 異動情報.str異動日 <> "" Then
                        ' Day_Conv with "WS" formats the move date; full-width spaces in its
                        ' result become full-width zeros before writing.
                        Dim str異動日 As String = icom_Win.Day_Conv(異動情報.str異動日, "WS")
                        '異動情報設定
                        Call SetData(lngPageCount, lngDetailCnt, posX異動日, str異動日.Replace("　", "０"))
                    End If

#End Region
                    '生年月日

                    data生年月日 = DateFormatKanji1(obj抽出.FieldValue("d_bday"), False)

                    ' The value written comes from the data生年月日 property, which reads d_bday from
                    ' m抽出, the same extract positioned on this record, so the DateFormatKanji1
                    ' result above is replaced.
                    data生年月日 = Me.data生年月日
                    Call SetData(lngPageCount, lngDetailCnt, posX生年月日, data生年月日)

                    ' Moves past this record and any non-output records, so the check below sees
                    ' the next record that will actually be printed.
                    lngDetailCnt += 1
                    .MoveNext()
                    While (Not .EOF) AndAlso (Not .IsOutPut)
                        .MoveNext()
                    End While
                    ' At end of data or when the district changes, the last page's remaining
                    ' detail rows are blanked and シート内行削除 is called on the mLineCountPerPage rows
                    ' from row 0.
                    If (Not .EOF) AndAlso (obj抽出.FieldValue("d_ku") = key_ku) Then
                    Else
                        If lngDetailCnt < mLineCountDetail Then
                            Call ClearDetail(lngPageCount, posX氏名.Height, lngDetailCnt)
                        End If
                        '空行部分の帳票行目を調査して削除

                        Call シート内行削除(mXlsC, 0, mLineCountPerPage)
                    End If

#End Region
                End If

            End While
#End Region
        End With

        ' DelSheet(0, 1) runs only when at least one district sheet was copied; with no printable
        ' record sheet 0 is left in place.
        If i帳票ページカウンタ >= 1 Then
            With mXlsC
                .DelSheet(0, 1)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Converts d_bday of the current m抽出 record with Day_Conv "W." and hands it to DateFormatSpace
    ''' with "."; m抽出 is set only in SetFile.
    ''' </summary>
    Friend ReadOnly Property data生年月日() As String
        Get
            Return DateFormatSpace(icom_Win.Day_Conv(m抽出.FieldValue("d_bday"), "W."), ".")
        End Get
    End Property

    '当該頁の明細のクリア(明細部分の残のみを消している)
    Private Sub ClearDetail(ByVal pPage As Integer, ByVal pLineDetailFirst As Integer, ByVal pLineDataLast As Integer)
        Dim posX As Integer = 0
        ' Clears columns 0 to 255 from the first unused detail row to the page's last detail row;
        ' e.g. page 2, template row 5, 12 lines used: rows 90 + 5 + 12 = 107 through 90 + 5 + 39 =
        ' 134.
        With mXlsC.Pos(posX, mLineCountPerPage * pPage + pLineDetailFirst + pLineDataLast, 255, mLineCountPerPage * pPage + pLineDetailFirst + mLineCountDetail - 1)
            .Clear()
        End With
    End Sub

    Private Sub SetData(ByVal pPageCurrent As Integer, ByVal pLineCurrent As Integer, ByVal pPos As System.Drawing.Size, ByVal pData As Object)
        Dim posY As Integer = (mLineCountDetail + mLineCountHeader + mLineCountFooter) * pPageCurrent + pLineCurrent
        mXlsC.Pos(pPos.Width, posY + pPos.Height).Value = pData
    End Sub


#End Region

End Class
