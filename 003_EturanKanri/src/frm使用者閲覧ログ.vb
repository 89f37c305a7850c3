' Lets the user pick a viewing-date range, checks it, and fills the eltログ grid with viewing-log
' records that a single C閲覧ログ管理 instance searches and keeps. Each request takes a block of grid
' rows: one row per viewer entry or per range entry, whichever list is longer. The request-level
' columns are merged across the block. The report buttons pass that same instance, with the
' results of the last search, to the report forms, so those buttons are enabled only after a
' search finds at least one record. The detail button reads the hidden key columns of the active
' row.
Imports iClassLibrary.icom_Win
Partial Public Class frm使用者閲覧ログ
    Inherits frmベース

    ''' <summary>
    ''' Created once in the constructor and kept for the life of the form; each search refills it,
    ''' and both report forms read their data from it.
    ''' </summary>
    Private mobj閲覧ログ管理 As C閲覧ログ管理

    ''' <summary>
    ''' Member order gives the grid column indexes. The literal indexes 0, 1 and 3 to 6 used in
    ''' 閲覧ログ表示 rely on this order, so reordering the members breaks those cells.
    ''' </summary>
    Private Enum col
        非表示_申請連番
        非表示_申請日
        閲覧日
        閲覧申出者
        閲覧代表者
        閲覧目的
        閲覧範囲
        閲覧範囲詳細
        閲覧時間
        閲覧者氏名
        閲覧者住所
    End Enum


#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        mobj閲覧ログ管理 = New C閲覧ログ管理
        InitializeComponent()
        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub
#End Region

#Region "戻る"
    ''' <summary>
    ''' 戻る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frm使用者閲覧ログ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        一覧１行高さ = 51

        ' For this one 市情報 value, the two report buttons are hidden and the publication-report
        ' button is shown instead.
        Me.Cursor = Cursors.WaitCursor
        ' 画面の初期設定
        Call 画面初期設定()

        If gobjIni情報.市情報 = "SELRATRA" Then
            cmd帳票出力.Visible = False
            cmd名簿閲覧状況出力.Visible = False
            btn_公表帳表.Visible = True
        End If

        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "画面初期設定"
    ''' <summary>
    ''' 画面の初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub 画面初期設定()
        ' 抽出範囲を月初～システム日付を設定
        txt日付開始.Text = C日付.和暦変換(Today.ToString("yyyy/MM/") & "01")
        ' The default range runs from the first day of the current month to today; on the 17th it
        ' covers the 1st to the 17th.
        txt日付終了.Text = C日付.和暦変換(Today)

        Call 一覧クリア(eltログ, 0, -1)
    End Sub
#End Region

