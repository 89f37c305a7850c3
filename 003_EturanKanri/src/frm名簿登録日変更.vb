' Lists the registered rosters in a grid and changes the registration date of the selected one to
' the date chosen in dtp変更後名簿登録日. Loading and listing work as on the delete form: the grid is
' refilled from 名簿登録状況取得, and the execute button is enabled only for a non-empty list and a user
' with update rights. On click the active row's sequence number and the picker's date, converted
' to Japanese-era text, are confirmed with the user and passed to 名簿登録日変更. The grid is refreshed
' only after that call succeeds.
Imports ADODB
Imports GrapeCity.Win.ElTabelle
Imports Microsoft.Office.Interop

Public Class frm名簿登録日変更

    Dim mobj選挙人台帳管理 As C選挙人台帳管理

    Private Enum col
        連番
        名簿登録日
    End Enum

    Friend Sub New()
        InitializeComponent()
    End Sub

    Private Sub frm項目名登録_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor
        mobj選挙人台帳管理 = New C選挙人台帳管理()

        一覧１行高さ = elt名簿登録日.Rows(0).Height

        Call 名簿登録状況表示()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub 名簿登録状況表示()

        Dim blnRtn As Boolean = False
        Dim arr_st名簿登録状況() As C選挙人台帳管理.st名簿登録状況 = Nothing
        Dim strメッセージ As String = ""

        ' Disabled first, so the change cannot run when the fetch fails or no roster exists.
        Me.cmd変更実行.Enabled = False

        '一覧クリア
        Call Me.一覧クリア(Me.elt名簿登録日, 0, -1)

        With mobj選挙人台帳管理

            If Not .名簿登録状況取得(arr_st名簿登録状況) Then
                strメッセージ = "名簿登録状況情報の取得でエラーが発生しました。"
                strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
                メッセージ表示_エラー(strメッセージ, "")
                Exit Sub
            End If

            blnRtn = True

            If arr_st名簿登録状況.Length = 0 Then
                strメッセージ = "名簿が登録されていません。"
                メッセージ表示_情報(strメッセージ, "")
            Else

                With Me.elt名簿登録日
                    .Redraw = False
                    ' Row count equals the array length, and each index fills one row, with the
                    ' sequence number in column 0 and the era date in column 1.
                    .MaxRows = arr_st名簿登録状況.Length

                    For intIdx As Integer = 0 To arr_st名簿登録状況.GetUpperBound(0)
                        .Item(col.連番, intIdx).Value = arr_st名簿登録状況(intIdx).連番
                        .Item(col.名簿登録日, intIdx).Value = C日付.和暦変換(arr_st名簿登録状況(intIdx).名簿登録日)
                    Next

                    .Redraw = True

                End With

                If gobjユーザー.IsＤＢ更新可 Then
                    Me.cmd変更実行.Enabled = True
                End If

            End If

        End With

    End Sub

    Private Sub cmd変更実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd変更実行.Click

        Dim blnRtn As Boolean
        Dim strメッセージ As String = ""
        Dim strSystemCode As String
        Dim strSystemName As String
        Dim str変更後名簿登録日 As String

        strSystemCode = Me.elt名簿登録日.Item(col.連番, Me.elt名簿登録日.ActivePosition.Row).Text
        strSystemName = Me.elt名簿登録日.Item(col.名簿登録日, Me.elt名簿登録日.ActivePosition.Row).Text
        ' The new date is passed on as the era-converted string, the same format the grid shows,
        ' and not as the raw DateTime value.
        str変更後名簿登録日 = C日付.和暦変換(Me.dtp変更後名簿登録日.Value)

        ' An empty sequence number in the active row skips both the confirmation and the update.
        If strSystemCode.Length <> 0 Then

            ' The message quotes both the current date from the grid and the new date, so the user
            ' can check both before confirming.
            strメッセージ = "「" & strSystemName & "」の名簿データの" _
                                       & "名簿登録日を" & _
                                        "「" & str変更後名簿登録日 & "」に変更します。"
            strメッセージ = strメッセージ & vbCrLf & "よろしいですか？"
            If Not メッセージ表示_確認(strメッセージ, "") Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            blnRtn = mobj選挙人台帳管理.名簿登録日変更(strSystemCode, str変更後名簿登録日)
            Me.Cursor = Cursors.Default

            If Not blnRtn Then
                ' On failure the message appends the manager's エラー内容, and the grid is left as it
                ' was.
                strメッセージ = strSystemName & "の名簿登録日の変更ができませんでした。" & vbCrLf & mobj選挙人台帳管理.エラー内容
                メッセージ表示_エラー(strメッセージ, "")
            Else
                strメッセージ = strSystemName & "の名簿登録日を変更しました。"
                メッセージ表示_情報(strメッセージ, "")

                ' Refilling the grid shows the new date and sets the button state again.
                Call 名簿登録状況表示()
            End If

        End If

    End Sub

    Private Sub dtp変更後名簿登録日_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp変更後名簿登録日.ValueChanged
        ' Writes the chosen value to debug output only; it does not affect the grid or the update.
        Debug.Print(Me.dtp変更後名簿登録日.Value.ToString)
    End Sub

End Class
