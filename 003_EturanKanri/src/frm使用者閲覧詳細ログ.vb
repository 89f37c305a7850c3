' Shows a detailed viewing-log list for a date range in the grid eltログ. The list is built from
' viewing applications returned by C閲覧ログ管理 and from one Shift-JIS CSV log file per viewer, read
' from a folder set in the detailed settings. The Shown handler loads that folder before any
' search. It runs a search at once when a caller has filled the 表示対象 fields. Each search checks
' the date boxes, clears the grid, queries the log manager, then adds and merges grid rows for
' each application, each viewer and each detail record.
Imports iClassLibrary

Public Class frm使用者閲覧詳細ログ
    Inherits EturanKanri.frmベース

    ''' <summary>
    ''' Grid column order used as the column index in every cell access and merge; the application
    ''' date and sequence go in the row header, not in a column.
    ''' </summary>
    Private Enum col
        閲覧日
        閲覧申出者
        閲覧者
        閲覧時刻
        区簿冊頁
        行
    End Enum
    ''' <summary>
    ''' One record from a viewer's detail log file, filled from CSV fields 3 to 9 by テキスト読み込み実行.
    ''' </summary>
    Private Structure st詳細ログ
        Friend 閲覧日 As String
        Friend 閲覧開始時刻 As String
        Friend 台帳番号 As String
        Friend 投票区コード As String
        Friend 簿冊番号 As String
        Friend 頁番号 As String
        Friend 行番号 As String
    End Structure
    ''' <summary>
    ''' These four values are set by the caller before the form is shown. A non-empty 申請日 makes
    ''' Shown fill the date boxes from the 閲覧日 pair and search at once, and 申請日 and 申請連番 are passed
    ''' to the log search as filters.
    ''' </summary>
    Friend 表示対象申請日 As String = ""        '表示対象申請日
    Friend 表示対象申請連番 As String = ""        '表示対象申請連番
    Friend 表示対象閲覧日開始 As String = ""        '表示対象閲覧日開始
    Friend 表示対象閲覧日終了 As String = ""        '表示対象閲覧日終了

    ''' <summary>
    ''' Folder holding the per-viewer log files; it is empty until Shown loads it, so searching
    ''' before then builds paths with no folder.
    ''' </summary>
    Private mstrログファイル出力先 As String = ""
    Private mobj閲覧ログ管理 As C閲覧ログ管理 = New C閲覧ログ管理()

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        '終了
        Me.Close()
    End Sub

    Private Sub frm使用者閲覧ログ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        一覧１行高さ = 40
        Me.Cursor = Cursors.WaitCursor
        Call 画面初期設定()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frm使用者閲覧詳細ログ_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim blnOK As Boolean = False
        Dim strメッセージ As String = ""

        Me.Cursor = Cursors.WaitCursor
        blnOK = ログファイル出力先取得(mstrログファイル出力先, strメッセージ)
        Me.Cursor = Cursors.Default
        If Not blnOK Then
            Call メッセージ表示_エラー(strメッセージ, "")
            Exit Sub
        End If

        ' The test is on 申請日, but the boxes are filled from the 閲覧日 fields, so a caller must set
        ' both. The button is disabled during the automatic search and enabled again on every path
        ' that reaches the end, even when no search ran.
        If Not 表示対象申請日.Length = 0 Then
            txt日付開始.Text = C日付.和暦変換(表示対象閲覧日開始)
            txt日付終了.Text = C日付.和暦変換(表示対象閲覧日終了)
            cmdログ表示.Enabled = False
            Call cmdログ表示_Click(Nothing, Nothing)
        End If
        cmdログ表示.Enabled = True
    End Sub

    Private Sub 画面初期設定()
        ' Default range runs from the first day of the current month to today.
        txt日付開始.Text = C日付.和暦変換(Today.ToString("yyyy/MM/") & "01")
        txt日付終了.Text = C日付.和暦変換(Today)
        Call 一覧クリア(Me.eltログ, 0, -1)
    End Sub

    Private Sub cmdログ表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdログ表示.Click
        Dim intRet As Integer
        Dim strメッセージ As String
        Dim strtxt日付開始 As String = ""
        Dim strtxt日付終了 As String = ""

        strメッセージ = ""

        ' Gets back the trimmed and possibly swapped dates; a non-empty message means the input is
        ' rejected and no search runs.
        strメッセージ = 入力チェック(strtxt日付開始, strtxt日付終了)
        If Not strメッセージ = "" Then
            Call メッセージ表示_警告(strメッセージ, "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        intRet = 閲覧ログ表示(strtxt日付開始, strtxt日付終了, strメッセージ)
        Me.Cursor = Cursors.Default
        ' Negative means the search failed and 0 means no logs were found. A positive count shows
        ' a warning only when some log files could not be read; their messages are collected in
        ' strメッセージ.
        Select Case intRet
            Case Is < 0
                Call メッセージ表示_エラー(strメッセージ, "")
            Case 0
                Call メッセージ表示_情報(strメッセージ, "")
            Case Is > 0
                If Not strメッセージ.Length = 0 Then
                    Call メッセージ表示_警告(strメッセージ, "")
                End If
        End Select

    End Sub
    Private Function 入力チェック(ByRef str閲覧日開始 As String, ByRef str閲覧日終了 As String) As String
        Dim strメッセージ As String = ""
        Dim strTemp As String
        With txt日付開始
            str閲覧日開始 = .Text.Trim
            ' An empty box is allowed here; only the case where both boxes are empty is rejected
            ' below.
            If Not str閲覧日開始.Length = 0 Then
                If Not IsDate(icom_Win.Day_Conv(str閲覧日開始, "S/")) Then
                    strメッセージ = "正しい日付を入力してください。"
                    .Focus()
                End If
            End If
        End With

        ' The end box is read only when the start box is valid, so after a bad start date str閲覧日終了
        ' stays empty.
        If strメッセージ = "" Then
            With txt日付終了
                str閲覧日終了 = .Text.Trim
                If Not str閲覧日終了.Length = 0 Then
                    If Not IsDate(icom_Win.Day_Conv(str閲覧日終了, "S/")) Then
                        strメッセージ = "正しい日付を入力してください。"
                        .Focus()
                    End If
                End If
            End With
        End If

        If (str閲覧日開始.Length = 0) And (str閲覧日終了.Length = 0) Then
            strメッセージ = "閲覧する日付範囲を入力してください。"
            txt日付開始.Focus()
        End If

        ' When both dates are valid and reversed, they are swapped instead of rejected, so the
        ' range always runs from the earlier date to the later one.
        If (strメッセージ = "") And (Not str閲覧日開始 = "") And (Not str閲覧日終了 = "") Then
            If CDate(icom_Win.Day_Conv(str閲覧日開始, "S/")) > CDate(icom_Win.Day_Conv(str閲覧日終了, "S/")) Then
                strTemp = str閲覧日開始
                str閲覧日開始 = str閲覧日終了
                str閲覧日終了 = strTemp
            End If
        End If

        Return strメッセージ
    End Function
    ''' <summary>
    ''' Returns -1 when the search fails, 0 when there are no logs, or else the application count.
    ''' Per-file read errors are appended to strメッセージ without stopping the build. Redraw is turned
    ''' off while rows are added and turned back on only on the path that adds rows.
    ''' </summary>
    Private Function 閲覧ログ表示(ByVal str閲覧日開始 As String, ByVal str閲覧日終了 As String, ByRef strメッセージ As String) As Integer
        Dim intRet As Integer = -1

        Dim intRowPos As Integer = -1
        Dim intRowEnd As Integer
        Dim intRowEnd閲覧者 As Integer
        Dim intCnt As Integer = 0

        Dim objDATA As st詳細ログ()

        Dim strLogName As String = ""
        Dim strYMD As String
        Dim strRec As String = ""
        Dim strSEQ As String
        Dim strUsersSEQ As String

        Dim i1 As Integer
        Dim j1 As Integer
        Dim j2 As Integer

        Call 一覧クリア(Me.eltログ, 0, -1)

        ' The mode is set only when there is no application filter; otherwise it is left as it
        ' was.
        If 表示対象申請日 = "" Then
            mobj閲覧ログ管理.処理モード = C閲覧ログ管理.処理モードenum.閲覧詳細ログ
        End If
        If Not mobj閲覧ログ管理.閲覧ログ検索(str閲覧日開始, str閲覧日終了, 表示対象申請日, 表示対象申請連番) Then
            strメッセージ = "閲覧ログ情報の取得でエラーが発生しました。"
            strメッセージ = メッセージ編集(strメッセージ, mobj閲覧ログ管理.エラー内容)
        Else
            intRet = mobj閲覧ログ管理.閲覧ログ件数
            If intRet = 0 Then
                strメッセージ = "入力された日付範囲の閲覧ログは登録されていません。"
            Else
                '描画しない
                Me.eltログ.Redraw = False

                strメッセージ = ""
                For i1 = 0 To mobj閲覧ログ管理.閲覧ログ件数 - 1
                    With Me.eltログ
                        .MaxRows += 1
                    End With

                    With mobj閲覧ログ管理(i1)
                        intRowPos += 1
                        intCnt += 1

                        '申請日・申請連番
                        Me.eltログ.RowHeaders(intRowPos).Value = icom_Win.Day_Conv(.申請日, "S") & vbNewLine & .申請連番
                        '申出者氏名・住所
                        Me.eltログ(col.閲覧申出者, intRowPos).Value = .申出者氏名 & vbNewLine & .申出者住所

                        ' intRowEnd marks the first row of this application so its header and
                        ' applicant cells can be merged over all its rows afterwards.
                        intRowEnd = intRowPos                                           'マージ開始行
                        strYMD = .申請日
                        strSEQ = .申請連番
                        ' The first viewer shares the application's row; each later viewer adds a
                        ' new row.
                        For i2 As Integer = 0 To .閲覧者情報.GetUpperBound(0)
                            If i2 >= 1 Then
                                Me.eltログ.MaxRows += 1
                                intRowPos += 1
                            End If

                            Erase objDATA

                            ' Each viewer's file is named from the application date, the
                            ' application sequence and the viewer sequence, the two sequences
                            ' padded to three digits, for example sequence 7 and viewer 2 give
                            ' _007_002.log.
                            strLogName = mstrログファイル出力先 & "\" & icom_Win.Day_Conv(strYMD, "S") & "_" _
                                        & CInt(strSEQ).ToString("000") & "_" & CInt(.閲覧者情報(i2).閲覧連番).ToString("000") & ".log"

                            ' A failed read leaves objDATA empty, so the viewer still gets one
                            ' row, with no detail cells.
                            If Not テキスト読み込み実行(strLogName, objDATA, strRec) Then
                                strメッセージ = strメッセージ & strRec & vbNewLine
                            End If

                            strUsersSEQ = .閲覧者情報(i2).閲覧日
                            Me.eltログ(col.閲覧日, intRowPos).Value = C日付.和暦変換(strUsersSEQ)                    '閲覧日
                            Me.eltログ(col.閲覧者, intRowPos).Value = .閲覧者情報(i2).閲覧者氏名                      '閲覧者

                            intRowEnd閲覧者 = intRowPos                                     'マージ開始行
                            ' j2 is the row for the next detail record. The first record goes on
                            ' the viewer's row, and each later one adds a row. The merge of the
                            ' date and viewer columns is redone each time to reach the new row.
                            j2 = intRowPos

                            '詳細ログをセット
                            For j1 = 0 To objDATA.GetUpperBound(0)
                                If j2 > intRowPos Then
                                    '１行追加
                                    intRowPos = j2
                                    Me.eltログ.MaxRows += 1

                                    With Me.eltログ
                                        .Rows(intRowPos - 1).Height = 一覧１行高さ / 2
                                        .Rows(intRowPos).Height = 一覧１行高さ / 2
                                        .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧日, intRowEnd閲覧者, col.閲覧日, intRowPos))
                                        .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧者, intRowEnd閲覧者, col.閲覧者, intRowPos))
                                    End With
                                End If
                                Me.eltログ(col.閲覧時刻, j2).Value = objDATA(j1).閲覧開始時刻            '閲覧時刻
                                Me.eltログ(col.区簿冊頁, j2).Value = objDATA(j1).投票区コード & "-" & _
                                                                          objDATA(j1).簿冊番号 & "-" & objDATA(j1).頁番号      '区簿冊頁
                                Me.eltログ(col.行, j2).Value = objDATA(j1).行番号                'コピー行

                                j2 = j2 + 1
                            Next
                        Next
                        ' Example: two viewers with three and one records use four rows. Viewer
                        ' one's date and name are merged over rows 0 to 2, and the header and
                        ' applicant cells over rows 0 to 3, all at half height. An application
                        ' with one row keeps its full height.
                        If Not intRowEnd = intRowPos Then
                            'マージ
                            With Me.eltログ
                                .RowHeaders.Merge(New GrapeCity.Win.ElTabelle.Range(0, intRowEnd, 0, intRowPos))
                                For ii As Integer = intRowEnd To intRowPos
                                    .Rows(ii).Height = 一覧１行高さ / 2
                                Next
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧申出者, intRowEnd, col.閲覧申出者, intRowPos))
                            End With
                        End If
                    End With
                Next
                With eltログ
                    .ActivePosition = New GrapeCity.Win.ElTabelle.Position(1, 0)
                    .Redraw = True
                End With
            End If
        End If

        Return intRet
    End Function
    ''' <summary>
    ''' Serves both calendar buttons, choosing the target box by the sender's name. The calendar
    ''' opens on the box's current date when that parses, and its selection is written back only on
    ''' OK.
    ''' </summary>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー開始.Click, cmdカレンダー終了.Click
        Dim dtDate As Date
        Dim jj As New frmカレンダー
        Dim txtbox As System.Windows.Forms.TextBox

        If CType(sender, System.Windows.Forms.Button).Name = cmdカレンダー開始.Name Then
            txtbox = txt日付開始
        Else
            txtbox = txt日付終了
        End If

        With jj
            If C日付.TryParse(txtbox.Text, dtDate) Then
                .選択日付 = dtDate
            End If

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtbox.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        jj.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when the settings search succeeds and the log folder is non-empty;
    ''' otherwise strメッセージ explains which step failed.
    ''' </summary>
    Private Function ログファイル出力先取得(ByRef strログファイル出力先 As String, ByRef strメッセージ As String) As Boolean
        Dim objRet As Boolean

        Dim objAD詳細設定 As New C詳細設定管理()

        objRet = False
        With objAD詳細設定
            If Not .詳細設定検索() Then
                strメッセージ = "詳細設定情報の取得でエラーが発生しました。"
                strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
            Else
                strログファイル出力先 = .ログファイル出力先
                If strログファイル出力先.Length = 0 Then
                    strメッセージ = "詳細設定情報にログファイル出力先が設定されていません。"
                Else
                    objRet = True
                End If

            End If

        End With

        Return objRet
    End Function
    ''' <summary>
    ''' Returns True when the file opens and every read succeeds. On an open failure the array stays
    ''' empty. A read error stops the loop but keeps the records already read, and returns False.
    ''' </summary>
    Private Function テキスト読み込み実行(ByVal strログファイル As String, ByRef obj詳細ログ As st詳細ログ(), ByRef strメッセージ As String) As Boolean
        Dim objRet As Boolean = False

        Dim blnEof As Boolean = False
        Dim intCnt As Integer = -1

        Dim obj閲覧 As CテキストＣＳＶ = Nothing
        Dim strArray() As String = Nothing

        ' Starting from an empty array means the caller's GetUpperBound loop sees -1 and skips the
        ' file when nothing is read.
        ReDim obj詳細ログ(-1)

        obj閲覧 = New CテキストＣＳＶ
        With obj閲覧
            objRet = .Open(strログファイル, Cテキストベース.EncodingEnum.ShiftJis)
            If Not objRet Then
                strメッセージ = "閲覧詳細ログファイルのオープンでエラーが発生しました。" & vbNewLine & .エラー内容
            Else
                If objRet Then

                    Do While Not blnEof
                        objRet = .Read(strArray, blnEof)
                        If Not objRet Then
                            strメッセージ = "閲覧詳細ログファイルの読み込みでエラーが発生しました。" & vbNewLine & .エラー内容
                            Exit Do
                        End If
                        If Not blnEof Then
                            intCnt += 1
                            ' The array grows by one element per record; fields 0 to 2 of each
                            ' record are not used.
                            ReDim Preserve obj詳細ログ(intCnt)
                            With obj詳細ログ(intCnt)
                                .閲覧日 = strArray(3)
                                ' The start time is stored as HHmmss in the file and changed to
                                ' HH:mm:ss for display.
                                .閲覧開始時刻 = C日付.日付変換(strArray(4), "HHmmss", "HH:mm:ss")     '24時間表記に変換
                                .台帳番号 = strArray(5)
                                .投票区コード = strArray(6)
                                .簿冊番号 = strArray(7)
                                .頁番号 = strArray(8)
                                .行番号 = strArray(9)
                            End With
                        End If
                    Loop
                End If
                ' Close is reached only after a successful Open, including when reading stopped on
                ' an error.
                .Close()
            End If
        End With

        Return objRet
    End Function
End Class
