' Lists viewing requests (閲覧申出) whose request date falls in an entered range, showing one grid
' block per request with one sub-row per viewer, and opens the registration, copy, update,
' reference, delete and roster-output forms for the selected request. Load sets the row height and
' default range. 表示 validates the dates, then fills the grid from mobj閲覧申出管理. The other buttons
' read the hidden request-key columns of the first selected row. Buttons are enabled from the
' user's update right and from whether the last search returned rows.
Imports GrapeCity.Win.ElTabelle
Imports iClassLibrary

Public Class frm申出一覧
    Inherits EturanKanri.frmベース

    ''' <summary>
    ''' Search object shared by every listing. It is built in the constructor from the user's
    ''' ユーザー区分2, and its 行政区CD decides whether new registration is allowed.
    ''' </summary>
    Private mobj閲覧申出管理 As C閲覧申出管理

    '一覧列
    Private Enum col
        非表示_申請日
        非表示_申請連番
        申出日
        申出者
        代表者
        利用目的
        閲覧範囲
        閲覧者氏名
        閲覧者住所
        閲覧方法CD
    End Enum

    Friend Sub New()
        ' Created before InitializeComponent, so the search object already exists when Load runs.
        mobj閲覧申出管理 = New C閲覧申出管理(gobjユーザー.ユーザー区分2)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        'フォームを閉じる
        Close()
    End Sub

    Private Sub frm申出一覧_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        一覧１行高さ = 54

        'カーソルを砂時計にする
        Cursor = Cursors.WaitCursor

        画面初期設定()

        'カーソルを元に戻す
        Cursor = Cursors.Default
    End Sub

    Private Sub 画面初期設定()
        '申出日開始
        txt日付開始.Text = C日付.和暦変換(Today.ToString("yyyy/MM/") & "01")

        '申出日終了
        txt日付終了.Text = C日付.和暦変換(Today)

        btnEtsuranMeiboOutputFormOpen.Enabled = False

        Call 一覧クリア(elt申出, 0, -1)
        If gobjユーザー.IsＤＢ更新可 Then
            ' Users with update rights may still not register new requests when the search
            ' object's 行政区CD is "0".
            cmd申出新規登録.Enabled = (mobj閲覧申出管理.行政区CD <> "0")
            chk複写登録.Enabled = True
            cmd申出修正登録.Enabled = False
            cmd申出修正登録.Text = "申出修正登録"
            cmd申出削除.Enabled = False
        Else
            cmd申出新規登録.Enabled = False
            chk複写登録.Enabled = False
            cmd申出修正登録.Enabled = False
            ' Without update rights, the same button opens the request in reference mode (see
            ' cmd申出修正登録_Click).
            cmd申出修正登録.Text = "申出参照"
            cmd申出削除.Enabled = False
        End If
    End Sub

    Private Sub cmd申出表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmd申出表示.Click

        Dim str申出日開始 As String = ""
        Dim str申出日終了 As String = ""
        Dim strメッセージ As String = ""

        Dim strエラー内容 As String = 入力チェック(str申出日開始, str申出日終了)
        If strエラー内容 <> "" Then
            メッセージ表示_警告(strエラー内容, "")
            Exit Sub
        End If

        'カーソルを砂時計にする
        Cursor = Cursors.WaitCursor

        Dim cnt As Integer = 閲覧申出情報表示(str申出日開始, str申出日終了, strメッセージ)

        'カーソルを元に戻す
        Cursor = Cursors.Default

        ' cnt counts requests, not grid rows. A negative value means the search failed, and zero
        ' means nothing matched. Roster output is enabled only when rows exist.
        Select Case cnt
            Case Is < 0
                メッセージ表示_エラー(strメッセージ, "")
            Case 0
                メッセージ表示_情報(strメッセージ, "")
            Case Is > 0
                btnEtsuranMeiboOutputFormOpen.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Returns an error message, or an empty string if the input is valid. Through ByRef it also
    ''' hands back both dates converted by Day_Conv. The end date is checked only if the start date
    ''' passed. Both fields empty is an error, but one empty field is allowed and is passed on as an
    ''' empty bound.
    ''' </summary>
    Private Function 入力チェック(ByRef str申出日開始 As String, ByRef str申出日終了 As String) As String
        入力チェック = ""

        str申出日開始 = icom_Win.Day_Conv(txt日付開始.Text, "S/")
        If str申出日開始.Length <> 0 Then
            If Not IsDate(str申出日開始) Then
                入力チェック = "正しい日付を入力してください。"
                txt日付開始.Focus()
            End If
        End If

        str申出日終了 = icom_Win.Day_Conv(txt日付終了.Text, "S/")
        If 入力チェック = "" Then
            If str申出日終了.Length <> 0 Then
                If Not IsDate(str申出日終了) Then
                    入力チェック = "正しい日付を入力してください。"
                    txt日付終了.Focus()
                End If
            End If
        End If

        If str申出日開始.Length = 0 And str申出日終了.Length = 0 Then
            入力チェック = "閲覧する日付範囲を入力してください。"
            txt日付開始.Focus()
        End If

        ' A start date later than the end date is swapped rather than rejected, so the search
        ' always gets an ascending range.
        If 入力チェック = "" And str申出日開始 <> "" And str申出日終了 <> "" Then
            If CDate(str申出日開始) > CDate(str申出日終了) Then
                Dim strTmp As String = str申出日開始
                str申出日開始 = str申出日終了
                str申出日終了 = strTmp
            End If
        End If

    End Function

    Private Function 閲覧申出情報表示(ByVal str閲覧日開始 As String, ByVal str閲覧日終了 As String, ByRef strメッセージ As String) As Integer
        Dim cnt As Integer = -1
        Dim i As Integer = 0
        Dim strOK As String = ""
        Dim j As Integer
        Dim k As Integer

        ' Controls are disabled and the grid is cleared first, so a failed or empty search leaves
        ' an empty list with no actions available.
        chk複写登録.Enabled = False
        chk複写登録.Checked = False
        cmd申出修正登録.Enabled = False
        cmd申出削除.Enabled = False
        btnEtsuranMeiboOutputFormOpen.Enabled = False

        Call 一覧クリア(elt申出, 0, -1)

        With mobj閲覧申出管理
            If Not .閲覧申出検索(str閲覧日開始, str閲覧日終了, "", False) Then
                strメッセージ = "閲覧申出情報の取得でエラーが発生しました。"
                strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
                Return cnt
            End If

            cnt = .閲覧申出件数

            If cnt = 0 Then
                strメッセージ = "入力された日付範囲の閲覧申出情報は登録されていません。"
                Return cnt
            End If

            ' Redraw stays off while rows are added and merged. It is turned back on only on the
            ' success path.
            elt申出.Redraw = False

            If elt申出.MaxRows < .閲覧申出件数 Then
                elt申出.MaxRows = .閲覧申出件数
            End If

            ' j walks the requests, and i is the grid row being written. i runs ahead of j by one
            ' for each extra viewer.
            For j = 0 To .閲覧申出件数 - 1
                With .item(j)
                    elt申出.RowHeaders(i).Value = icom_Win.Day_Conv(.申請日, "S") & vbCrLf & .申請連番
                    elt申出(col.申出日, i).Value = C日付.和暦変換(.申請日)
                    elt申出(col.申出者, i).Value = .申出者氏名
                    elt申出(col.代表者, i).Value = .責任者氏名 & vbCrLf & vbCrLf & .責任者住所
                    elt申出(col.利用目的, i).Value = .閲覧事項利用目的
                    elt申出(col.閲覧範囲, i).Value = .閲覧対象者範囲
                    elt申出(col.非表示_申請日, i).Value = .申請日
                    elt申出(col.非表示_申請連番, i).Value = .申請連番
                    elt申出(col.閲覧方法CD, i).Value = .閲覧方法CD

                    ' edge marks the first row of this request. Each further viewer adds a row and
                    ' widens the merges from edge to i. For example, with three viewers starting
                    ' at row 2, rows 2 to 4 are merged, each row is set to 27 (half of 54), and
                    ' the next request starts at row 5.
                    Dim edge As Integer = i
                    For k = 0 To .閲覧者.GetUpperBound(0)
                        If k >= 1 Then
                            i = i + 1
                            With elt申出
                                .MaxRows += 1
                                .RowHeaders.Merge(New GrapeCity.Win.ElTabelle.Range(0, edge, 0, i))
                                .Rows(i - 1).Height = CInt(一覧１行高さ / 2)
                                .Rows(i).Height = CInt(一覧１行高さ / 2)
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.申出日, edge, col.申出日, i))
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.申出者, edge, col.申出者, i))
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.代表者, edge, col.代表者, i))
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.利用目的, edge, col.利用目的, i))
                                .Merge(New GrapeCity.Win.ElTabelle.Range(col.閲覧範囲, edge, col.閲覧範囲, i))
                            End With
                        End If
                        With .閲覧者(k)
                            elt申出(col.閲覧者氏名, i).Value = .閲覧者氏名
                            elt申出(col.閲覧者住所, i).Value = .閲覧者住所
                        End With
                        ' The key is repeated on every viewer sub-row, so a selection anywhere
                        ' inside a merged block still identifies its request.
                        elt申出(col.非表示_申請日, i).Value = .申請日
                        elt申出(col.非表示_申請連番, i).Value = .申請連番
                    Next
                End With
                i = i + 1
            Next j
            '
            elt申出.ActivePosition = New Position(col.申出日, 0)
            elt申出.Redraw = True
            ' Modify/reference is enabled for every user. Copy and delete stay tied to the update
            ' right.
            cmd申出修正登録.Enabled = True
            If gobjユーザー.IsＤＢ更新可 Then
                chk複写登録.Enabled = True
                cmd申出削除.Enabled = True
            End If
        End With

        Return cnt
    End Function

    ''' <summary>
    ''' Shared by both calendar buttons. The sender's name picks the target text box. The calendar
    ''' opens on the box's current date when that date parses, and it writes back only on OK.
    ''' </summary>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー終了.Click, cmdカレンダー開始.Click
        Dim frm As New frmカレンダー
        Dim dte As Date
        Dim txtTarget As TextBox
        With DirectCast(sender, Button)
            If .Name = Me.cmdカレンダー開始.Name Then
                txtTarget = Me.txt日付開始
            Else
                txtTarget = Me.txt日付終了
            End If
        End With
        With frm
            If C日付.TryParse(txtTarget.Text, dte) Then
                .選択日付 = dte
            End If

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtTarget.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub cmd申出新規登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申出新規登録.Click
        ' The copy checkbox switches new registration to copy mode, which then needs a selected
        ' row like the edit modes.
        If chk複写登録.Checked = False Then
            申出登録画面表示(frm申出登録.処理モードenum.新規)
        Else
            申出登録画面表示(frm申出登録.処理モードenum.複写)
        End If
    End Sub

    Private Sub cmd申出修正登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申出修正登録.Click
        If gobjユーザー.IsＤＢ更新可 Then
            申出登録画面表示(frm申出登録.処理モードenum.更新)
        Else
            申出登録画面表示(frm申出登録.処理モードenum.参照)
        End If
    End Sub

    Private Sub cmd申出削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申出削除.Click
        申出登録画面表示(frm申出登録.処理モードenum.削除)
    End Sub

    Private Sub 申出登録画面表示(ByVal enm処理モード As frm申出登録.処理モードenum)
        Dim strメッセージ As String = ""
        Dim str対象申請日 As String = ""
        Dim str対象申請連番 As String = ""

        ' Every mode except 新規 needs a selected row. A missing 申請日 yields a mode-specific prompt
        ' and the form is not opened.
        If enm処理モード <> frm申出登録.処理モードenum.新規 Then
            Dim intSelectedTopRow As Integer = getSelectedTopRow()
            If intSelectedTopRow >= 0 Then
                str対象申請連番 = elt申出(col.非表示_申請連番, intSelectedTopRow).Text
                str対象申請日 = elt申出(col.非表示_申請日, intSelectedTopRow).Text
            End If

            If str対象申請日.Length = 0 Then
                Select Case enm処理モード
                    Case frm申出登録.処理モードenum.複写
                        strメッセージ = "複写する閲覧申出を選択してください。"
                    Case frm申出登録.処理モードenum.更新
                        strメッセージ = "修正する閲覧申出を選択してください。"
                    Case frm申出登録.処理モードenum.参照
                        strメッセージ = "参照する閲覧申出を選択してください。"
                    Case frm申出登録.処理モードenum.削除
                        strメッセージ = "削除する閲覧申出を選択してください。"
                End Select
            End If
        End If

        If strメッセージ <> "" Then
            Call メッセージ表示_情報(strメッセージ, "")
            Exit Sub
        End If

        Dim frm As New frm申出登録
        With frm
            .処理モード = enm処理モード
            .表示対象申請日 = str対象申請日
            .表示対象申請連番 = str対象申請連番
            .ShowDialog()
            ' After the dialog reports that it made a change, the list is reloaded through the
            ' display handler, which re-validates the current date fields.
            If .処理実行 Then
                cmd申出表示_Click(Nothing, Nothing)
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub btnEtsuranMeiboOutputFormOpen_Click(sender As Object, e As EventArgs) Handles btnEtsuranMeiboOutputFormOpen.Click
        Dim frm As frm閲覧名簿抄本出力 = New frm閲覧名簿抄本出力()
        Dim row As Integer
        row = getSelectedTopRow()

        ' Without a selection the unused form is disposed and nothing is shown.
        If row < 0 Then
            frm.Dispose()
            Exit Sub
        End If
        frm.申請日 = icom_Win.Day_Conv(elt申出(col.非表示_申請日, row).Text, "S")
        frm.申請連番 = elt申出(col.非表示_申請連番, row).Text
        ShowForm(frm)
    End Sub

    ''' <summary>
    ''' Returns the index of the first selected row, or -1 when no row is selected.
    ''' </summary>
    Private Function getSelectedTopRow() As Integer
        Dim ret As Integer = -1

        For i As Integer = 0 To elt申出.Rows.Count - 1
            If elt申出.Rows(i).Selected Then
                ret = i
                Exit For
            End If
        Next i

        Return ret
    End Function

End Class
