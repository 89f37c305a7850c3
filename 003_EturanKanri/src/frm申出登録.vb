Option Explicit On

''' <summary>
''' 閲覧申出1件の登録・複写登録・修正・参照・削除。申出一覧から 処理モード と対象の申請日・申請連番を渡して開く。
''' 登録・修正・削除をしたときは 処理実行 が True になる。
''' </summary>
Public Class frm申出登録
    Inherits frmベース

    ''' <summary>
    ''' The mode decides which fields can be edited, the caption and visibility of cmd実行, and
    ''' whether it deletes, updates or registers.
    ''' </summary>
    Friend Enum 処理モードenum
        新規
        複写
        更新
        参照
        削除
    End Enum

    Friend 処理モード As 処理モードenum = 処理モードenum.新規
    ''' <summary>
    ''' The caller sets these before showing the form. In every mode but 新規, Load uses them to fetch
    ''' the record, passing the date as both of the first two search arguments.
    ''' </summary>
    Friend 表示対象申請日 As String = ""
    Friend 表示対象申請連番 As String = ""
    ''' <summary>
    ''' Stays False unless cmd実行_Click completes a delete, update or registration, which lets the
    ''' caller tell whether anything changed.
    ''' </summary>
    Friend 処理実行 As Boolean = False

    Private mobj閲覧申出管理 As New C閲覧申出管理(gobjユーザー.ユーザー区分2)
    Private mst申出 As New C閲覧申出管理.st閲覧申出
    ''' <summary>
    ''' Set only in 更新 mode from Is閲覧済, and passed on to the range selection dialog.
    ''' </summary>
    Private mbln閲覧済 As Boolean = False

    Private txt申請日 As New TextBox
    Private txt行政区CD As New TextBox
    Private cbo閲覧方法 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private txt申出者氏名 As New TextBox
    Private txt申出者住所 As New TextBox
    Private txt責任者氏名 As New TextBox
    Private txt責任者住所 As New TextBox
    Private txt利用目的 As New TextBox With {.Multiline = True, .Height = 44}
    Private txt閲覧対象者範囲 As New TextBox With {.Multiline = True, .Height = 44}
    Private dgv閲覧者 As New DataGridView With {.Height = 120, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private WithEvents cmd投票区 As New Button With {.Text = "投票区の選択", .Size = New Size(140, 28)}
    Private WithEvents cmd町丁目 As New Button With {.Text = "町丁目の選択", .Size = New Size(140, 28)}
    Private WithEvents cmd実行 As New Button With {.Size = New Size(110, 34)}
    Private WithEvents cmd戻る As New Button With {.Text = "戻る", .Size = New Size(110, 34), .DialogResult = DialogResult.Cancel}

    Friend Sub New()
        ' Each label and control pair is stacked below the previous one, moving down by the
        ' control's height plus 8. Example: txt利用目的 at height 44 pushes the next pair down by 52.
        Dim intTop As Integer = 12
        For Each kv As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() {
                項目("申請日", txt申請日), 項目("行政区", txt行政区CD), 項目("閲覧方法", cbo閲覧方法),
                項目("申出者氏名", txt申出者氏名), 項目("申出者住所", txt申出者住所), 項目("責任者氏名", txt責任者氏名),
                項目("責任者住所", txt責任者住所), 項目("利用目的", txt利用目的), 項目("閲覧対象者範囲", txt閲覧対象者範囲), 項目("閲覧者", dgv閲覧者)}
            Me.Controls.Add(New Label With {.Text = kv.Key, .Location = New Point(12, intTop + 4), .AutoSize = True})
            kv.Value.Location = New Point(130, intTop)
            kv.Value.Width = 420
            Me.Controls.Add(kv.Value)
            intTop += kv.Value.Height + 8
        Next
        cmd投票区.Location = New Point(130, intTop)
        cmd町丁目.Location = New Point(280, intTop)
        cmd実行.Location = New Point(322, intTop + 44)
        cmd戻る.Location = New Point(440, intTop + 44)
        Me.Controls.AddRange(New Control() {cmd投票区, cmd町丁目, cmd実行, cmd戻る})
        ' The buttons sit at intTop + 44 and are 34 high, so intTop + 90 leaves a 12-pixel margin
        ' under them.
        Me.ClientSize = New Size(566, intTop + 90)
        Me.CancelButton = cmd戻る
        ' Each item starts with a two-character code. Load matches that code to choose the item,
        ' and cmd実行_Click stores the first two characters.
        cbo閲覧方法.Items.AddRange(New Object() {"01：審査", "02：個人", "03：サンプリング"})
        dgv閲覧者.Columns.Add("氏名", "閲覧者氏名")
        dgv閲覧者.Columns.Add("住所", "閲覧者住所")
    End Sub

    Private Shared Function 項目(ByVal str名前 As String, ByVal ctl As Control) As KeyValuePair(Of String, Control)
        Return New KeyValuePair(Of String, Control)(str名前, ctl)
    End Function

    Private Sub frm申出登録_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "閲覧申出" & 処理モード.ToString
        mst申出.行政区CD = mobj閲覧申出管理.行政区CD
        ' A new record starts with empty range arrays rather than Nothing. These are replaced when
        ' a record is loaded below.
        mst申出.閲覧範囲_投票区 = New C閲覧申出管理.st閲覧範囲() {}
        mst申出.閲覧範囲_町丁目 = New C閲覧申出管理.st閲覧範囲() {}
        If 処理モード <> 処理モードenum.新規 Then
            ' A failed search or an empty result shows the error and disables cmd実行, leaving the
            ' form filled with the defaults set above.
            If Not mobj閲覧申出管理.閲覧申出検索(表示対象申請日, 表示対象申請日, 表示対象申請連番, True) OrElse mobj閲覧申出管理.閲覧申出件数 = 0 Then
                メッセージ表示_エラー(メッセージ編集("閲覧申出情報の取得でエラーが発生しました。", mobj閲覧申出管理.エラー内容), "")
                cmd実行.Enabled = False
            Else
                mst申出 = mobj閲覧申出管理(0)
                mbln閲覧済 = (処理モード = 処理モードenum.更新) AndAlso mobj閲覧申出管理.Is閲覧済(mst申出.申請日, mst申出.申請連番)
            End If
        End If
        ' 複写 keeps the loaded contents but gets today's date and an empty serial. It is then saved
        ' through the registration call as a new record.
        If 処理モード = 処理モードenum.新規 OrElse 処理モード = 処理モードenum.複写 Then
            mst申出.申請日 = Today.ToString("yyyyMMdd")
            mst申出.申請連番 = ""
        End If

        txt申請日.Text = C日付.和暦変換(mst申出.申請日)
        txt行政区CD.Text = mst申出.行政区CD
        ' FindIndex gives -1 for a code not in the list, and Math.Max turns that into 0, selecting
        ' the first item.
        cbo閲覧方法.SelectedIndex = Math.Max(0, Array.FindIndex(New String() {"01", "02", "03"}, Function(x) x = mst申出.閲覧方法CD))
        txt申出者氏名.Text = mst申出.申出者氏名
        txt申出者住所.Text = mst申出.申出者住所
        txt責任者氏名.Text = mst申出.責任者氏名
        txt責任者住所.Text = mst申出.責任者住所
        txt利用目的.Text = mst申出.閲覧事項利用目的
        txt閲覧対象者範囲.Text = mst申出.閲覧対象者範囲
        ' If substitutes an empty array when 閲覧者 is Nothing, so the loop can run.
        For Each st As C閲覧申出管理.st閲覧者 In If(mst申出.閲覧者, New C閲覧申出管理.st閲覧者() {})
            dgv閲覧者.Rows.Add(st.閲覧者氏名, st.閲覧者住所)
        Next

        Dim bln入力可 As Boolean = (処理モード = 処理モードenum.新規 OrElse 処理モード = 処理モードenum.複写 OrElse 処理モード = 処理モードenum.更新)
        For Each ctl As Control In New Control() {txt申請日, txt行政区CD, cbo閲覧方法, txt申出者氏名, txt申出者住所, txt責任者氏名, txt責任者住所, txt利用目的, txt閲覧対象者範囲, dgv閲覧者}
            ctl.Enabled = bln入力可
        Next
        ' The date is locked in 更新 mode, so the date passed to 閲覧申出更新 stays the loaded one.
        txt申請日.Enabled = bln入力可 AndAlso 処理モード <> 処理モードenum.更新
        ' The district is editable only when the date is, and only when the user's 行政区CD is empty
        ' or made up only of '0' characters. For example, "000" trims to nothing, while "012" does
        ' not.
        txt行政区CD.Enabled = txt申請日.Enabled AndAlso mobj閲覧申出管理.行政区CD.Trim("0"c).Length = 0
        dgv閲覧者.AllowUserToAddRows = bln入力可
        cmd実行.Text = If(処理モード = 処理モードenum.削除, "削除", If(処理モード = 処理モードenum.更新, "修正登録", "登録"))
        cmd実行.Visible = (処理モード <> 処理モードenum.参照)
    End Sub

    Private Sub cmd範囲_Click(sender As Object, e As EventArgs) Handles cmd投票区.Click, cmd町丁目.Click
        ' One handler serves both buttons. sender decides the range kind, and which array is
        ' handed over and replaced.
        Dim bln投票区 As Boolean = sender Is cmd投票区
        Using frm As New frm表示範囲選択
            frm.行政区CD = txt行政区CD.Text.Trim
            ' 入力可 follows txt申出者氏名.Enabled, which carries the mode's edit permission set in Load.
            frm.入力可 = txt申出者氏名.Enabled
            frm.閲覧済 = mbln閲覧済
            frm.閲覧範囲選択区分 = If(bln投票区, C閲覧申出管理.範囲区分_投票区, C閲覧申出管理.範囲区分_町丁目)
            frm.閲覧範囲情報 = If(bln投票区, mst申出.閲覧範囲_投票区, mst申出.閲覧範囲_町丁目)
            ' Only OK copies the edited ranges back. Cancelling keeps the arrays held before the
            ' dialog opened.
            If frm.ShowDialog() = DialogResult.OK Then
                If bln投票区 Then mst申出.閲覧範囲_投票区 = frm.閲覧範囲情報 Else mst申出.閲覧範囲_町丁目 = frm.閲覧範囲情報
            End If
        End Using
    End Sub

    Private Sub cmd実行_Click(sender As Object, e As EventArgs) Handles cmd実行.Click
        Dim blnOK As Boolean
        If 処理モード = 処理モードenum.削除 Then
            If Not メッセージ表示_確認("この閲覧申出を削除します。よろしいですか？", "") Then Return
            blnOK = mobj閲覧申出管理.閲覧申出削除(mst申出.申請日, mst申出.申請連番)
        Else
            Dim str申請日 As String = iClassLibrary.icom_Win.Day_Conv(txt申請日.Text, "S")
            ' Validity is checked on the slash form with IsDate, while the form converted with "S"
            ' is the one stored.
            If Not IsDate(iClassLibrary.icom_Win.Day_Conv(txt申請日.Text, "S/")) OrElse txt申出者氏名.Text.Trim.Length = 0 Then
                メッセージ表示_警告("申請日と申出者氏名を入力してください。", "")
                Return
            End If
            mst申出.申請日 = str申請日
            mst申出.行政区CD = txt行政区CD.Text.Trim
            ' DropDownList together with Load keeps an item selected, so the text starts with its
            ' two-character code.
            mst申出.閲覧方法CD = cbo閲覧方法.Text.Substring(0, 2)
            mst申出.申出者氏名 = txt申出者氏名.Text.Trim
            mst申出.申出者住所 = txt申出者住所.Text.Trim
            mst申出.責任者氏名 = txt責任者氏名.Text.Trim
            mst申出.責任者住所 = txt責任者住所.Text.Trim
            mst申出.閲覧事項利用目的 = txt利用目的.Text.Trim
            mst申出.閲覧対象者範囲 = txt閲覧対象者範囲.Text.Trim
            Dim lst As New List(Of C閲覧申出管理.st閲覧者)
            For Each row As DataGridViewRow In dgv閲覧者.Rows
                ' The placeholder row for new input is skipped, and so is any row whose name is
                ' empty. An address typed without a name is therefore dropped.
                If row.IsNewRow OrElse CStr(row.Cells(0).Value) = "" Then Continue For
                lst.Add(New C閲覧申出管理.st閲覧者 With {.閲覧者氏名 = CStr(row.Cells(0).Value), .閲覧者住所 = CStr(row.Cells(1).Value)})
            Next
            mst申出.閲覧者 = lst.ToArray
            ' Both 新規 and 複写 reach the registration call. Only 更新 updates.
            If 処理モード = 処理モードenum.更新 Then
                blnOK = mobj閲覧申出管理.閲覧申出更新(mst申出)
            Else
                blnOK = mobj閲覧申出管理.閲覧申出登録(mst申出)
            End If
        End If
        ' The button text names the operation in both the error and the success message, for
        ' example 修正登録.
        If Not blnOK Then
            メッセージ表示_エラー(メッセージ編集("閲覧申出の" & cmd実行.Text & "でエラーが発生しました。", mobj閲覧申出管理.エラー内容), "")
            Return
        End If
        処理実行 = True
        メッセージ表示_情報("閲覧申出を" & cmd実行.Text & "しました。", "")
        ' Because closing happens only after success, the form stays open with the entered values
        ' when saving fails.
        Me.Close()
    End Sub

End Class
