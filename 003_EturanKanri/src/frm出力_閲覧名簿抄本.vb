#Region "クラスの説明"
'********************************************************************************
' クラス    ： frm出力_閲覧名簿抄本.vb
' 機能説明  ： 閲覧名簿の抄本を出力する機能を実装したフォーム
' 備考      ： 
'********************************************************************************
#End Region

''' <summary>
''' Shows one viewing application, chosen by the 申請日 and 申請連番 the caller sets, lets the user extract
''' voter-register rows for it, and outputs them as a preview workbook or as PDF. Load fetches the
''' application and the detail settings, then shows the individual panel or the extract panel
''' according to the application's 閲覧方法CD. On 検索, get検索条件 validates the visible panel into an
''' st選挙人台帳, sql名簿データ検索 turns that into SQL (a COUNT pass first when a head-count limit is set), and
''' display名簿 fills the grid. The result m名簿データ is shared by the output buttons, which rewind it and
''' pass it to outputToExcel or outputToPDF. Changing 名簿区分 discards it, and search, preview and PDF
''' runs are each logged through 出力記録登録.
''' </summary>
Public Class frm出力_閲覧名簿抄本

#Region "クラス内変数定義"

    ''' <summary>
    ''' Drives Load and Shown: when True, forDebug fills test values and Shown skips the automatic
    ''' search; when False, the individual panel takes the extract panel's background colour.
    ''' </summary>
    Private mDebug As Boolean = False              ' デバッグフラグ
    ''' <summary>
    ''' Used for SqlString quoting of values embedded in SQL text, in the 行政区 condition of
    ''' sql名簿データ検索 and throughout getWhere.
    ''' </summary>
    Private m管理 As New C管理ベース                ' メニューの管理情報を操作するクラス

    '検索結果格納用
    Private m名簿データ As C名簿データ


    ''' <summary>
    ''' Cleared on every display and then set from d_stan of the first row. confirmシステム内基準日 compares
    ''' it as a string against today's yyyyMMdd text, so the later-than test only orders correctly
    ''' if d_stan uses the same eight-digit form.
    ''' </summary>
    Private m抽出済みデータ基準日 As String

    ''' <summary>
    ''' Filled once in Load. Its 閲覧方法CD picks the panel and the display-method rule, its 行政区CD
    ''' scopes searches, range dialogs and output folders, and its 閲覧範囲 arrays are the default
    ''' ranges.
    ''' </summary>
    Private mobj閲覧申出データ As C閲覧申出管理.st閲覧申出          ' 閲覧申出管理の一行
    ''' <summary>
    ''' These two arrays hold the user's current range selection. init画面 seeds them as copies of the
    ''' application's ranges for the extract panel, and select表示範囲 replaces them wholesale when the
    ''' range dialog returns OK.
    ''' </summary>
    Private mobj選択閲覧範囲_投票区() As C閲覧申出管理.st閲覧範囲    ' 表示範囲選択画面で選択された範囲
    Private mobj選択閲覧範囲_町丁目() As C閲覧申出管理.st閲覧範囲    ' 表示範囲選択画面で選択された範囲

    ''' <summary>
    ''' A second C管理ベース instance, used only by getカンマ区切り閲覧範囲 to quote each range code.
    ''' </summary>
    Dim mobj管理 As New C管理ベース

    ''' <summary>
    ''' Created during Load by search詳細設定情報. get検索条件 copies its ＤＶ and １１条 display settings into
    ''' every search condition, so it must be loaded before any search.
    ''' </summary>
    Private mobj詳細設定管理 As C詳細設定管理                  ' 詳細設定管理のデータ
    Private 選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳
    Private mobj選挙人台帳管理 As C選挙人台帳管理               ' 選挙人台帳管理クラス
    Private mobj選挙人台帳 As C選挙人台帳管理.st選挙人台帳     ' 選挙人台帳管理の一行

    ''' <summary>
    ''' Both values must be set by the caller before the form loads, because Load builds txt登録番号
    ''' from them and looks up the application with them.
    ''' </summary>
    Friend 申請連番 As String = ""                          ' 呼び出し元からもらってくる
    Friend 申請日 As String = ""                            ' 引き渡されたときに格納する

    ''' <summary>
    ''' Limits only the rows added to the grid. display名簿 still counts every output row, so with
    ''' 2,500 output rows the grid shows 1,000 rows while txt抽出結果人数 shows "2,500".
    ''' </summary>
    Private mMaxShowCount As Integer = 1000      '一覧に表示する最大件数

    ''' <summary>
    ''' Rebuilt whenever a 名簿区分 radio button becomes checked. outputToExcel and outputToPDF call
    ''' GetDirOutput on it, so one of those buttons must have raised a checked CheckedChanged before
    ''' any output runs.
    ''' </summary>
    Private m帳票マスタ As Cマスタ帳票 = Nothing            ' 中型プリンタ依頼処理で必要なマスタ
#End Region

#Region "デリゲート宣言"

#End Region

    ''' <summary>
    ''' Cell indexes that display名簿 writes into; each value must match the position of the
    ''' corresponding column in dgv名簿.
    ''' </summary>
    Private Enum col
        住民コード = 0
        カナ氏名 = 1
        漢字氏名 = 2
        性別 = 3
        生年月日 = 4
        現住所 = 5
        備考 = 6
    End Enum

    ''' <summary>
    ''' Puts a test kana name into the field and reveals txtTime, which holds the timing text
    ''' written by search名簿 and display名簿; the checkbox and option presets apply only in DEBUG
    ''' builds.
    ''' </summary>
    Private Sub forDebug()
        txtカナ氏名.Text = "ﾃｽﾄﾀﾛｳ"

#If DEBUG Then
        chk抹消者を除く.Checked = False
        chk死亡者を除く.Checked = False
        chk転出者を除く.Checked = False
        opt抽出条件_カナ氏名.Checked = True
#End If
        txtTime.Visible = True
    End Sub

#Region "フォーム系イベント定義"

    ''' <summary>
    ''' The order matters: the grid is cleared first so a reopened form shows no old result, then
    ''' the application is fetched, then init画面 lays out the panel, then the detail settings are
    ''' loaded. 検索 is enabled only if every step succeeded.
    ''' </summary>
    Private Sub frm出力_閲覧名簿抄本_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.画面名 = "閲覧名簿抄本出力"

        cmd中型プリンタ依頼.Text = "中型プリンタ" + vbCrLf + "依頼"
        dgv = Me.dgv名簿
        一覧１行高さ = Me.dgv名簿.RowTemplate.Height
        If mDebug Then
            forDebug()
        Else
            pnl個人.BackColor = pnl抄本.BackColor
        End If

        Dim strエラー内容 As String = ""
        Dim strエラーメッセージ As String = ""
        Dim strStep As String = ""

        '読み込んだときはクリア（再度開いた際に以前の検索結果が表示されるため）
        clear名簿一覧()

        マウスポインタWait(True)

        ' The display number is derived from the two caller-supplied keys through mdl2019.表示用登録番号.
        txt登録番号.Text = mdl2019.表示用登録番号(申請日, 申請連番)

        '● 閲覧申出情報の取得
        strStep = "閲覧申出情報の取得"
        ' On failure this returns an empty application structure and puts the error text in
        ' strエラー内容, and the screen setup and detail-settings steps below are then skipped.
        mobj閲覧申出データ = search閲覧申出情報(申請日, 申請連番, strエラー内容)

        '抽出条件を利用可能とする申出データしかここにはこないので、ユーザー判定、抽出条件をチェックしない。

        If strエラー内容.Length = 0 Then
            ' init画面 reads mobj閲覧申出データ for the extract methods, copying its range arrays, so it
            ' must run after the application lookup.
            init画面(mobj閲覧申出データ.閲覧方法CD)
            strStep = "詳細設定情報の検索"
            search詳細設定情報(strエラー内容)
        End If

        マウスポインタWait(False)

        ' After any failure 検索 stays disabled, which also stops Shown's automatic search; strStep
        ' names the stage that failed in the message.
        If strエラー内容.Length = 0 Then
            cmd検索.Enabled = True
        Else
            cmd検索.Enabled = False
            strエラーメッセージ = メッセージ編集(strStep + "でエラーが発生しました。", strエラー内容)
            Call メッセージ表示_エラー(strエラーメッセージ, "")
        End If

        ' If() turns a Nothing 行政区CD into "" before the dictionary lookup. When that code is a key
        ' of gActSaveDir, its folder is written into gobjユーザー.PDF保存Dir through the ByRef argument.
        If gActSaveDir.TryGetValue(If(mobj閲覧申出データ.行政区CD, ""), gobjユーザー.PDF保存Dir) Then
        End If
    End Sub

    ''' <summary>
    ''' Runs the search automatically once the form is visible, but only when Load enabled 検索 and
    ''' the method code is not "02". That code selects the individual panel in init画面, and that
    ''' panel needs typed conditions before a search can run.
    ''' </summary>
    Private Sub frm出力_閲覧名簿抄本_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mDebug Then
        Else
            If Me.cmd検索.Enabled Then
                If mobj閲覧申出データ.閲覧方法CD <> "02" Then  '個人用は自動検索しない
                    cmd検索.PerformClick()
                End If
            End If
        End If


    End Sub

#End Region

