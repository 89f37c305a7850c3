' Produces the public disclosure workbook of viewing records for a chosen period. The user sets a
' publication date and a start and end period, with calendar pickers. cmdExec_Click queries log
' rows whose l_eday falls in that period and joins them to their application details. Depending on
' gobjIni情報.市情報, the open reader goes to MK_NGT or MK_KWS, which copy a template workbook to a
' user-chosen path and fill it through XlsxCreator1. Both builders expect idr(1) to be on a
' current row, and MK_NGT shares cached header texts with sub基礎 through h基礎. Afterwards the book
' is closed and the path is passed to GO_exe2.
Imports iClassLibrary.icom_Win
Imports iClassLibrary.idb_Win
Imports System.Threading.Thread
Imports System.IO

Public Class frm公表用帳表
    Dim ret As Integer
    ''' <summary>
    ''' Header text cache used by MK_NGT and sub基礎: slot 0 fills ＠自治体２ and the default file name, 1
    ''' fills ＠自治体, 2 ＠年度, 3 ＠公表日, 4 ＠委員長 and 5 ＠掲示期間. An empty slot means the value has not been
    ''' computed yet.
    ''' </summary>
    Dim h基礎 = New String(9) {"", "", "", "", "", "", "", "", "", ""}
#Region "Form"
    Private Sub frm_公表用帳表_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txt日付開始.Text = Day_Conv(DateTime.Today, "WZ")
        txt期間ST.Text = メモ.fBUF1
        txt期間EN.Text = メモ.fBUF2

    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three calendar handlers follow one pattern: the picker is preselected with the box's
    ''' date when it parses, and the box is overwritten only when the dialog returns OK, so
    ''' cancelling keeps the typed text.
    ''' </summary>
    Private Sub cmdカレンダー開始_Click(sender As Object, e As EventArgs) Handles cmdカレンダー公表.Click
        Dim workDate As Date
        Dim frm As New frmカレンダー

        With frm

            '  表示する西暦年月が設定されていれば、設定する
            If C日付.TryParse(txt日付開始.Text, workDate) Then
                .選択日付 = workDate
            End If

            If .ShowDialog() = DialogResult.OK Then
                '  選択した西暦年月を設定
                txt日付開始.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub cmdカレンダーST_Click(sender As Object, e As EventArgs) Handles cmdカレンダーST.Click
        Dim workDate As Date
        Dim frm As New frmカレンダー

        With frm

            '  表示する西暦年月が設定されていれば、設定する
            If C日付.TryParse(txt期間ST.Text, workDate) Then
                .選択日付 = workDate
            End If

            If .ShowDialog() = DialogResult.OK Then
                '  選択した西暦年月を設定
                txt期間ST.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub cmdカレンダーEN_Click(sender As Object, e As EventArgs) Handles cmdカレンダーEN.Click
        Dim workDate As Date
        Dim frm As New frmカレンダー

        With frm

            '  表示する西暦年月が設定されていれば、設定する
            If C日付.TryParse(txt期間EN.Text, workDate) Then
                .選択日付 = workDate
            End If

            If .ShowDialog() = DialogResult.OK Then
                '  選択した西暦年月を設定
                txt期間EN.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub cmdExec_Click(sender As Object, e As EventArgs) Handles cmdExec.Click
        Dim MyDB As C管理ベース
        ' Both period boxes are rewritten in their converted form before validation, so the empty
        ' check tests the converted text rather than what was typed.
        txt期間ST.Text = Day_Conv(txt期間ST.Text, "W")
        txt期間EN.Text = Day_Conv(txt期間EN.Text, "W")
        If txt期間ST.Text = "" Or txt期間EN.Text = "" Then
            ret = iMsg("【対象期間】を入力して下さい。", 10, "入力エラー", "DOK", Col, Me)
            Exit Sub
        End If

        MyCon = "Server=" & gobjIni情報.DB_Server & ";UID=" & gobjIni情報.DB_User & ";PWD=" & _
                    gobjIni情報.DB_Password & ";Database=" & gobjIni情報.DB_Database
        メモ.con1.ConnectionString = MyCon
        メモ.con2.ConnectionString = MyCon
        ' Finally closes the reader and both connections on every exit path, including the early
        ' Exit Sub branches that already closed them; ADO.NET readers and connections accept a
        ' repeated Close.
        Try
        メモ.con1.Open()
        メモ.con2.Open()

        ' GROUP BY collapses duplicate log rows so each (l_sday, l_renban, l_eday) appears once.
        ' The left join supplies the E_SENSIN columns the builders read (s_mna, s_mtel, s_mad,
        ' s_mokuteki, s_sna, s_hanni). Both period bounds are inclusive, and the l_eday ordering
        ' lets MK_KWS extend date ranges forward.
        MySql = "select * from "
        MySql += " (select l_sday, l_renban, l_eday FROM E_SENLOG "
        MySql += " where l_eday >= '" & Day_Conv(txt期間ST.Text, "S") & "'"
        MySql += " and l_eday <= '" & Day_Conv(txt期間EN.Text, "S") & "'"
        MySql += " group by l_sday, l_renban, l_eday) A"
        MySql += " left join E_SENSIN B on A.l_sday = B.s_sday and A.l_renban = B.s_renban"
        MySql += " "
        MySql += " order by l_eday"

        ' A return of 0 from db_read is treated as no matching records.
        ret = db_read(メモ.cmd1, 1)
        MyDB = New C管理ベース
        MyDB.ExecOperateForIClassSql(30)
        If ret = 0 Then
            ret = iMsg("対象者がおりません。", 30, "抽出 終了", "DOK", Col, Me)
            idr(1).Close()
            メモ.con1.Close()
            メモ.con2.Close()
            Exit Sub
        End If

        Dim path As String
        ' "NGT" selects the two-lines-per-record layout; any other value uses the
        ' one-row-per-record KWS layout.
        Select Case gobjIni情報.市情報
            Case "NGT"
                path = MK_NGT()
            Case Else
                path = MK_KWS()
        End Select
        ' An empty path means the save dialog was cancelled; the builder has already shown the
        ' message.
        If path = "" Then Exit Sub

        idr(1).Close()
        メモ.con1.Close()
        メモ.con2.Close()

        ' The book is closed before GO_exe2 receives the path, with a two-second pause between the
        ' close and that call.
        XlsxCreator1.CloseBook(True)
        Sleep(2000)
        Call GO_exe2(path)
        Finally
            If idr(1) IsNot Nothing Then idr(1).Close()
            メモ.con1.Close()
            メモ.con2.Close()
        End Try

    End Sub
