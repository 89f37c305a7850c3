Imports GrapeCity.Win.ElTabelle

''' <summary>
''' メインメニューと一覧系画面の基底フォーム。
''' 受付系画面ベース(モード別の配色・タイトル・アイコン、DB関連の共通処理、エラーメッセージ表示)を
''' 引き継ぎ、一覧(ElTabelle)の初期化と背景色などの共通項目を加える。
''' </summary>
Public Class frmベース
    Inherits frm受付系画面ベース

    ''' <summary>一覧の1行の高さ。一覧クリアで各行に設定する。</summary>
    Protected 一覧１行高さ As Integer = 0

    ''' <summary>入力可能なセル・ボタンの背景色</summary>
    Protected ReadOnly 正常背景色 As Color = Color.White
    ''' <summary>入力誤りのあるセル・ボタンの背景色</summary>
    Protected ReadOnly 警告背景色 As Color = Color.FromArgb(&HFFFFC0C0)
    ''' <summary>選択中のボタンの背景色</summary>
    Protected ReadOnly 選択背景色 As Color = Color.FromArgb(&HFFAEEFA9)

    ''' <summary>出力記録などに残す画面の名前</summary>
    Protected Property 画面名 As String = String.Empty

    '''-------------------------------------------------------------------
    '''<summary>
    '''  一覧の内容・書式を消去し、行数を設定する</summary>
    '''<param name="elt一覧">対象の一覧</param>
    '''<param name="int行数">消去後の行数</param>
    '''<param name="int行高さ">各行の高さ。-1 なら 一覧１行高さ</param>
    '''-------------------------------------------------------------------
    Protected Sub 一覧クリア(ByVal elt一覧 As Sheet, ByVal int行数 As Integer, Optional ByVal int行高さ As Integer = -1)
        ' Redraw stays off while the sheet is cleared and its rows are set up, and is turned back
        ' on at the end.
        With elt一覧
            .Redraw = False
            ' The whole current area is cleared before the row count changes. An empty sheet skips
            ' this step, because its range would end at -1.
            If .MaxRows > 0 AndAlso .MaxColumns > 0 Then
                .Clear(New Range(0, 0, .MaxColumns - 1, .MaxRows - 1), DataTransferMode.All)
            End If
            ' With int行数 = 0 the sheet has no rows left, and the loop below does not run.
            .MaxRows = int行数
            ' The default of -1 falls back to 一覧１行高さ. If that is also 0, the rows keep their
            ' current heights.
            If int行高さ < 0 Then int行高さ = 一覧１行高さ
            For intRow As Integer = 0 To int行数 - 1
                If int行高さ > 0 Then .Rows(intRow).Height = int行高さ
                ' Each row's Tag is reset, so data attached to rows of the previous listing is not
                ' carried over.
                .Rows(intRow).Tag = Nothing
            Next
            .Redraw = True
        End With
    End Sub

    '''-------------------------------------------------------------------
    '''<summary>
    '''  一覧の先頭行を選択状態にする</summary>
    '''-------------------------------------------------------------------
    Protected Sub 一覧行選択(ByVal elt一覧 As Sheet)
        ' A cell is selected only when the sheet has at least one row; otherwise nothing is
        ' selected.
        If elt一覧.MaxRows > 0 Then
            elt一覧.ActivePosition = New Position(0, 0)
        End If
    End Sub

End Class