#Region "Dgvイベント"


    ''' <summary>
    ''' Draws a 1-based row number in each row header. e.Paint draws the normal header first, the
    ''' number is then drawn on top, and Handled = True stops the grid from painting the cell again
    ''' over it.
    ''' </summary>
    Private Sub dgv名簿_CellPainting(sender As Object, _
                                     e As DataGridViewCellPaintingEventArgs) _
                Handles dgv名簿.CellPainting

        '行ヘッダの場合
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            'セルを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描く範囲を決定する
            '(e.AdvancedBorderStyleは調整してくれないようです)
            Dim indexRect As Rectangle = e.CellBounds
            ' Shrinks the rectangle by 2 pixels on every side, so a 40×22 header cell gives a
            ' 36×18 text area and the right-aligned number does not touch the border.
            indexRect.Inflate(-2, -2)
            '行番号を描画する
            TextRenderer.DrawText(e.Graphics, _
                (e.RowIndex + 1).ToString(), _
                e.CellStyle.Font, _
                indexRect, _
                e.CellStyle.ForeColor, _
                TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            '描画が完了したことを知らせる
            e.Handled = True
        End If

    End Sub

#End Region

#Region "コントロールイベント"

    Private Sub cmd終了_Click(sender As Object, e As System.EventArgs) Handles cmd終了.Click
        dgv名簿.RowHeadersVisible = True
        Me.Close()
    End Sub

    Private Sub cmd投票区_Click(sender As Object, e As System.EventArgs) Handles cmd投票区.Click
        Call select表示範囲(True)
    End Sub

    Private Sub cmd町丁目_Click(sender As Object, e As System.EventArgs) Handles cmd町丁目.Click
        Call select表示範囲(False)
    End Sub

    ''' <summary>
    ''' Fires for both buttons, for the one being unchecked and the one being checked, so only the
    ''' newly checked sender acts. It drops the old result and clears the grid, because the register
    ''' table depends on this choice, and it rebuilds m帳票マスタ with the 通常選挙 flag set from which
    ''' button was chosen.
    ''' </summary>
    Private Sub opt名簿区分_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt名簿区分_通常選挙.CheckedChanged, opt名簿区分_国民投票.CheckedChanged
        Debug.WriteLine(Now.ToLongTimeString + " " + CType(sender, RadioButton).Name + "_CheckedChanged  " + CType(sender, RadioButton).Checked.ToString)
        If CType(sender, RadioButton).Checked Then
            m名簿データ = Nothing
            clear名簿一覧()
            m帳票マスタ = New Cマスタ帳票(Cマスタ帳票.enm帳票種別.閲覧用, sender Is opt名簿区分_通常選挙)
        End If
    End Sub

    ''' <summary>
    ''' Typing a non-blank 住民コード selects that extraction option, so the condition used matches the
    ''' field the user filled in.
    ''' </summary>
    Private Sub txt住民コード_TextChanged(sender As Object, e As System.EventArgs) Handles txt住民コード.TextChanged
        checkIfInputted(txt住民コード, opt抽出条件_住民コード)
    End Sub

    Private Sub txtカナ氏名_TextChanged(sender As Object, e As System.EventArgs) Handles txtカナ氏名.TextChanged
        checkIfInputted(txtカナ氏名, opt抽出条件_カナ氏名)
    End Sub

    ''' <summary>
    ''' A birth date selects the カナ氏名 option, because set検索条件個人用 treats kana name and birth date
    ''' together as the alternative to 住民コード.
    ''' </summary>
    Private Sub txt生年月日_個人_TextChanged(sender As Object, e As EventArgs) Handles txt生年月日_個人.TextChanged
        checkIfInputted(txt生年月日_個人, opt抽出条件_カナ氏名)
    End Sub
#End Region

#Region "共通検索部品イベント"

    ''' <summary>
    ''' Opens the calendar on double-click, seeded with the field's date when C日付.TryParse accepts
    ''' the current text; on OK the field gets the chosen date converted to 和暦 text.
    ''' </summary>
    Private Sub txt日付_DoubleClick(sender As Object, e As System.EventArgs) Handles txt生年月日From.DoubleClick, txt生年月日To.DoubleClick, txt生年月日_個人.DoubleClick
        Dim dt年月日 As Date
        Dim f As New frmカレンダー
        Dim ctrl As TextBox = CType(sender, TextBox)

        With f
            'テキストが日付になっていればカレンダーに選択日として渡す
            If C日付.TryParse(ctrl.Text, dt年月日) Then .選択日付 = dt年月日

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                'TextBoxオブジェクトへの変換
                ctrl.Text = C日付.和暦変換(.選択日付)
                ctrl.SelectAll()
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here.
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Normalises the text through 日付和暦変換 each time focus leaves one of the date fields.
    ''' </summary>
    Private Sub txt日付_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt生年月日From.Validating, txt生年月日To.Validating, txt生年月日_個人.Validating
        Dim ctrl As TextBox = CType(sender, TextBox)
        ctrl.Text = 日付和暦変換(ctrl.Text)
    End Sub

    Private Sub txt生年月日_TextChanged(sender As Object, e As System.EventArgs) Handles txt生年月日To.TextChanged, txt生年月日From.TextChanged
        ' The If yields 0 or 1, which converts to False or True. Both fields blank selects 限定なし; a
        ' value in only From, or only To, selects 限定あり.
        opt生年月日_限定あり.Checked = If(txt生年月日From.Text.Trim = "" AndAlso txt生年月日To.Text.Trim = "", 0, 1)
        opt生年月日_限定なし.Checked = Not (opt生年月日_限定あり.Checked)
    End Sub

    ''' <summary>
    ''' The range buttons are usable only when "all viewing targets" is unchecked; when it is
    ''' checked, set検索条件抄本用 uses the application's own ranges instead.
    ''' </summary>
    Private Sub chk閲覧対象者全部_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk閲覧対象者全部.CheckedChanged
        cmd町丁目.Enabled = Not chk閲覧対象者全部.Checked
        cmd投票区.Enabled = Not chk閲覧対象者全部.Checked
    End Sub

    ''' <summary>
    ''' The start page and start row fields can be edited only while start-position extraction is
    ''' checked, and set検索条件抄本用 reads them only then.
    ''' </summary>
    Private Sub chk抽出開始位置指定_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk抽出開始位置指定.CheckedChanged
        txt抽出開始ページ.Enabled = chk抽出開始位置指定.Checked
        txt抽出開始行.Enabled = chk抽出開始位置指定.Checked
    End Sub

    Private Sub txt抽出人数_TextChanged(sender As Object, e As System.EventArgs) Handles txt抽出人数.TextChanged
        checkIfInputted(txt抽出人数, opt抽出人数_限定あり)
    End Sub

    ''' <summary>
    ''' Discards any key that 数字フィールド入力チェック rejects, keeping the three count fields numeric for the
    ''' Integer.TryParse calls in set検索条件抄本用.
    ''' </summary>
    Private Sub txt数値欄_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt抽出開始ページ.KeyPress, txt抽出開始行.KeyPress, txt抽出人数.KeyPress
        If Not 数字フィールド入力チェック(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "ボタンイベント"

    ''' <summary>
    ''' The grid is cleared and the output buttons disabled before anything else, so a failed or
    ''' empty search leaves nothing that can be output. search名簿 reports its own no-data and error
    ''' messages, so this handler only acts when rows came back.
    ''' </summary>
    Private Sub cmd検索_Click(sender As Object, e As System.EventArgs) Handles cmd検索.Click

        clear名簿一覧()

        ' Resets the red backgrounds left by the previous validation before new validation marks
        ' fields again.
        Me.clearエラー表示(Me)

        Dim strエラーメッセージ As String = ""
        Dim strエラー内容 As String = ""
        Dim str検索条件 As C選挙人台帳管理.st選挙人台帳
        Dim bln実行可能 As Boolean
        '検索条件の取得

        str検索条件 = get検索条件(strエラーメッセージ)


        ' A non-empty message means validation failed; the failing fields are already marked and
        ' focused, so the search is not run.
        If strエラーメッセージ.Length >= 1 Then
            Call メッセージ表示_警告(strエラーメッセージ, "")
            Exit Sub
        End If

        '名簿データの検索
        m名簿データ = search名簿(Me.mobj閲覧申出データ.行政区CD, str検索条件)

        If m名簿データ.HasRow Then

            マウスポインタWait(True)

            ' Failing to log the search only produces a warning; the rows are still displayed and
            ' the output buttons are still enabled.
            bln実行可能 = 出力記録登録("閲覧名簿抄本出力", enmProcess.検索, m名簿データ, strエラー内容)
            If Not bln実行可能 Then
                strエラーメッセージ = メッセージ編集("", strエラー内容)
                Call メッセージ表示_警告(strエラーメッセージ, "")
            End If
            '名簿データの表示
            display名簿(m名簿データ)
            マウスポインタWait(False)
            'コマンドの使用可否の切り替え
            cmdプレビュー.Enabled = True
            cmdPDF出力.Enabled = True
            cmd中型プリンタ依頼.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three output buttons, and the sender decides the path. The bulk-print
    ''' request needs an extra Yes/No confirmation whose default is No, and every path must pass the
    ''' base-date check, where Abort cancels.
    ''' </summary>
    Private Sub cmd出力_Click(sender As Object, e As EventArgs) _
    Handles cmdプレビュー.Click, cmdPDF出力.Click, cmd中型プリンタ依頼.Click
        Dim blnOutput As Boolean = False, blnProc As Boolean = False
        Dim dlgResult As DialogResult
        Dim strエラー内容 As String
        Dim strエラーメッセージ As String = ""
        Dim str出力区分 As String = "1"
        strエラー内容 = ""
        Dim blnToUserDir As Boolean

        Me.clearエラー表示(Me)

        ' Guards against output before any search, or after 名簿区分 changed and the result was
        ' cleared.
        If m名簿データ.HasRow = False Then Exit Sub

        If sender Is cmd中型プリンタ依頼 Then
            strエラーメッセージ = "大量印刷用のＰＤＦデータを出力します。"
            strエラーメッセージ &= vbCrLf
            strエラーメッセージ &= vbCrLf & "本当に依頼して良いですか？"
            If メッセージ表示_確認YesNo(strエラーメッセージ, "出力確認", MessageBoxDefaultButton.Button2) = False Then
                Exit Sub
            End If
        End If

        ' Returns Yes when no warning was needed; otherwise it returns whatever the warning dialog
        ' returned.
        dlgResult = confirmシステム内基準日()
        If dlgResult = Windows.Forms.DialogResult.Abort Then
            Exit Sub
        End If

        マウスポインタWait(True)

        ' Only a Yes result marks the output as a first output; any other result except Abort
        ' continues with the flag False.
        m名簿データ.Is初めて出力 = dlgResult = Windows.Forms.DialogResult.Yes
        ' Rewinds the cursor, because display名簿 and any earlier output have already read it to EOF
        ' and both output routines loop until EOF.
        m名簿データ.MoveFirst()

        Select Case True
            Case sender Is cmdプレビュー
                blnOutput = outputToExcel(m名簿データ, strエラー内容)
                If blnOutput = False Then
                    strエラーメッセージ = メッセージ編集("", strエラー内容)
                    Call メッセージ表示_エラー(strエラーメッセージ, "")
                Else
                    ' The preview is logged only after the workbook was created and opened; a
                    ' logging failure is shown as a warning and does not undo the preview.
                    blnProc = mdl2019.出力記録登録(画面名, mdl2019.enmProcess.プレビュー, m名簿データ, strエラー内容)
                    If Not blnProc Then
                        strエラーメッセージ = "出力記録の登録でエラーが発生しました。"
                        strエラーメッセージ = strエラーメッセージ & vbCrLf & "(" & strエラー内容 & ")"
                        Call メッセージ表示_警告(strエラーメッセージ, "")

                    End If

                End If
            ' PDF出力 writes to the user folder and the bulk-print request does not, through
            ' PathToOutputPDF(blnToUserDir) and CreatePDF(blnToUserDir) in outputToPDF.
            Case sender Is cmdPDF出力 Or sender Is cmd中型プリンタ依頼
                blnToUserDir = sender Is cmdPDF出力
                blnOutput = outputToPDF(m名簿データ, strエラー内容, blnToUserDir)
                If blnOutput = False Then
                    strエラーメッセージ = メッセージ編集("", strエラー内容)
                    Call メッセージ表示_エラー(strエラーメッセージ, "")
                Else
                    If blnToUserDir Then
                        blnProc = mdl2019.出力記録登録(画面名, mdl2019.enmProcess.ＰＤＦ出力, m名簿データ, strエラー内容)
                    Else
                        blnProc = mdl2019.出力記録登録(画面名, mdl2019.enmProcess.ＰＤＦ出力, m名簿データ, strエラー内容)
                    End If
                    ' The success message is always built; when logging failed it is extended into
                    ' a warning that also gives the logging error text.
                    strエラーメッセージ = "PDFファイルの出力が完了しました。"
                    If blnProc Then
                        メッセージ表示_情報(strエラーメッセージ, "")
                    Else
                        strエラーメッセージ &= vbCrLf
                        strエラーメッセージ &= vbCrLf & "ただし、出力記録の登録でエラーが発生しました。"
                        strエラーメッセージ &= vbCrLf & "(" & strエラー内容 & ")"
                        Call メッセージ表示_警告(strエラーメッセージ, "")

                    End If

                End If
            Case Else

        End Select

        マウスポインタWait(False)
    End Sub


#End Region

#Region "画面項目作成支援系関数"

    ''' <summary>
    ''' Starts from Yes. The warning dialog is shown only when the extracted data's base date is
    ''' later than today, compared as strings, and its result replaces the default.
    ''' </summary>
    Private Function confirmシステム内基準日() As DialogResult
        confirmシステム内基準日 = Windows.Forms.DialogResult.Yes
        If m抽出済みデータ基準日 <> "" AndAlso m抽出済みデータ基準日 > Today.ToString("yyyyMMdd") Then
            '抽出済みデータの基準日がシステム日付よりも新しい場合
            With New frm注意喚起
                .基準日 = m抽出済みデータ基準日
                confirmシステム内基準日 = .ShowDialog()
            End With
        End If
    End Function

    ''' <summary>
    ''' Disables all three output buttons, empties the count box and clears the grid via 一覧クリア; used
    ''' before every search and whenever the result is discarded.
    ''' </summary>
    Private Sub clear名簿一覧()
        cmd中型プリンタ依頼.Enabled = False
        cmdPDF出力.Enabled = False

        cmdプレビュー.Enabled = False
        txt抽出結果人数.Text = ""

        一覧クリア(Me.dgv名簿, 0, -1)

    End Sub

#End Region

#Region "検索条件取得関数"

    ''' <summary>
    ''' 検索条件をまとめて返す関数
    ''' </summary>
    ''' <param name="strエラーメッセージ">バリデーションでエラーがあった場合に入力を促すメッセージを返す</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function get検索条件(ByRef strエラーメッセージ As String) As C選挙人台帳管理.st選挙人台帳
        ' Starts a fresh condition and copies in the detail-setting display methods, then fills
        ' the panel-specific part. pCtrl collects the first control that failed; if any failed, a
        ' message is set and focus moves there. The condition is returned even on failure, so
        ' callers must check strエラーメッセージ first.
        Dim str検索条件 As New C選挙人台帳管理.st選挙人台帳
        str検索条件.デフォルト未設定 = True

        With mobj詳細設定管理
            str検索条件.表示方法_DV = .表示方法_ＤＶ
            str検索条件.表示方法_11条 = .表示方法_１１条
        End With


        '抽出方式ごとの条件は個別に設定
        Dim pCtrl As System.Windows.Forms.Control = Nothing
        If opt抽出方式_個人.Checked Then
            Call set検索条件個人用(str検索条件, pCtrl)
        Else
            Call set検索条件抄本用(str検索条件, pCtrl)
        End If

        If pCtrl IsNot Nothing Then
            strエラーメッセージ = "検索条件の入力を確認してください。"
            pCtrl.Select()
        End If
        Return str検索条件
    End Function

    ''' <summary>
    ''' A 住民コード search uses only that code. Otherwise at least one of kana name and birth date is
    ''' required, and the birth date becomes a from/to pair from dateToSearch. For example, input
    ''' ending in 年 gives from yyyy0000 and to yyyy9999 of that year, which brackets every birthday
    ''' in it.
    ''' </summary>
    Private Sub set検索条件個人用(ByRef obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳, ByRef pCtrl As Control)
        '全ての抽出条件でBy管下は考慮不要

        Dim dtインプット日付 As String = Nothing

        ' The flag makes sql名簿データ検索 rewrite the query through editSql同一世帯, so the whole household
        ' of each matched person is returned as well.
        If chk同一世帯.Checked Then
            obj選挙人台帳.抽出条件_同一世帯の登録者 = "1"
        End If

        If opt抽出条件_住民コード.Checked Then
            If IsNullOrEmptyTrim(txt住民コード) Then
                setError(txt住民コード, pCtrl)
            Else
                obj選挙人台帳.個人番号 = Me.getText(txt住民コード)
            End If
        Else
            If IsNullOrEmptyTrim(txtカナ氏名) AndAlso
               IsNullOrEmptyTrim(txt生年月日_個人) Then
                setError(txtカナ氏名, pCtrl)
                setError(txt生年月日_個人, Nothing)
            Else
                ' getText returns Nothing for a blank name, so a birth-date-only search adds no
                ' kana condition in getWhere.
                obj選挙人台帳.カナ氏名 = getText(txtカナ氏名)
                If Not IsNullOrEmptyTrim(txt生年月日_個人) Then
                    dtインプット日付 = dateToSearch(txt生年月日_個人.Text, True)
                    If dtインプット日付 Is Nothing Then
                        setError(txt生年月日_個人, pCtrl)
                    Else
                        obj選挙人台帳.生年月日from = dtインプット日付
                        obj選挙人台帳.生年月日to = dateToSearch(txt生年月日_個人.Text, False)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the extract-panel conditions: area range, optional birth-date range, sex, exclusion
    ''' flags, first-listed flag and head-count limit. Each invalid field is marked red and only the
    ''' first becomes the focus target.
    ''' </summary>
    Private Sub set検索条件抄本用(ByRef obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳, ByRef pCtrl As Control)
        Dim dtインプット日付 As String = Nothing


        ' When not extracting everyone, at least one 投票区 or 町丁目 selection is required, and both
        ' buttons are marked when neither has one. When extracting everyone, the application's own
        ' ranges are used as the filter.
        If chk閲覧対象者全部.Checked = False Then
            If mobj選択閲覧範囲_投票区.Length = 0 AndAlso
               mobj選択閲覧範囲_町丁目.Length = 0 Then
                setError(cmd投票区, pCtrl)
                setError(cmd町丁目, pCtrl)
            Else
                obj選挙人台帳.投票区_複数 = getカンマ区切り閲覧範囲(mobj選択閲覧範囲_投票区)
                obj選挙人台帳.町丁字コード_複数 = getカンマ区切り閲覧範囲(mobj選択閲覧範囲_町丁目)
            End If

        Else
            obj選挙人台帳.町丁字コード_複数 = getカンマ区切り閲覧範囲(Me.mobj閲覧申出データ.閲覧範囲_町丁目)
            obj選挙人台帳.投票区_複数 = getカンマ区切り閲覧範囲(Me.mobj閲覧申出データ.閲覧範囲_投票区)
        End If


        ' Either bound may be given alone, which gives an open-ended range; only both blank is an
        ' error.
        If opt生年月日_限定あり.Checked Then
            If IsNullOrEmptyTrim(txt生年月日From) AndAlso
               IsNullOrEmptyTrim(txt生年月日To) Then
                setError(txt生年月日From, pCtrl)
                setError(txt生年月日To, pCtrl)
            Else
                If Not String.IsNullOrEmpty(txt生年月日From.Text) Then
                    dtインプット日付 = dateToSearch(txt生年月日From.Text, True)
                    If dtインプット日付 Is Nothing Then
                        setError(txt生年月日From, pCtrl)
                    Else
                        obj選挙人台帳.生年月日from = dtインプット日付
                    End If
                End If
                If Not String.IsNullOrEmpty(txt生年月日To.Text) Then
                    dtインプット日付 = dateToSearch(txt生年月日To.Text, False)
                    If dtインプット日付 Is Nothing Then
                        setError(txt生年月日To, pCtrl)
                    Else
                        obj選挙人台帳.生年月日to = dtインプット日付
                    End If
                End If
            End If
        End If
        ' "1" and "2" are compared with d_sex in getWhere; with neither option checked the field
        ' stays Nothing and no sex condition is added.
        If opt性別_男性のみ.Checked Then
            obj選挙人台帳.性別 = "1"
        ElseIf opt性別_女性のみ.Checked Then
            obj選挙人台帳.性別 = "2"
        End If
        ' A value of "0" makes sql名簿データ検索 keep only rows whose derived flag column is 非該当.
        If chk抹消者を除く.Checked Then
            obj選挙人台帳.抽出条件_抹消者 = "0"
        End If
        If chk死亡者を除く.Checked Then
            obj選挙人台帳.抽出条件_死亡者 = "0"
        End If
        If chk転出者を除く.Checked Then
            obj選挙人台帳.抽出条件_転出者 = "0"
        End If
        If chk初めて.Checked Then
            obj選挙人台帳.抽出条件_初めて名簿に載った人 = "1"
        End If
        ' The page and row start apply only together with a head-count limit, and the start row is
        ' optional. A failed TryParse leaves 0 in the target field and marks the box red.
        If opt抽出人数_限定あり.Checked Then
            If IsNullOrEmptyTrim(txt抽出人数) Then
                setError(txt抽出人数, pCtrl)
            Else
                If Not Integer.TryParse(txt抽出人数.Text, obj選挙人台帳.出力件数) Then setError(txt抽出人数, pCtrl)
            End If
            If chk抽出開始位置指定.Checked Then
                If IsNullOrEmptyTrim(txt抽出開始ページ) Then
                    setError(txt抽出開始ページ, pCtrl)
                Else
                    If Not Integer.TryParse(txt抽出開始ページ.Text, obj選挙人台帳.出力開始ページ) Then setError(txt抽出開始ページ, pCtrl)
                    If Not IsNullOrEmptyTrim(txt抽出開始行) Then
                        If Not Integer.TryParse(txt抽出開始行.Text, obj選挙人台帳.出力開始行) Then setError(txt抽出開始行, pCtrl)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Joins each 閲覧範囲CD, passed through SqlString, with commas for use inside an SQL IN list; two
    ''' codes give SqlString(c1),SqlString(c2). An empty array leaves the result Nothing, which
    ''' getWhere treats as no range filter.
    ''' </summary>
    Private Function getカンマ区切り閲覧範囲(ByVal obj閲覧範囲() As C閲覧申出管理.st閲覧範囲) As String
        Dim strSQL As String = Nothing
        Dim strDelimitation As String = ""
        For idx As Integer = 0 To obj閲覧範囲.Length - 1
            strSQL = strSQL & strDelimitation & mobj管理.SqlString(obj閲覧範囲(idx).閲覧範囲CD)
            strDelimitation = ","
        Next

        Return strSQL
    End Function

    ''' <summary>
    ''' Returns the trimmed text, or Nothing for blank input, so unset conditions stay Nothing and
    ''' getWhere skips them.
    ''' </summary>
    Private Function getText(pCtrl As System.Windows.Forms.Control) As String
        getText = Nothing
        If Not System.String.IsNullOrEmpty(pCtrl.Text.Trim) Then
            getText = pCtrl.Text.Trim
        End If
    End Function

#End Region

#Region "検索条件クリアー"

    ''' <summary>
    ''' Converts a typed date into yyyyMMdd-shaped text for string comparison with d_bday. Month
    ''' precision pads the day as 00 for a lower bound or 99 for an upper bound, and year precision
    ''' pads month and day as 0000 or 9999. Returns Nothing for blank or unparsable input; callers
    ''' treat Nothing as a validation error.
    ''' </summary>
    Friend Overloads Shared Function dateToSearch(ByVal pDate As String, ByVal pFrom As Boolean) As String
        Dim strInput As String
        Dim dtInput As Date
        Dim strToday As String = ""
        dateToSearch = Nothing
        Dim strAdd As String = Nothing

        If pDate Is Nothing OrElse pDate.Trim.Length = 0 Then Exit Function

        ' vbNarrow turns full-width digits and separators into half-width, so the suffix and
        ' separator tests below also work on full-width input.
        strInput = (StrConv(pDate.Trim, vbNarrow))

        Select Case True
            ' A trailing 日, 月 or 年 fixes the precision directly, and the missing parts are
            ' appended only so that C日付.TryParse sees a complete date.
            Case strInput.EndsWith("日")
                strAdd = ""
                strToday = "yyyyMMdd"
            Case strInput.EndsWith("月")
                strAdd = "1日"
                strToday = IIf(pFrom, "yyyyMM00", "yyyyMM99").ToString
            Case strInput.EndsWith("年")
                strAdd = "1月1日"
                strToday = IIf(pFrom, "yyyy0000", "yyyy9999").ToString
            Case Else
                '特に何もしない
        End Select

        ' In the explicit-unit case the parsed date is formatted with the chosen pattern. The 0
        ' and 9 characters are not DateTime format specifiers and come out literally, so a
        ' month-level upper bound comes out as yyyyMM99.
        If Not IsNothing(strAdd) Then
            If C日付.TryParse(strInput & strAdd, dtInput) Then
                dateToSearch = dtInput.ToString(strToday)
                Debug.WriteLine("")
            End If
        Else
            Dim strFormats As String()
            Dim strFormats2 As String()
            Dim strFormats3 As String()
            Dim i As Integer
            Dim dt As Date
            Dim fo As String
            Dim idx As Integer = 0
            Dim vFormats() As String = Nothing
            strFormats = New String() {"", ".01", ".01.01"}
            strFormats2 = New String() {"", "/01", "/01/01"}
            strFormats3 = New String() {"", " 01", " 01 01"}

            ' A separator counts only after the first character. Suffixes are then tried shortest
            ' first, and the index of the first one that parses gives the precision: index 0 means
            ' a full date, 1 a month and 2 a year.
            If strInput.IndexOf(".") >= 1 Then
                vFormats = strFormats
            ElseIf strInput.IndexOf("/") >= 1 Then
                vFormats = strFormats2
            ElseIf strInput.IndexOf(" ") >= 1 Then
                vFormats = strFormats3
            Else
                ' Without separators the length decides what is tried: 3 or 4 characters only as a
                ' year ("0101" appended), 5 or 6 only as a month ("01" appended), and 7 or 8 only
                ' as given. Any other length returns Nothing.
                Select Case strInput.Length - 3
                    Case 0, 1
                        vFormats = New String() {"", "", "0101"}
                        idx = 2
                    Case 2, 3
                        vFormats = New String() {"", "01"}
                        idx = 1
                    Case 4, 5
                        vFormats = New String() {""}
                    Case Else
                End Select
            End If

            If Not IsNothing(vFormats) Then
                For i = idx To vFormats.Length - 1
                    fo = strInput & vFormats(i)
                    If C日付.TryParse(fo, dt) Then
                        Select Case i
                            Case 0
                                strToday = "yyyyMMdd"
                            Case 1
                                strToday = IIf(pFrom, "yyyyMM00", "yyyyMM99").ToString
                            Case Else
                                strToday = IIf(pFrom, "yyyy0000", "yyyy9999").ToString
                        End Select
                        dateToSearch = dt.ToString(strToday)
                        Exit For
                    End If
                Next
            End If
        End If
    End Function

#End Region

#Region "全体入力チェック関数"

    'コントロールの入力状況に応じて関連するコントロールの表示制御するフィールドのエラー表示は解除するが、項目テキストの色はそのままとする


    Private Sub clearエラー表示(ByRef p As System.Windows.Forms.Control)
        Dim c As Control
        Dim clrBack As System.Drawing.Color
        For Each c In p.Controls
            ' Walks the control tree, recursing into any child of Panel1's type and checking the
            ' others, and resets only backgrounds that are exactly Color.Red, the colour setError
            ' gives text boxes.
            If TypeName(c) = TypeName(Panel1) Then
                clearエラー表示(c)
            Else
                If c.BackColor = System.Drawing.Color.Red Then
                    c.BackColor = clrBack
                End If
            End If
        Next
    End Sub
#End Region

#Region "検索条件作成共通関数"

    ''' <summary>
    ''' Both overloads mark a control and record it in pFocusCtrl only if no earlier control was
    ''' recorded, so focus goes to the first failure in checking order; buttons get red text and
    ''' text boxes a red background.
    ''' </summary>
    Private Sub setError(ByVal pCtrl As System.Windows.Forms.Button, ByRef pFocusCtrl As System.Windows.Forms.Control)
        pCtrl.ForeColor = System.Drawing.Color.Red
        If pFocusCtrl Is Nothing Then pFocusCtrl = pCtrl
    End Sub
    Private Sub setError(ByVal pCtrl As System.Windows.Forms.TextBox, ByRef pFocusCtrl As System.Windows.Forms.Control)
        pCtrl.BackColor = System.Drawing.Color.Red
        If pFocusCtrl Is Nothing Then pFocusCtrl = pCtrl
    End Sub

#End Region

#Region "画面系関数"

    ''' <summary>
    ''' Opens the range dialog for 投票区 (kind "1") or 町丁目 (kind "2") with the current selection and
    ''' the application's 行政区CD. OK replaces the stored array and recolours the button; Cancel keeps
    ''' the old selection.
    ''' </summary>
    Private Sub select表示範囲(ByVal bln投票区 As Boolean)
        Dim f As frm表示範囲選択
        Dim obj閲覧範囲() As C閲覧申出管理.st閲覧範囲 = Nothing
        Dim cmd As Button = Nothing
        Dim strSelectKind As String

        If bln投票区 Then
            strSelectKind = "1"
            obj閲覧範囲 = Me.mobj選択閲覧範囲_投票区
            cmd = Me.cmd投票区
        Else
            strSelectKind = "2"
            obj閲覧範囲 = mobj選択閲覧範囲_町丁目
            cmd = Me.cmd町丁目
        End If

        f = New frm表示範囲選択
        With f
            .行政区CD = Me.mobj閲覧申出データ.行政区CD
            .入力可 = True
            .閲覧済 = False
            .閲覧範囲選択区分 = strSelectKind
            .閲覧範囲情報 = obj閲覧範囲

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                If bln投票区 Then
                    Me.mobj選択閲覧範囲_投票区 = .閲覧範囲情報
                Else
                    Me.mobj選択閲覧範囲_町丁目 = .閲覧範囲情報
                End If
                Me.setColor範囲選択有無(cmd, .閲覧範囲情報)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' An empty selection gives the button the normal background and any selection gives it the
    ''' selected background, so the colour shows at a glance whether a range is set.
    ''' </summary>
    Private Sub setColor範囲選択有無(ByVal cmd As Button, ByVal 選択閲覧範囲() As C閲覧申出管理.st閲覧範囲)
        If 選択閲覧範囲.Length < 1 Then
            cmd.BackColor = Me.正常背景色
        Else
            cmd.BackColor = Me.選択背景色
        End If
    End Sub

    ''' <summary>
    ''' "02" shows the individual panel; "01" and "03" move the extract panel into the individual
    ''' panel's position, select everyone and 抹消者を除く, and copy the application's ranges as the
    ''' starting selection. The list panel is then placed under whichever panel is visible.
    ''' </summary>
    Private Sub init画面(ByVal str閲覧方法CD As String)
        Dim pnl表示 As Panel = Nothing
        Dim pnl非表示 As Panel = Nothing
        opt抽出方式_個人.Checked = False
        opt抽出方式_抄本.Checked = False

        opt抽出人数_限定なし.Checked = True

        Select Case str閲覧方法CD
            Case "02"
                opt抽出方式_個人.Checked = True
                Me.txtカナ氏名.Text = ""
                pnl表示 = Me.pnl個人
                pnl非表示 = Me.pnl抄本
            Case "01", "03"
                opt抽出方式_抄本.Checked = True
                Me.txtカナ氏名.Text = ""
                Me.pnl抄本.Top = Me.pnl個人.Top
                pnl表示 = Me.pnl抄本
                pnl非表示 = Me.pnl個人

                chk閲覧対象者全部.Checked = True
                cmd町丁目.Enabled = False
                cmd投票区.Enabled = False
                ' The selections are built as new arrays and filled element by element, so later
                ' selection changes replace these arrays and leave mobj閲覧申出データ's own range arrays
                ' as they were.
                ReDim mobj選択閲覧範囲_投票区(-1)
                ReDim mobj選択閲覧範囲_町丁目(-1)
                ReDim mobj選択閲覧範囲_投票区(mobj閲覧申出データ.閲覧範囲_投票区.Length - 1)
                Dim idx As Integer
                For idx = 0 To mobj閲覧申出データ.閲覧範囲_投票区.Length - 1
                    mobj選択閲覧範囲_投票区(idx) = mobj閲覧申出データ.閲覧範囲_投票区(idx)
                Next
                ReDim mobj選択閲覧範囲_町丁目(mobj閲覧申出データ.閲覧範囲_町丁目.Length - 1)
                For idx = 0 To mobj閲覧申出データ.閲覧範囲_町丁目.Length - 1
                    mobj選択閲覧範囲_町丁目(idx) = mobj閲覧申出データ.閲覧範囲_町丁目(idx)
                Next
                Call setColor範囲選択有無(Me.cmd投票区, Me.mobj選択閲覧範囲_投票区)
                Call setColor範囲選択有無(Me.cmd町丁目, Me.mobj選択閲覧範囲_町丁目)
                chk抹消者を除く.Checked = True


        End Select

        '表示状態の設定
        pnl表示.Visible = True
        pnl非表示.Visible = False
        '一覧は抽出条件の下に配置
        pnl一覧.Top = pnl表示.Top + pnl表示.Height
        ' Fills the remaining height minus 40 pixels of margin; with a form height of 800 and a
        ' panel at top 100 with height 300, the list starts at 400 and is 360 high.
        pnl一覧.Height = Me.Height - (pnl表示.Top + pnl表示.Height + 20 + 20)
        dgv名簿.Height = pnl一覧.Height - dgv名簿.Top
        Dim i As Integer
        ' Header-click sorting is switched off so the grid keeps the order returned by the query's
        ' ORDER BY.
        For i = 0 To dgv名簿.ColumnCount - 1
            dgv名簿.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

#End Region

#Region "SQL関数"

    ''' <summary>
    ''' Builds and runs the query, and returns the result object whether or not it succeeded, after
    ''' showing any error or no-data message itself. With a head-count limit, a COUNT query runs
    ''' first and the limit is stored in 出力件数; zero matches stops before the row query. Rows are
    ''' then fetched with データ検索_均等, and timing text is written to txtTime.
    ''' </summary>
    Private Function search名簿(ByVal str行政区CD As String, ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳) As C名簿データ
        Dim strメッセージ As String = ""
        Dim strデバッグ用 As String = ""
        Dim str見出し As String = ""
        Dim isTest As Boolean = Me.opt名簿区分_通常選挙.Checked
        Dim strsql As String = ""
        Dim bln正常 As Boolean
        Dim objNamboデータ As C名簿データ

        objNamboデータ = New C名簿データ(isTest)
        objNamboデータ._表示方法_DV = obj選挙人台帳.表示方法_DV
        objNamboデータ._表示方法_11条 = obj選挙人台帳.表示方法_11条

        マウスポインタWait(True)
        Me.Refresh()

        bln正常 = True

        If Me.opt抽出人数_限定あり.Checked Then
            strsql = sql名簿データ検索(mdl2019.台帳DB名(1), isTest, str行政区CD, obj選挙人台帳, True)
            strデバッグ用 &= " count st" & Now.ToString("mm:ss fffff")
            bln正常 = objNamboデータ.データ検索(strsql, "", False)
            strデバッグ用 &= " count ed" & Now.ToString("mm:ss fffff")
            If bln正常 Then
                objNamboデータ.出力件数 = obj選挙人台帳.出力件数
                If objNamboデータ.該当件数 <= 0 Then
                    strメッセージ = "指定条件に該当する名簿はありません。"
                End If
            End If
        End If

        If bln正常 AndAlso strメッセージ = "" Then
            '同じ条件で名簿データを検索
            strsql = sql名簿データ検索(mdl2019.台帳DB名(1), isTest, str行政区CD, obj選挙人台帳, False)
            strデバッグ用 &= " select st" & Now.ToString("mm:ss fffff")
            bln正常 = objNamboデータ.データ検索_均等(strsql, "")

            strデバッグ用 &= " select ed" & Now.ToString("mm:ss fffff")
            txtTime.Text = strデバッグ用
        End If

        If bln正常 = False Then
            strメッセージ = "名簿データの検索でエラーが発生しました。"
            strメッセージ = メッセージ編集(strメッセージ, objNamboデータ.エラー内容)
            マウスポインタWait(False)
            Call メッセージ表示_エラー(strメッセージ, "")
        Else
            If strメッセージ = "" AndAlso objNamboデータ.HasRow = False Then
                strメッセージ = "指定条件に該当する名簿はありません。"
            End If
            If strメッセージ <> "" Then
                マウスポインタWait(False)
                メッセージ表示_情報(strメッセージ, "")
            End If
        End If
        Return objNamboデータ

    End Function

    ''' <summary>
    ''' Composes SELECT d.* plus lookup names from a derived table that adds the _DV, _11条, _死亡者,
    ''' _抹消者 and _転出者 flag columns built by CIdo. Conditions are gathered with sqlWhere. When
    ''' bln件数取得 is True, the same query is wrapped in SELECT COUNT(*) … AS a, so both passes apply
    ''' identical conditions.
    ''' </summary>
    Private Function sql名簿データ検索(ByVal str台帳ＤＢ名 As String,
                                       ByVal is通常選挙 As Boolean,
                                       ByVal str行政区CD As String, ByVal obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳, Optional ByVal bln件数取得 As Boolean = False) As String
        Dim strSQL As String = ""
        Dim strFooter As String = ""
        Dim idx As Integer = 0
        Dim str台帳区分 As String = ""
        Dim strfrm詳細 As String = ""
        Dim strWhere As String
        Dim strWhereBase As String
        Dim str条件 As sqlWhere

        ' The 通常選挙 flag picks E_SENDAI, otherwise E_TOUDAI, prefixed with the database name passed
        ' in and aliased as d.
        If is通常選挙 Then str台帳区分 = "E_SENDAI" Else str台帳区分 = "E_TOUDAI"
        str台帳区分 = str台帳ＤＢ名 & str台帳区分 & " AS d"

        '件数取得の場合は全体を件数取得で囲む
        If bln件数取得 Then strSQL &= "SELECT COUNT(*) As 抽出件数 FROM ("


        strSQL &= "SELECT d.*"
        strSQL &= ",s.c_data as 性別名"
        strSQL &= ",z.c_data as 属性名"
        strSQL &= ",t.c_data as 続柄名"
        strSQL &= ",g.c_data as 行政区名"
        strSQL &= ",tou.c_data as 投票区名"
        strSQL &= ",c.c_data as 公称町名"
        strSQL &= ",c.c_sdata as 公称町カナ"
        strSQL &= ",j1.c_data as 転出異動事由名"
        strSQL &= ",j2.c_data as 選管異動事由１名"
        strSQL &= ",j3.c_data as 選管異動事由２名"
        strSQL &= ",j4.c_data as 住基異動事由名"
        strSQL &= ",j1.c_sb1 as 転出異動事由優先順"
        strSQL &= ",j2.c_sb1 as 選管異動事由１優先順"
        strSQL &= ",j3.c_sb1 as 選管異動事由２優先順"
        strSQL &= ",j4.c_sb1 as 住基異動事由優先順"
        strSQL &= ",k.h2 as 異動先自治体名"
        strSQL &= ",k.h7 as 異動先都道府県名"
        strSQL &= " FROM"
        strfrm詳細 &= "(SELECT"
        strfrm詳細 &= " *"
        Dim obj異動 As New CIdo(is通常選挙)
        strfrm詳細 &= ", " & obj異動.SqlField該当有無(CIdo.enmState._DV該当, "_DV")
        strfrm詳細 &= ", " & obj異動.SqlField該当有無(CIdo.enmState._11条該当, "_11条")
        strfrm詳細 &= ", " & obj異動.SqlField該当有無(CIdo.enmState._死亡該当, "_死亡者")
        strfrm詳細 &= ", " & obj異動.SqlField該当有無(CIdo.enmState._抹消者該当, "_抹消者")
        strfrm詳細 &= ", " & obj異動.SqlField該当有無(CIdo.enmState._転出者該当, "_転出者")
        strfrm詳細 &= " FROM " & str台帳区分
        strfrm詳細 &= ") as d"
        strSQL &= strfrm詳細
        strSQL &= " LEFT JOIN vSENCOM_性別 as s ON d.d_sex = s.c_key"
        strSQL &= " LEFT JOIN vSENCOM_選挙人属性 as z ON d.d_zok = z.c_key"
        strSQL &= " LEFT JOIN vSENCOM_続柄 as t ON d.d_zokugaracd = t.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j1 ON d.d_outjiu = j1.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j2 ON d.d_sjiu1 = j2.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j3 ON d.d_sjiu2 = j3.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j4 ON d.d_jjiu = j4.c_key"
        strSQL &= " LEFT JOIN vSENCOM_行政区 as g ON d.d_ku = g.c_key"
        strSQL &= " LEFT JOIN vSENCOM_町丁目 as c ON d.d_maticd = c.c_key"
        strSQL &= " LEFT JOIN vSENCOM_投票区 as tou ON d.d_tou = tou.c_key"
        ' The 投票区 lookup also matches on 行政区, so a 投票区 key that exists under several 行政区 joins
        ' only to its own.
        strSQL &= " AND d.d_ku = tou.c_skey"
        strSQL &= " LEFT JOIN KEN_add2 as k ON d.d_mjcd = k.h1"

        str条件 = New sqlWhere
        str条件.addAnd(" d.d_tou <> ''")

        '行政区の指定がない場合は全行政区

        If str行政区CD <> "00" Then str条件.addAnd("d.d_ku = " & m管理.SqlString(str行政区CD)) Else str条件.addAnd("d.d_ku <> ''")

        str条件.addAnd(getCondition表示方法("d._DV", obj選挙人台帳.表示方法_DV, Me.mobj閲覧申出データ.閲覧方法CD))
        str条件.addAnd(getCondition表示方法("d._11条", obj選挙人台帳.表示方法_11条, Me.mobj閲覧申出データ.閲覧方法CD))
        ' The base conditions (non-blank 投票区, 行政区 and the DV/11条 display rules) are captured here,
        ' before the exclusion and user filters are added; editSql同一世帯 applies only these to
        ' household members.
        strWhereBase = str条件.Conditions
        '-- 抹消者
        If obj選挙人台帳.抽出条件_抹消者 = "0" Then str条件.addAnd("d._抹消者 = " + CStr(enm該当._非該当.ToString("d")))
        '-- 死亡者
        If obj選挙人台帳.抽出条件_死亡者 = "0" Then str条件.addAnd("d._死亡者 = " + CStr(enm該当._非該当.ToString("d")))
        '-- 転出者
        If obj選挙人台帳.抽出条件_転出者 = "0" Then str条件.addAnd("d._転出者 = " + CStr(enm該当._非該当.ToString("d")))

        '-- その他抽出条件
        str条件.addAnd(getWhere(obj選挙人台帳))

        ' The count pass only needs the wrapper closed. The row pass is ordered by 行政区, 投票区, 簿冊,
        ' ページ and 行, and outputToPDF starts a new page whenever d_ku, d_tou or d_maticd changes
        ' between consecutive rows, so this order decides page grouping.
        If bln件数取得 Then
            strFooter = ") AS a"
        Else
            strFooter = " ORDER BY d_ku, d_tou, d_bo, d_pj, d_gyo"
        End If

        strWhere = str条件.Conditions

        ' The household rewrite must run after strWhere holds the complete conditions, because
        ' editSql同一世帯 moves them into the CTE and replaces strWhere.
        If obj選挙人台帳.抽出条件_同一世帯の登録者 = "1" Then Call editSql同一世帯(strfrm詳細, strSQL, strWhere, strWhereBase)

        strWhere = " WHERE " & strWhere
        Debug.WriteLine(strSQL & strWhere & strFooter)
        Return strSQL & strWhere & strFooter

    End Function

    ''' <summary>
    ''' Clears the grid, reads the base date from the current first row, then walks the whole result
    ''' to EOF. Every Is出力行 row is counted, but only the first mMaxShowCount rows are added, and
    ''' blank-display rows are added with empty cells. The cursor is left at EOF, which is why
    ''' cmd出力_Click rewinds it.
    ''' </summary>
    Private Sub display名簿(obj名簿 As C名簿データ)
        Dim obj異動情報 As New CIdo(obj名簿.Is通常選挙)
        txt抽出結果人数.Text = ""

        Dim dataNamCnt As Integer = 0
        Dim strGridRow As System.Windows.Forms.DataGridViewRow
        Dim strStartTime As String = Now.ToString("hh:mm:ss ff")
        Dim str異動年月日 As String
        Dim str事由 As String
        Dim obj_str異動情報 As CIdo.st異動情報

        dgv名簿.Rows.Clear()

        m抽出済みデータ基準日 = ""

        If obj名簿.HasRow Then
            m抽出済みデータ基準日 = obj名簿.FieldValue("d_stan")
        End If

        While Not obj名簿.EOF
            If obj名簿.Is出力行 Then
                dataNamCnt += 1
                If dgv名簿.Rows.Count < mMaxShowCount Then
                    dgv名簿.Rows.Add()
                    strGridRow = dgv名簿.Rows(dgv名簿.Rows.Count - 1)

                    If obj名簿.Is空白表示 = False Then

                        strGridRow.Cells(col.住民コード).Value = obj名簿.FieldValue("d_kojin")
                        strGridRow.Cells(col.カナ氏名).Value = obj名簿.FieldValue("d_kana")
                        strGridRow.Cells(col.漢字氏名).Value = obj名簿.FieldValue("d_kanji")
                        strGridRow.Cells(col.性別).Value = obj名簿.FieldValue("性別名")
                        ' The birth date is converted with Day_Conv in "W" mode and then made
                        ' full-width for display.
                        str異動年月日 = iClassLibrary.icom_Win.Day_Conv(obj名簿.FieldValue("d_bday"), "W")
                        strGridRow.Cells(col.生年月日).Value = StrConv(str異動年月日, vbWide)

                        strGridRow.Cells(col.現住所).Value = obj名簿.FieldValue("d_gad1") & obj名簿.FieldValue("d_gad2")
                        If mDebug Then strGridRow.Cells(col.現住所).Value = obj名簿.FieldValue("d_tou") & " " & obj名簿.FieldValue("d_pj") & " " & obj名簿.FieldValue("d_gyo") & " " & strGridRow.Cells(col.現住所).Value.ToString

                        '備考列には転出先を表示する
                        str事由 = String.Empty
                        obj_str異動情報 = obj異動情報.異動情報_転出(obj名簿)

                        ' A non-empty 異動事由 puts the destination in 備考: code "13" shows the
                        ' destination municipality name and any other code the prefecture name.
                        If obj_str異動情報.str異動事由 <> "" Then
                            str事由 = "転出："
                            If obj_str異動情報.str異動事由 = "13" Then
                                str事由 = str事由 & obj_str異動情報.str異動先自治体名
                            Else
                                str事由 = str事由 & obj_str異動情報.str異動先都道府県名
                            End If
                        End If
                        strGridRow.Cells(col.備考).Value = str事由

                    End If

                End If
            End If
            obj名簿.MoveNext()
        End While
        txtTime.Text = txtTime.Text & " 表示：" & strStartTime & " ～ " & Now.ToString("hh:mm:ss ff")
        txt抽出結果人数.Text = dataNamCnt.ToString("#,##0")

    End Sub

    ''' <summary>
    ''' Returns a condition keeping only 非該当 rows when the setting is "0", or when it is "2" and the
    ''' method code is not "01"; otherwise returns "". With setting "2" and method "03", the DV
    ''' field gives "d._DV = " plus the numeric 非該当 value, while method "01" gives "".
    ''' </summary>
    Private Function getCondition表示方法(ByVal strField As String, _
                                          ByVal strState As String, _
                                          ByVal str閲覧方法CD As String) As String

        getCondition表示方法 = ""
        If strState = "0" OrElse (strState = "2" AndAlso str閲覧方法CD <> "01") Then
            getCondition表示方法 = strField & " = " + CStr(enm該当._非該当.ToString("d"))
        End If

    End Function

    ''' <summary>
    ''' Turns every non-Nothing condition field into one AND term, so callers leave a field Nothing
    ''' to skip that filter. When both 町丁目 and 投票区 lists are present, they are joined with OR, so a
    ''' row in either range qualifies.
    ''' </summary>
    Private Function getWhere(obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳) As String
        Dim str簿冊番号 As String = ""
        Dim str投票区 As String
        Dim str町丁目 As String = ""
        Dim idx As Integer
        str投票区 = ""
        idx = 0
        Dim Where As New sqlWhere

        If Not obj選挙人台帳.個人番号 Is Nothing Then Where.addAnd(" d.d_kojin = " & m管理.SqlString(obj選挙人台帳.個人番号))

        If Not obj選挙人台帳.町丁字コード_複数 Is Nothing Then
            str町丁目 = " d.d_maticd in (" + obj選挙人台帳.町丁字コード_複数 + ")"
        End If
        If Not obj選挙人台帳.投票区_複数 Is Nothing Then
            str投票区 = " d.d_tou in (" + obj選挙人台帳.投票区_複数 + ")"
        End If
        If str町丁目 <> "" AndAlso str投票区 <> "" Then
            Where.addAnd(" (" & str町丁目 & " OR " + str投票区 + ")")
        Else
            If str町丁目 <> "" Then
                Where.addAnd(str町丁目)
            Else
                If str投票区 <> "" Then
                    Where.addAnd(str投票区)
                End If
            End If
        End If
        If Not obj選挙人台帳.投票区 Is Nothing Then Where.addAnd(" d.d_tou = " & m管理.SqlString(obj選挙人台帳.投票区))
        If Not obj選挙人台帳.簿冊番号 Is Nothing Then Where.addAnd(" d.d_bo = " & m管理.SqlString(obj選挙人台帳.簿冊番号))
        ' Start page 3 with start row 10 gives (pj = 3 AND gyo >= 10) OR pj > 3; with no start row
        ' it gives pj >= 3. CONVERT to int makes the comparison numeric rather than textual.
        If obj選挙人台帳.出力開始ページ >= 1 Then
            Dim s As String = "("
            If obj選挙人台帳.出力開始行 >= 1 Then
                s &= "("
                s &= "CONVERT(int, d.d_pj) = " & obj選挙人台帳.出力開始ページ.ToString & " AND "
                s &= "CONVERT(int, d.d_gyo) >= " & obj選挙人台帳.出力開始行.ToString
                s &= ")"
                s &= " OR CONVERT(int, d.d_pj) > " & obj選挙人台帳.出力開始ページ.ToString
            Else
                s &= "CONVERT(int, d.d_pj) >= " & obj選挙人台帳.出力開始ページ.ToString
            End If
            s &= ")"
            Where.addAnd(s)
        End If
        If Not obj選挙人台帳.行番号 Is Nothing Then Where.addAnd(" d.d_gyo = " & m管理.SqlString(obj選挙人台帳.行番号))
        If Not obj選挙人台帳.カナ氏名 Is Nothing Then
            Dim s As String = "("
            ' A name typed with a half- or full-width space is matched against d_kana as stored;
            ' without a space, half-width spaces are removed from the column first. Either way the
            ' match is a prefix LIKE, so "ﾃｽﾄ" matches a stored "ﾃｽﾄ ﾀﾛｳ".
            If obj選挙人台帳.カナ氏名.IndexOf(" "c) >= 0 OrElse _
               obj選挙人台帳.カナ氏名.IndexOf("　"c) >= 0 Then
                s &= " d.d_kana"
            Else
                s &= " REPLACE(d.d_kana,' ','')"
            End If
            s &= " LIKE " & m管理.SqlString(obj選挙人台帳.カナ氏名 & "%")
            s &= ")"
            Where.addAnd(s)
        End If
        If Not obj選挙人台帳.漢字氏名 Is Nothing Then Where.addAnd(" d.d_kanji LIKE N" & m管理.SqlString(obj選挙人台帳.漢字氏名 & "%"))
        If Not obj選挙人台帳.生年月日 Is Nothing Then Where.addAnd(" d.d_bday = " & m管理.SqlString(iClassLibrary.icom_Win.Day_Conv(obj選挙人台帳.生年月日, "S")))
        If Not obj選挙人台帳.生年月日from Is Nothing Then Where.addAnd(" d.d_bday >= " & m管理.SqlString(obj選挙人台帳.生年月日from))
        If Not obj選挙人台帳.生年月日to Is Nothing Then Where.addAnd(" d.d_bday <= " & m管理.SqlString(obj選挙人台帳.生年月日to))
        If Not obj選挙人台帳.性別 Is Nothing Then Where.addAnd(" d.d_sex = " & m管理.SqlString(obj選挙人台帳.性別))
        If obj選挙人台帳.抽出条件_初めて名簿に載った人 = "1" Then Where.addAnd(" d.d_syokai = " & m管理.SqlString("1"))

        Return Where.Conditions

    End Function

    ''' <summary>
    ''' Wraps the fully filtered rows in a CTE d2 and replaces the outer condition with EXISTS. A
    ''' row qualifies if it is a d2 person itself, or if it shares a non-empty d_setai with a d2 row
    ''' and passes the base conditions. A matched person in household X thus brings every
    ''' base-qualified X member, even ones the exclusion or name filters would drop.
    ''' </summary>
    Private Sub editSql同一世帯(ByVal strTable As String, ByRef strSql As String, ByRef strWhere As String, ByVal strWhereBase As String)
        Dim strCTE As String = ""

        strCTE &= "WITH d2 AS ("
        strCTE &= " select * from " & strTable
        strCTE &= " where " & strWhere
        strCTE &= ")"
        strSql = strCTE & strSql

        strWhere = " EXISTS ("
        strWhere &= " SELECT 1 FROM d2 WHERE "
        strWhere &= "    (d.d_kojin = d2.d_kojin)"
        strWhere &= " OR (IsNull(d2.d_setai, '') <> ''"
        strWhere &= " AND d.d_setai = d2.d_setai"
        strWhere &= " AND (" & strWhereBase & ")"
        strWhere &= ")"
        strWhere &= " )"
    End Sub
#End Region

#Region "SQL関数以降（特徴的な）"
    ''' <summary>
    ''' 詳細設定情報の検索
    ''' </summary>
    ''' <param name="strエラー内容"></param>
    ''' <remarks></remarks>
    Private Sub search詳細設定情報(ByRef strエラー内容 As String)
        ' Any failure of 詳細設定検索 is reported through strエラー内容, which makes Load disable 検索.
        Me.mobj詳細設定管理 = New C詳細設定管理
        With mobj詳細設定管理
            If .詳細設定検索() = False Then
                strエラー内容 = .エラー内容
            End If
        End With
    End Sub

    ''' <summary>
    ''' The application date is passed as both ends of the date range together with the serial
    ''' number, and the first returned item is used; on failure an empty structure is returned with
    ''' the error text set.
    ''' </summary>
    Private Function search閲覧申出情報(ByVal str申請日 As String, ByVal str申請連番 As String, ByRef strエラー内容 As String) As C閲覧申出管理.st閲覧申出
        Dim obj閲覧申出 = New C閲覧申出管理.st閲覧申出
        With New C閲覧申出管理(gobjユーザー.ユーザー区分2)
            If .閲覧申出検索(str申請日, str申請日, str申請連番, True) = False Then
                strエラー内容 = .エラー内容
            Else
                obj閲覧申出 = .Item(0)
            End If
        End With

        Return obj閲覧申出
    End Function

    ''' <summary>
    ''' Checks that the template named by the report exists in XLSDATA under the application folder.
    ''' Only then are the template path and the PRTTEMP work path set; otherwise strエラー内容 carries
    ''' the missing path.
    ''' </summary>
    Private Sub init帳票(ByVal obj帳票 As C帳票_共通部, ByRef strエラー内容 As String)
        '帳票出力に当たっての共通処理
        Dim strPath As String = ""
        Dim strFullPath As String
        Dim strFileName As String = ""
        Dim strDirName As String = ""

        strエラー内容 = String.Empty

        strPath = IO.Path.Combine(My.Application.Info.DirectoryPath, "XLSDATA")

        '雛形ファイルのフルパス
        strFullPath = IO.Path.Combine(strPath, obj帳票.雛型ファイル名)

        If Not IO.File.Exists(strFullPath) Then
            strエラー内容 = "雛形ファイルがありません。"
            strエラー内容 &= vbCrLf & strFullPath
        End If

        If strエラー内容.Length = 0 Then
            obj帳票.雛型ファイルパス = strPath
            obj帳票.作成ファイルパス = IO.Path.Combine(My.Application.Info.DirectoryPath, "PRTTEMP")
        End If


    End Sub


    ''' <summary>
    ''' 印刷をExcel経由で行うための処理系
    ''' </summary>
    ''' <param name="obj名簿">印刷データ</param>
    ''' <param name="strエラー内容">エラー内容</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function outputToExcel(ByVal obj名簿 As C名簿データ, _
                                  ByRef strエラー内容 As String) As Boolean
        ' Builds the workbook from the template, copies it under a name from 取得Cvs名 with .csv
        ' changed to .xls into the non-user PDF output folder, then opens it. Any error text is
        ' prefixed with the step that failed, and the result is then False.
        outputToExcel = False
        Dim obj抄本 As C帳票_閲覧名簿抄本
        Dim strStep As String = ""
        Dim strエラーメッセージ As String = ""
        Dim strFullPath_Xls As String = ""    ' 作成したＥｘｃｅｌのフルパス
        Dim strOrg As String
        Dim obj_CPDF As CPDF_base              ' 出力ファイル名取得用

        obj抄本 = New C帳票_閲覧名簿抄本(obj名簿.Is通常選挙)

        strStep = "Excelファイル作成の準備"
        Call init帳票(obj抄本, strエラー内容)

        If strエラー内容.Length = 0 Then

            strStep = "Excelファイルの作成"

            ' 行政区名 is read from the current row (the first one after the caller's MoveFirst)
            ' before ファイル作成 reads the data, and is kept in strOrg for the output name.
            obj抄本.付加ファイル名 = "（" & obj名簿.FieldValue("行政区名") & "）"

            strOrg = obj名簿.FieldValue("行政区名")

            outputToExcel = obj抄本.ファイル作成(obj名簿)

            If outputToExcel = False Then
                strエラー内容 = obj抄本.Message
            Else
                strStep = "Excelファイルの表示"

                strFullPath_Xls = IO.Path.Combine(obj抄本.作成ファイルパス, obj抄本.作成ファイル名)
                obj_CPDF = New CPDF_閲覧名簿抄本(obj名簿.Is通常選挙)
                obj_CPDF.行政区名 = strOrg
                Dim strCSV_File As String = obj_CPDF.取得Cvs名(m帳票マスタ.GetDirOutput(Me.mobj閲覧申出データ.行政区CD, Cマスタ帳票.DirKind.Sub2), 0)

                strCSV_File = strCSV_File.Replace(".csv", ".xls")
                Dim strPath_Temp As String = mdl2019.PathToOutputPDF(True)
                strPath_Temp = IO.Path.Combine(strPath_Temp, strCSV_File)

                IO.File.Copy(strFullPath_Xls, strPath_Temp)
                Try
                    iClassLibrary.icom_Win.GO_exe2(strPath_Temp)
                Catch ex As Exception
                    strエラー内容 = ex.Message

                End Try

            End If

        End If

        If strエラー内容.Length > 0 Then
            outputToExcel = False
            strエラー内容 = strStep & "（" & strエラー内容 & "）"
        End If

    End Function

    ''' <summary>
    ''' Streams the result into a CSV, numbering detail lines and starting a new page at 40 lines or
    ''' whenever d_ku, d_tou or d_maticd changes, then converts the CSV to PDF. strエラーメッセージ always
    ''' names the step in progress, so a caught exception reports that step and its message.
    ''' </summary>
    Private Function outputToPDF(ByVal obj名簿 As C名簿データ,
                                 ByRef strエラー内容 As String,
                                 ByVal blnToUserDir As Boolean _
                                        ) As Boolean
        outputToPDF = False
        Dim obj_st選挙人台帳 As C選挙人台帳管理.st選挙人台帳
        Dim strエラーメッセージ As String = ""
        Dim strStep As String = ""
        obj_st選挙人台帳 = New C選挙人台帳管理.st選挙人台帳

        Dim debuger As String = Now.ToLongTimeString


        Try
            strエラーメッセージ = "PDF出力"

            'PDF変換のひな形となるCSVを作成

            Dim obj As CPDF_base
            obj = New CPDF_閲覧名簿抄本(obj名簿.Is通常選挙)
            obj.名簿データ = obj名簿

            obj.PathIDirect2 = mdl2019.PathIDirect2Installed()
            obj.PathToCreatePdf = mdl2019.PathToOutputPDF(blnToUserDir)

            Dim lst As New List(Of String)

            Dim strUkucd As String = String.Empty
            Dim strTouCd As String = String.Empty
            Dim strMaticd As String = String.Empty
            Dim strCvsName As String
            Dim cnt明細 As Integer
            Dim cntページ As Integer
            Dim bln改ページ As Boolean

            obj.行政区名 = obj名簿.FieldValue("行政区名")
            strCvsName = obj.取得Cvs名(m帳票マスタ.GetDirOutput(obj名簿.FieldValue("d_ku"), Cマスタ帳票.DirKind.Sub2), 0)
            strエラーメッセージ = "CSVファイル(" & IO.Path.Combine(obj.PathToCreateCsv, strCvsName) & ")へのデータ出力"
            obj.OpenCsv(strCvsName, IO.Path.Combine(obj.PathToCreatePdf, m帳票マスタ.GetDirOutput(obj名簿.FieldValue("d_ku"), Cマスタ帳票.DirKind.Root)))
            While Not obj名簿.EOF

                ' Rows not meant for the report are skipped before the paging logic, so they use
                ' no line number and cause no page break.
                If obj名簿.Is帳票出力行 = False Then
                    obj名簿.MoveNext()
                    Continue While
                End If

                bln改ページ = False
                If strUkucd <> obj名簿.FieldValue("d_ku") OrElse
                            strTouCd <> obj名簿.FieldValue("d_tou") OrElse
                            strMaticd <> obj名簿.FieldValue("d_maticd") Then
                    strUkucd = obj名簿.FieldValue("d_ku")
                    strTouCd = obj名簿.FieldValue("d_tou")
                    strMaticd = obj名簿.FieldValue("d_maticd")
                    cnt明細 = 0
                    cntページ = 0
                    bln改ページ = True
                Else

                    ' With 85 rows in one group, pages start at rows 1, 41 and 81, so there are 3
                    ' pages; the line number runs 1–40, 1–40, then 1–5, and the page number
                    ' restarts at 1 in each new group.
                    If cnt明細 = 40 Then
                        cnt明細 = 0
                        bln改ページ = True
                    End If
                End If

                cnt明細 += 1
                If bln改ページ Then
                    cntページ += 1
                    obj.SetHeaderFooter(cntページ.ToString)
                End If

                obj.SetDetail(cnt明細, obj名簿.Is空白表示)

                obj名簿.MoveNext()

            End While
            strエラーメッセージ = "CSVファイル(" & strCvsName & ")のClose"
            obj.CloseCsv()

            'PDF出力
            strエラーメッセージ = "PDFファイル(" & obj.PathToCreatePdf & ")の作成"
            obj.CreatePDF(blnToUserDir)

            outputToPDF = True

        Catch ex As Exception
            strエラー内容 = strエラーメッセージ
            strエラー内容 = strエラー内容 & "（" & ex.Message & "）"

        End Try

    End Function

#End Region

#Region "簡易呼び出し関数"

    ''' <summary>
    ''' Only selects the option when text is present; clearing the box does not unselect it.
    ''' </summary>
    Private Sub checkIfInputted(ByVal txt As TextBox, ByVal opt As RadioButton)
        If txt.Text.Trim <> "" Then
            opt.Checked = True
        End If
    End Sub

#End Region

End Class