#End Region

#Region "MK_NGT"
    ''' <summary>
    ''' Returns the saved path, or an empty string after closing the reader and connections when the
    ''' save dialog is cancelled.
    ''' </summary>
    Public Function MK_NGT() As String
        Dim path As String
        Dim w公表日 As String
        Dim w対象ST As Date
        Dim w年度ST As String
        Dim w年度EN As String

        Dim wArray(0) As String
        wArray(0) = ""
        ' Slots 2 and 5 depend on the form's dates, so they are cleared on each run; slots 0, 1
        ' and 4 come from the database and stay cached.
        h基礎(2) = ""
        h基礎(5) = ""

        ' Loaded first because h基礎(0) is part of the default file name.
        Call sub基礎(0)
        If gobjIni情報.ExcelFolder <> "" Then
            path = gobjIni情報.ExcelFolder
        Else
            path = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        End If
        path = File_Save(path, "閲覧の公表について_" & h基礎(0) & ".xlsx", "Excelファイル (*.xlsx)|*.xlsx", "ファイルを指定して下さい。")
        If path = "" Then
            ret = iMsg("処理を中断します。", 30, "抽出 終了", "DOK", Col, Me)
            idr(1).Close()
            メモ.con1.Close()
            メモ.con2.Close()
        Else
            ' The template overwrites any existing file at path, and the copy is then opened for
            ' editing.
            System.IO.File.Copy(Application.StartupPath & "\XLSDATA\閲覧の公表_NGT.xlsx", path, True)
            XlsxCreator1.OpenBook(path, "")
            ' Scans a 16-row by 21-column block for ＠. Only the text starting at the first ＠ in a
            ' cell decides which token is replaced. Mid is 1-based while IndexOf is 0-based, hence
            ' the +1.
            For row As Integer = 0 To 15
                For col As Integer = 0 To 20
                    If XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") > -1 Then
                        ' ＠自治体２ must be tested before ＠自治体, because the shorter token is a prefix
                        ' of the longer one; replacing it first would leave a stray ２.
                        If Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 5) = "＠自治体２" Then
                            If h基礎(0) = "" Then Call sub基礎(0)
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠自治体２", h基礎(0))
                        ElseIf Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 4) = "＠自治体" Then
                            If h基礎(1) = "" Then Call sub基礎(1)
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠自治体", h基礎(1))
                        ElseIf Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 3) = "＠年度" Then
                            If h基礎(2) = "" Then
                                ' The fiscal year runs from April to March. A period start of
                                ' 2024/2/10 (month below 4) gives 2023/4/1 to 2024/3/31, while
                                ' 2024/5/1 gives 2024/4/1 to 2025/3/31.
                                w対象ST = Day_Conv(txt期間ST.Text, "S/")
                                If w対象ST.Month < 4 Then
                                    w年度ST = w対象ST.Year - 1 & "/4/1"
                                    w年度EN = w対象ST.Year & "/3/31"
                                Else
                                    w年度ST = w対象ST.Year & "/4/1"
                                    w年度EN = w対象ST.Year + 1 & "/3/31"
                                End If
                                w公表日 = Day_Conv(w年度ST, "WZ")
                                ' Keeps the converted start date up to and including 年 and appends
                                ' 度; the full range is then added in full-width parentheses.
                                w公表日 = iLeft(w公表日, w公表日.IndexOf("年") + 1) & "度"
                                h基礎(2) = w公表日 & "（" & Day_Conv(w年度ST, "WZ") & "～" & Day_Conv(w年度EN, "WZ") & "）"
                            End If
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠年度", h基礎(2))
                        ElseIf Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 4) = "＠公表日" Then
                            ' Recomputed for every occurrence; the box is narrowed to half-width
                            ' before conversion.
                            h基礎(3) = Day_Conv(StrConv(txt日付開始.Text, VbStrConv.Narrow), "WZ")
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠公表日", h基礎(3))
                        ElseIf Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 4) = "＠委員長" Then
                            If h基礎(4) = "" Then Call sub基礎(4)
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠委員長", h基礎(4))
                        ElseIf Mid(XlsxCreator1.Cell("A1", col, row).Str, XlsxCreator1.Cell("A1", col, row).Str.IndexOf("＠") + 1, 5) = "＠掲示期間" Then
                            If h基礎(5) = "" Then
                                h基礎(5) = ""
                                ' The posting period is ten days inclusive from the publication
                                ' date: 3/25 plus 9 days gives 3/25‐4/3.
                                w対象ST = Day_Conv(StrConv(txt日付開始.Text, VbStrConv.Narrow), "S/")
                                h基礎(5) = w対象ST.Month & "/" & w対象ST.Day & "‐"
                                w対象ST = DateAdd(DateInterval.Day, 9, w対象ST)
                                h基礎(5) &= w対象ST.Month & "/" & w対象ST.Day
                            End If
                            XlsxCreator1.Cell("A1", col, row).Str = XlsxCreator1.Cell("A1", col, row).Str.Replace("＠掲示期間", h基礎(5))
                        End If

                    End If
                Next

            Next

            '明細
            Dim indexRow As Integer = 0
            ' Rows 1 to 30 of column A are searched for the 閲覧月日 header, and records start on the
            ' row below it. If the header is absent, indexRow stays 0.
            For row As Integer = 1 To 30
                If XlsxCreator1.Cell("A1", 0, row).Str = "閲覧月日" Then
                    indexRow = row + 1
                    Exit For
                End If
            Next

            ' Do...Loop While writes the current row before calling Read, so the first record
            ' written is the one db_read left current.
            Do
                w公表日 = Day_Conv(idr(1)("l_eday"), "W")
                ' Keeps only the text after 年 of the converted l_eday, dropping the year.
                XlsxCreator1.Cell("A1", 0, indexRow).Str = Mid(w公表日, w公表日.IndexOf("年") + 2)
                ' Cell("A1", col, row) takes 0-based offsets from A1 while address strings are
                ' 1-based, so sheet row indexRow + 1 is the record's first line and indexRow + 2
                ' is its second.
                XlsxCreator1.Cell("A" & indexRow + 1).Attr.Fit = True
                XlsxCreator1.Cell("A" & (indexRow + 1) & ":A" & (indexRow + 2)).Attr.Joint = True

                XlsxCreator1.Cell("A1", 1, indexRow).Str = "" & idr(1)("s_mna")
                XlsxCreator1.Cell("B" & (indexRow + 1) & ":C" & (indexRow + 2)).Attr.Joint = True
                XlsxCreator1.Cell("B" & indexRow + 1).Attr.OverReturn = True

                ' Telephone and address share D:F on separate lines with a dashed line between
                ' them; the other fields are merged across both lines.
                XlsxCreator1.Cell("A1", 3, indexRow).Str = "" & idr(1)("s_mtel")
                XlsxCreator1.Cell("D" & (indexRow + 1) & ":F" & (indexRow + 1)).Attr.Joint = True
                XlsxCreator1.Cell("D" & indexRow + 1).Attr.Fit = True
                XlsxCreator1.Cell("D" & (indexRow + 1) & ":F" & (indexRow + 1)).Attr.LineBottom(ExcelCreator6.xlBorderStyle.xbsDashed, Color.Black)

                XlsxCreator1.Cell("A1", 3, indexRow + 1).Str = "" & idr(1)("s_mad")
                XlsxCreator1.Cell("D" & (indexRow + 2) & ":F" & (indexRow + 2)).Attr.Joint = True
                XlsxCreator1.Cell("D" & indexRow + 2).Attr.Fit = True

                XlsxCreator1.Cell("A1", 6, indexRow).Str = "" & idr(1)("s_mokuteki")
                XlsxCreator1.Cell("G" & (indexRow + 1) & ":I" & (indexRow + 2)).Attr.Joint = True
                XlsxCreator1.Cell("G" & indexRow + 1).Attr.OverReturn = True

                XlsxCreator1.Cell("A1", 9, indexRow).Str = "" & idr(1)("s_sna")
                XlsxCreator1.Cell("J" & (indexRow + 1) & ":K" & (indexRow + 2)).Attr.Joint = True
                XlsxCreator1.Cell("J" & indexRow + 1).Attr.OverReturn = True

                XlsxCreator1.Cell("A1", 11, indexRow).Str = "" & idr(1)("s_hanni")
                XlsxCreator1.Cell("L" & (indexRow + 1) & ":N" & (indexRow + 2)).Attr.Joint = True
                XlsxCreator1.Cell("L" & indexRow + 1).Attr.OverReturn = True

                ' Thin borders outline the two-line block across A:N before the cursor advances
                ' two rows.
                XlsxCreator1.Cell("A" & (indexRow + 2) & ":N" & (indexRow + 2)).Attr.LineBottom(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)
                XlsxCreator1.Cell("A" & (indexRow + 1) & ":N" & (indexRow + 2)).Attr.LineLeft(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)
                XlsxCreator1.Cell("N" & (indexRow + 1) & ":N" & (indexRow + 2)).Attr.LineRight(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)

                indexRow += 2

            Loop While idr(1).Read()
        End If

        Return path

    End Function

    ''' <summary>
    ''' Any of 0, 1 or 4 runs the same sencom lookup (c_hd 50, c_id 43) and fills all three slots at
    ''' once; other values do nothing. When no row is found, the slots keep their previous contents.
    ''' Slot 4 falls back to c_data plus a fixed suffix when c_sb1 is empty.
    ''' </summary>
    Private Sub sub基礎(sw As Integer)
        Select Case sw
            Case 0, 1, 4
                MySql = "select * from sencom"
                MySql += " where c_hd = '50' and c_id = '43'"

                ret = db_read(メモ.cmd2, 2)
                Dim MyDB As C管理ベース
                MyDB = New C管理ベース
                MyDB.ExecOperateForIClassSql(30)

                If ret > 0 Then
                    h基礎(0) = "" & idr(2)("c_data")
                    h基礎(1) = "" & idr(2)("c_sdata") & "" & idr(2)("c_ssdata") & "" & idr(2)("c_data")
                    h基礎(4) = IIf("" & idr(2)("c_sb1") = "", "" & idr(2)("c_data") & "　太郎", "" & idr(2)("c_sb1"))
                End If
                idr(2).Close()
        End Select

    End Sub
#End Region

#Region "MK_KWS"
    ''' <summary>
    ''' Uses the same save and cancel handling as MK_NGT, with one row per record starting at offset
    ''' row 1 of the template.
    ''' </summary>
    Public Function MK_KWS() As String
        Dim path As String
        Dim w公表日 As String

        Call sub基礎(0)
        If gobjIni情報.ExcelFolder <> "" Then
            path = gobjIni情報.ExcelFolder
        Else
            path = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        End If
        path = File_Save(path, "閲覧公表_" & h基礎(0) & ".xlsx", "Excelファイル (*.xlsx)|*.xlsx", "ファイルを指定して下さい。")
        If path = "" Then
            ret = iMsg("処理を中断します。", 30, "抽出 終了", "DOK", Col, Me)
            idr(1).Close()
            メモ.con1.Close()
            メモ.con2.Close()
        Else
            System.IO.File.Copy(Application.StartupPath & "\XLSDATA\閲覧公表_KWS.xlsx", path, True)
            XlsxCreator1.OpenBook(path, "")

            Dim m As Integer = 1
            Dim b条例 As String

            Do
                ' The requester key is the name, followed by the telephone and the address, each
                ' on a new line only when non-empty.
                b条例 = "" & idr(1)("s_mna") & IIf("" & idr(1)("s_mtel") <> "", vbCrLf & "" & idr(1)("s_mtel"), "") & IIf("" & idr(1)("s_mad") <> "", vbCrLf & "" & idr(1)("s_mad"), "")

                ' When an earlier row has an identical key, no new row is written. Instead that
                ' row's date becomes its text up to the first 日, plus ～, plus eight characters
                ' after 年 of the current l_eday. Cutting at the first 日 drops any earlier range
                ' end, so with the l_eday ordering a repeated key shows its first date and its
                ' latest one.
                If m > 1 Then
                    For r As Integer = 1 To m - 1
                        If XlsxCreator1.Cell("A1", 1, r).Str = b条例 Then
                            w公表日 = XlsxCreator1.Cell("A1", 0, r).Str
                            w公表日 = iLeft(w公表日, w公表日.IndexOf("日") + 1) & "～" & Mid(Day_Conv(idr(1)("l_eday"), "W"),
                                                                                Day_Conv(idr(1)("l_eday"), "W").IndexOf("年") + 2, 8)
                            XlsxCreator1.Cell("A1", 0, r).Str = w公表日
                            ' Continue Do in a Do...Loop While jumps to the condition, so Read
                            ' still advances to the next record.
                            Continue Do
                        End If
                    Next
                End If

                ' New rows use the full converted date including the year, unlike the NGT layout;
                ' m + 1 converts the 0-based offset to the 1-based sheet row.
                XlsxCreator1.Cell("A1", 0, m).Str = Day_Conv(idr(1)("l_eday"), "W")
                XlsxCreator1.Cell("A1", 1, m).Str = b条例
                XlsxCreator1.Cell("A1", 2, m).Str = "" & idr(1)("s_mokuteki")
                XlsxCreator1.Cell("A1", 3, m).Str = "" & idr(1)("s_hanni")
                XlsxCreator1.Cell("A" & m + 1 & ":D" & m + 1).Attr.LineBottom(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)
                XlsxCreator1.Cell("A" & m + 1 & ":D" & m + 1).Attr.LineLeft(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)
                XlsxCreator1.Cell("D" & m + 1 & ":D" & m + 1).Attr.LineRight(ExcelCreator6.xlBorderStyle.xbsThin, Color.Black)

                m += 1
            Loop While idr(1).Read()
        End If

        Return path

    End Function
#End Region

End Class