#Region "指定範囲のログを表示"
    ''' <summary>
    ''' 指定範囲のログを表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdログ表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdログ表示.Click
        Dim strメッセージ As String
        Dim str閲覧日開始 As String = ""
        Dim str閲覧日終了 As String = ""
        Dim intResult As Integer
        strメッセージ = ""

        ' Output and detail are disabled first, so they stay off after a failed check, a search
        ' error or an empty result, and come back only for a non-empty result.
        cmd帳票出力.Enabled = False
        cmd名簿閲覧状況出力.Enabled = False
        cmd詳細ログ表示.Enabled = False
        ' Validation fills both dates through ByRef and may swap them, so the search gets start no
        ' later than end.
        strメッセージ = 入力チェック(str閲覧日開始, str閲覧日終了)
        If strメッセージ <> "" Then
            Call メッセージ表示_警告(strメッセージ, "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        intResult = 閲覧ログ表示(str閲覧日開始, str閲覧日終了, strメッセージ)
        Me.Cursor = Cursors.Default

        ' The result is negative when the search failed (the -1 default), 0 when nothing matched,
        ' and otherwise the number of requests found.
        Select Case intResult
            Case Is < 0
                Call メッセージ表示_エラー(strメッセージ, "")
            Case 0
                Call メッセージ表示_情報(strメッセージ, "")
            Case Is > 0
                cmd帳票出力.Enabled = True
                cmd名簿閲覧状況出力.Enabled = True
                cmd詳細ログ表示.Enabled = True

        End Select

    End Sub
#End Region

#Region "入力チェック"
    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function 入力チェック(ByRef str閲覧日開始 As String, ByRef str閲覧日終了 As String) As String

        ' Returns an empty string when the input is valid; otherwise it returns only the first
        ' message found, and the faulty box gets focus.
        Dim strResult As String = ""
        Dim strTmp As String
        With txt日付開始
            str閲覧日開始 = .Text.Trim
            If str閲覧日開始.Length <> 0 Then
                ' An empty box is allowed and skips the check, which leaves that end of the range
                ' open.
                If Not IsDate(Day_Conv(str閲覧日開始, "S/")) Then
                    strResult = "正しい日付を入力してください。"
                    .Focus()
                End If
            End If
        End With

        ' The end box is checked only if the start box passed, so one message is reported and
        ' focus stays on the first bad box.
        If strResult = "" Then
            With txt日付終了
                str閲覧日終了 = .Text.Trim
                If str閲覧日終了.Length <> 0 Then
                    If Not IsDate(Day_Conv(str閲覧日終了, "S/")) Then
                        strResult = "正しい日付を入力してください。"
                        .Focus()
                    End If
                End If
            End With
        End If

        ' Only both boxes being empty is rejected; a single filled box is passed to the search as
        ' an open-ended range.
        If str閲覧日開始.Length = 0 And str閲覧日終了.Length = 0 Then
            strResult = "閲覧する日付範囲を入力してください。"
            txt日付開始.Focus()
        End If

        ' If start is later than end the two are swapped; start 20th and end 5th searches the 5th
        ' to the 20th. The text boxes keep what was typed.
        If strResult = "" And str閲覧日開始 <> "" And str閲覧日終了 <> "" Then
            If CDate(Day_Conv(str閲覧日開始, "S/")) > CDate(Day_Conv(str閲覧日終了, "S/")) Then
                strTmp = str閲覧日開始
                str閲覧日開始 = str閲覧日終了
                str閲覧日終了 = strTmp
            End If
        End If
        Return strResult
    End Function
#End Region

#Region "閲覧ログ表示"
    ''' <summary>
    ''' 閲覧ログ表示
    ''' </summary>
    ''' <param name="str閲覧日開始"></param>
    ''' <param name="str閲覧日終了"></param>
    ''' <param name="strメッセージ"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function 閲覧ログ表示(ByVal str閲覧日開始 As String, ByVal str閲覧日終了 As String, ByRef strメッセージ As String) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' Stays -1 if the search fails, which the caller treats as an error.
        Dim int行数 As Integer = -1
        ' Holds the last grid row written so far; starting at -1 puts the first request on row 0.
        Dim int開始行 As Integer = -1
        Dim int終了行 As Integer = 0
        Dim int先頭行 As Integer
        Dim int行高さ As Integer
        Dim 閲覧ログ As C閲覧ログ管理.st閲覧ログ
        Dim 閲覧ログ管理 As C閲覧ログ管理

        Call 一覧クリア(eltログ, 0, -1)

        閲覧ログ管理 = mobj閲覧ログ管理
        If Not 閲覧ログ管理.閲覧ログ検索(str閲覧日開始, str閲覧日終了, "", "") Then
            strメッセージ = "閲覧ログ情報の取得でエラーが発生しました。"
            strメッセージ = メッセージ編集(strメッセージ, 閲覧ログ管理.エラー内容)
        Else

            int行数 = 閲覧ログ管理.閲覧ログ件数

            If int行数 = 0 Then
                strメッセージ = "入力された日付範囲の閲覧ログは登録されていません。"
            Else
                eltログ.Redraw = False
                ' For each request, one row is added for its first line; viewers and ranges add
                ' more rows below it as needed.
                For i = 0 To 閲覧ログ管理.閲覧ログ件数 - 1
                    eltログ.MaxRows += 1
                    閲覧ログ = 閲覧ログ管理(i)
                    int開始行 = int開始行 + 1
                    int終了行 = int終了行 + 1
                    ' The header shows the request date and serial on two lines. Hidden columns 0
                    ' and 1 hold the raw values that the detail button reads back.
                    eltログ.RowHeaders(int開始行).Value = Day_Conv(閲覧ログ.申請日, "S") & ControlChars.CrLf & 閲覧ログ.申請連番
                    eltログ.Item(3, int開始行).Value = 閲覧ログ.申出者氏名 & ControlChars.CrLf & 閲覧ログ.申出者住所
                    eltログ.Item(4, int開始行).Value = 閲覧ログ.責任者氏名 & ControlChars.CrLf & 閲覧ログ.責任者住所
                    eltログ.Item(5, int開始行).Value = 閲覧ログ.閲覧目的名 & IIf(閲覧ログ.閲覧事項利用目的.Length() <> 0, ControlChars.CrLf & " " & 閲覧ログ.閲覧事項利用目的, "").ToString
                    eltログ.Item(6, int開始行).Value = 閲覧ログ.閲覧対象者範囲
                    eltログ.Item(0, int開始行).Value = 閲覧ログ.申請連番
                    eltログ.Item(1, int開始行).Value = 閲覧ログ.申請日
                    int先頭行 = int開始行
                    ' The first viewer goes on the request's first row. Each further viewer adds a
                    ' row and repeats the hidden keys, so any row of the block can open the detail
                    ' view.
                    For j = 0 To 閲覧ログ.閲覧者情報.GetUpperBound(0)
                        If j >= 1 Then
                            eltログ.MaxRows = eltログ.MaxRows + 1
                            int開始行 = int開始行 + 1
                            eltログ.Item(0, int開始行).Value = 閲覧ログ.申請連番
                            eltログ.Item(1, int開始行).Value = 閲覧ログ.申請日
                        End If
                        With 閲覧ログ.閲覧者情報(j)
                            eltログ.Item(col.閲覧日, int開始行).Value = C日付.和暦変換(.閲覧日)
                            eltログ.Item(col.閲覧時間, int開始行).Value = .ログイン時刻 & " ～ " & .ログアウト時刻
                            eltログ.Item(col.閲覧者氏名, int開始行).Value = .閲覧者氏名
                            eltログ.Item(col.閲覧者住所, int開始行).Value = .閲覧者住所
                        End With
                    Next j
                    ' Range names are written from the block's first row downward, and a row is
                    ' added only when k passes the rows already made. With 3 viewers and 4 ranges,
                    ' rows r to r+2 are reused and r+3 is added; with 1 viewer and 2 ranges, r+1
                    ' is added.
                    k = int先頭行
                    For j = 0 To 閲覧ログ.閲覧範囲情報.GetUpperBound(0)
                        If k > int開始行 Then
                            int開始行 = k
                            eltログ.MaxRows = eltログ.MaxRows + 1
                            eltログ.Item(0, k).Value = 閲覧ログ.申請連番
                            eltログ.Item(1, k).Value = 閲覧ログ.申請日
                        End If
                        With 閲覧ログ.閲覧範囲情報(j)
                            eltログ.Item(col.閲覧範囲詳細, k).Value = .閲覧範囲名
                        End With
                        k = k + 1
                    Next j
                    ' Single-row requests keep default height and no merging; larger blocks share
                    ' the header and request-level cells.
                    If int先頭行 <> int開始行 Then
                        With eltログ
                            .RowHeaders.Merge(New GrapeCity.Win.ElTabelle.Range(0, int先頭行, 0, int開始行))
                            ' A two-row block gives each row half of 一覧１行高さ (51/2, converted to
                            ' Integer). Longer blocks use 51/3+3 = 20 per row.
                            int行高さ = IIf((int開始行 - int先頭行) = 1, 一覧１行高さ / 2, 一覧１行高さ / 3 + 3)
                            For k = int先頭行 To int開始行
                                .Rows(k).Height = int行高さ
                            Next k

                            .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧申出者, int先頭行, col.閲覧申出者, int開始行))
                            .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧代表者, int先頭行, col.閲覧代表者, int開始行))
                            .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧目的, int先頭行, col.閲覧目的, int開始行))
                            .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧範囲, int先頭行, col.閲覧範囲, int開始行))
                        End With
                    End If
                Next i
                ' Moves the active cell to column 3 of row 0, away from the hidden key columns.
                eltログ.ActivePosition = New GrapeCity.Win.ElTabelle.Position(3, 0)
                eltログ.Redraw = True
            End If
        End If
        閲覧ログ管理 = Nothing

        ' Counts requests, not grid rows, so a request that spans three rows counts once.
        Return int行数

    End Function
#End Region

#Region "ｶﾚﾝﾀﾞｰ"
    ''' <summary>
    ''' ｶﾚﾝﾀﾞｰ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー終了.Click, cmdカレンダー開始.Click
        Dim objTextBox As TextBox
        Dim 年月 As Date
        Dim fom As New frmカレンダー
        ' One handler serves both calendar buttons and picks the target box by the sender's name.
        If CType(sender, Button).Name = cmdカレンダー開始.Name Then
            objTextBox = txt日付開始
        Else
            objTextBox = txt日付終了
        End If

        With fom
            ' The calendar opens on the box's date only if the text parses; otherwise the calendar
            ' keeps its own default.
            If C日付.TryParse(objTextBox.Text, 年月) Then
                .選択日付 = 年月
            End If

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                objTextBox.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        fom.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' The report form receives the same instance that holds the last search, not a copy of the
    ''' grid.
    ''' </summary>
    Private Sub cmd帳票出力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd帳票出力.Click
        Dim fom As New frm公示用帳票出力

        With fom
            .帳票種類 = frm公示用帳票出力.帳票種類enum.公示用帳票
            .obj閲覧ログ管理 = mobj閲覧ログ管理
            .ShowDialog()
        End With
        Call fom.Dispose()
    End Sub

    Private Sub cmd名簿閲覧状況_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd名簿閲覧状況出力.Click
        Dim fom As New frm公示用帳票出力

        With fom
            .帳票種類 = frm公示用帳票出力.帳票種類enum.名簿閲覧状況一覧表
            .obj閲覧ログ管理 = mobj閲覧ログ管理
            .ShowDialog()
        End With
        Call fom.Dispose()

    End Sub

#Region "詳細ログ表示"
    ''' <summary>
    ''' 詳細ログ表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmd詳細ログ表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd詳細ログ表示.Click
        Dim fom As frm使用者閲覧詳細ログ
        Dim str申請日 As String
        Dim str申請連番 As String
        ' The keys come from the hidden columns of the active row. An empty serial means no
        ' request row is active, for example on an empty grid.
        str申請連番 = eltログ.Item(col.非表示_申請連番, eltログ.ActivePosition.Row).Text
        str申請日 = eltログ.Item(col.非表示_申請日, eltログ.ActivePosition.Row).Text
        If str申請連番.Length = 0 Then
            Call メッセージ表示_情報("詳細ログを表示する閲覧ログを選択してください。", "")
            Exit Sub
        End If
        fom = New frm使用者閲覧詳細ログ
        With fom
            .表示対象申請日 = str申請日
            .表示対象申請連番 = str申請連番
            ' Passes the box text as typed, not the swapped values used by the search.
            .表示対象閲覧日開始 = txt日付開始.Text
            .表示対象閲覧日終了 = txt日付終了.Text
            Call .ShowDialog()
        End With
        fom.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Both date texts are handed over through the メモ buffers and reset to empty after ScreenOpen
    ''' returns.
    ''' </summary>
    Private Sub btn_公表帳表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_公表帳表.Click
        メモ.fBUF1 = txt日付開始.Text
        メモ.fBUF2 = txt日付終了.Text
        Dim fom As New frm公表用帳表
        Call ScreenOpen(fom, Me)
        メモ.fBUF1 = ""
        メモ.fBUF2 = ""
    End Sub
End Class
