Option Strict Off
Option Explicit On

''' <summary>
''' 振込データ出力画面。メインメニューの「振込データ出力」から開く。
''' 口座登録済(状態フラグ 口座登録P)で振込情報に振込口座(銀行・ゆうちょ)がある世帯の振込データを、
''' 1行1世帯のカンマ区切り(Shift_JIS)のファイルに書き、その世帯の給付情報を振込データ作成済(データ作成P)にして
''' 振込み予定日を入れ、処理履歴を残す。出力する世帯が無ければファイルは作らない。
''' 行の項目：世帯コード,バーコード,支給方法区分(1:銀行 2:ゆうちょ),金融機関コード(4桁),支店コード(3桁。ゆうちょは記号5桁),
''' 口座種類コード,口座番号(7桁。ゆうちょは番号8桁),口座名義人カナ,振込金額(給付額計),振込予定日(yyyyMMdd)
''' </summary>
Public Class frm振込データ出力
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' The default date is today in era format. The default path is 振込データ.csv under the INI
    ''' DefaultFileSave folder, or under the application startup folder when that setting is empty.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text &= "　" & Me.Label1.Text
        txt振込予定日.Text = C日付.和暦変換(Today, "gy年M月d日")
        Dim strFolder As String = gobjIni情報.DefaultFileSave
        If String.IsNullOrEmpty(strFolder) Then strFolder = Application.StartupPath
        txtファイル.Text = IO.Path.Combine(strFolder, "振込データ.csv")
    End Sub

    Private Sub frm振込データ出力_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        ' cmd出力 starts disabled in the designer, so it becomes usable only here, for users allowed
        ' to update the DB.
        If gobjユーザー.IsＤＢ更新可 Then
            cmd出力.Enabled = True
        End If

    End Sub

    Private Sub cmd戻る_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub cmd参照_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd参照.Click
        Dim objFileDialog As New Cファイルダイアログ
        Dim strFilePath As String = IO.Path.GetFileName(txtファイル.Text.Trim)
        Dim strFolder As String = String.Empty
        ' An empty text box leaves the folder empty, and the dialog receives just the file name
        ' part.
        If txtファイル.Text.Trim.Length > 0 Then strFolder = IO.Path.GetDirectoryName(txtファイル.Text.Trim)
        If objFileDialog.ファイル保存(strFolder, strFilePath) Then
            ' After OK, the text box takes whatever path strFilePath holds once the dialog
            ' returns.
            txtファイル.Text = strFilePath
        End If
    End Sub

    Private Sub cmdカレンダー_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdカレンダー.Click
        Dim tmp_date As DateTime
        Dim frm As New frmカレンダー
        With frm
            ' When the current text parses, the calendar opens on that date; otherwise it keeps
            ' its own default.
            If C日付.TryParse(txt振込予定日.Text, tmp_date) Then .選択日付 = tmp_date
            If .ShowDialog = DialogResult.OK Then
                txt振込予定日.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub cmd出力_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd出力.Click
        Dim d振込予定日 As Date
        Dim strファイル As String = txtファイル.Text.Trim

        ' The checks run in order: date, file, then confirmation. The first failing check ends the
        ' click with no DB or file work.
        If Not C日付.TryParse(txt振込予定日.Text, d振込予定日) Then
            ShowErrorMessageCommon("振込予定日が正しくありません", Label1.Text, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If strファイル.Length = 0 Then
            ShowErrorMessageCommon("出力ファイルを指定してください", Label1.Text, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If Not メッセージ表示_確認("振込データ出力処理を開始します。よろしいですか？", "") Then
            Exit Sub
        End If

        Me.cmd戻る.Enabled = False
        cmd出力.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        job_msg.Text = "振込データ作成中..."
        ' The export runs on the UI thread, so DoEvents lets the label repaint before the long
        ' call.
        System.Windows.Forms.Application.DoEvents()  'ラベルの表示

        Dim int件数 As Integer = 0
        Dim rMsg As String = ""
        Dim b As Boolean = 振込データ出力処理実行(strファイル, d振込予定日, int件数, rMsg)

        ' The buttons and cursor are restored whatever the result, before any message is shown.
        Me.cmd戻る.Enabled = True
        cmd出力.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        job_msg.Text = ""
        ' A failure is reported first. A success with zero households reports that nothing was
        ' output, because in that case no file exists.
        If b = False Then
            メッセージ表示_エラー(メッセージ編集("振込データ出力処理でエラーが発生しました", rMsg), "")
        ElseIf int件数 = 0 Then
            メッセージ表示_情報("振込データを出力する世帯がありません", "")
        Else
            メッセージ表示_情報("振込データ出力処理が終了しました（" & int件数 & "世帯）" & vbCrLf & strファイル, "")
        End If

    End Sub

    ''' <summary>
    ''' 振込データを書き、出力した世帯を振込データ作成済にする。DBの更新を確定する前にファイルを書き、
    ''' どちらかに失敗すれば更新を戻す。出力した世帯の数を int件数 に返す。
    ''' </summary>
    Private Function 振込データ出力処理実行(ByVal strファイル As String, ByVal d振込予定日 As Date, ByRef int件数 As Integer, ByRef strメッセージ As String) As Boolean
        Dim strSQL As String
        strSQL = "SELECT d.[国籍区分],d.[世帯コード],d.[バーコード],d.[給付額計]"
        strSQL &= ",i.[支給方法区分],i.[金融機関コード],i.[支店コード],i.[口座種類コード],i.[口座番号],i.[口座名義人カナ]"
        strSQL &= " FROM " & TableAccept("定額給付情報") & " d"
        strSQL &= " INNER JOIN " & TableAccept("振込情報") & " i"
        strSQL &= " ON i.[種別コード]=d.[種別コード] AND i.[国籍区分]=d.[国籍区分] AND i.[世帯コード]=d.[世帯コード]"
        ' The first parameter binds 種別コード to gSystemMode, and the second binds 状態フラグ to 口座登録P.
        strSQL &= " WHERE d.[種別コード]=? AND d.[状態フラグ]=?"
        ' Only methods 1 and 2 are output. A NULL 削除フラグ counts as not deleted.
        strSQL &= " AND i.[支給方法区分] IN ('1','2') AND (i.[削除フラグ] IS NULL OR i.[削除フラグ]<>'1')"
        strSQL &= " ORDER BY d.[世帯コード]ASC;"

        Dim rs As ADODB.Recordset = Nothing
        If Not パラメータ付き実行(strSQL, rs, strメッセージ, gSystemMode, CInt(ProgressCode.口座登録P)) Then
            Return False
        End If

        ' strLines and lstKey are filled in the same order, so each output line has the key of the
        ' household that gets updated.
        Dim strLines As New List(Of String)
        Dim lstKey As New List(Of Long())
        Dim str予定日 As String = C日付.西暦変換(d振込予定日, "yyyyMMdd")
        Try
            Do Until rs.EOF
                ' ゆうちょは支店コードに記号(5桁)、口座番号に番号(8桁)が入っている
                Dim bolPost As Boolean = GetDBString(rs.Fields("支給方法区分").Value) = "2"
                Dim strItem() As String = {
                    GetDBString(rs.Fields("世帯コード").Value),
                    GetDBString(rs.Fields("バーコード").Value),
                    GetDBString(rs.Fields("支給方法区分").Value),
                    C日付.NumberFormat(rs.Fields("金融機関コード").Value, "0000"),
                    C日付.NumberFormat(rs.Fields("支店コード").Value, If(bolPost, "00000", "000")),
                    GetDBString(rs.Fields("口座種類コード").Value),
                    C日付.NumberFormat(rs.Fields("口座番号").Value, If(bolPost, "00000000", "0000000")),
                    GetDBString(rs.Fields("口座名義人カナ").Value),
                    GetDBString(rs.Fields("給付額計").Value),
                    str予定日}
                ' Fields are joined with a bare comma and no quoting.
                strLines.Add(String.Join(",", strItem))
                ' Only 国籍区分 and 世帯コード are kept, because 種別コード is always gSystemMode in the update.
                lstKey.Add(New Long() {GetDBInteger(rs.Fields("国籍区分").Value), GetDBLong(rs.Fields("世帯コード").Value)})
                rs.MoveNext()
            Loop
        Catch ex As Exception
            ' A read error returns before any transaction begins, so nothing is updated and no
            ' file is written.
            strメッセージ = ex.Message
            Return False
        Finally
            rs.Close()
        End Try
        int件数 = strLines.Count
        ' With no rows, the function returns True without a transaction or file, and the caller
        ' shows the no-households message.
        If int件数 = 0 Then Return True

        If Not gobjDB.DbBeginTrans() Then
            strメッセージ = gobjDB.エラー内容
            Return False
        End If
        Dim b As Boolean = True
        job_bar.Maximum = int件数
        job_bar.Value = 0
        ' Each household's update is followed by its history insert inside the same transaction.
        ' The first failure stops the loop, and later households are left untouched.
        For Each lngKey() As Long In lstKey
            b = パラメータ付き実行("UPDATE " & TableAccept("定額給付情報") & " SET [状態フラグ]=?,[振込み予定日]=?" &
                                   " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strメッセージ,
                                   CInt(ProgressCode.データ作成P), d振込予定日, gSystemMode, CInt(lngKey(0)), lngKey(1))
            If b Then
                b = gobjHistory.InsertHistoryProvision(gSystemMode, CInt(lngKey(0)), lngKey(1), HistoryAction.UPDATE)
                If Not b Then strメッセージ = gobjHistory.ErrorMessage
            End If
            If Not b Then Exit For
            job_bar.Value += 1
            ' DoEvents lets the progress bar repaint during the loop.
            System.Windows.Forms.Application.DoEvents()
        Next
        If b Then
            Try
                Dim strFolder As String = IO.Path.GetDirectoryName(strファイル)
                ' CreateDirectory makes any missing folders and does nothing for folders that
                ' already exist.
                If Not String.IsNullOrEmpty(strFolder) Then IO.Directory.CreateDirectory(strFolder)
                ' WriteAllLines replaces any existing file at the path, and code page 932 is used
                ' for the bytes.
                IO.File.WriteAllLines(strファイル, strLines.ToArray, System.Text.Encoding.GetEncoding(932))
            Catch ex As Exception
                strメッセージ = ex.Message
                b = False
            End Try
        End If
        If b Then
            ' The commit comes only after the file is written. If the commit fails, the DB is
            ' rolled back, but the file already written stays on disk.
            b = gobjDB.DbCommitTrans()
            If Not b Then strメッセージ = gobjDB.エラー内容
        End If
        If Not b Then
            gobjDB.DbRollbackTrans()
            ' On any failure, the count is reset to 0 so the caller does not report households as
            ' output.
            int件数 = 0
        End If
        Return b
    End Function

    Protected Overrides Sub SetModeImage()
        ' gSystemMode 0 selects the 臨時 image set and any other value selects the 子育て set. The same
        ' mode value is the 種別コード used in the queries above.
        If mdlメイン.gSystemMode = 0 Then
            cmd出力.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd参照.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            cmdカレンダー.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Else
            cmd出力.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd参照.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            cmdカレンダー.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblファイル = New System.Windows.Forms.Label
        Me.txtファイル = New System.Windows.Forms.TextBox
        Me.cmd参照 = New System.Windows.Forms.Button
        Me.cmd出力 = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.job_msg = New System.Windows.Forms.Label
        Me.lbl振込予定日 = New System.Windows.Forms.Label
        Me.cmdカレンダー = New System.Windows.Forms.Button
        Me.txt振込予定日 = New System.Windows.Forms.TextBox
        Me.job_bar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "振込データ出力"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblファイル
        '
        Me.lblファイル.AutoSize = True
        Me.lblファイル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblファイル.Location = New System.Drawing.Point(26, 100)
        Me.lblファイル.Name = "lblファイル"
        Me.lblファイル.Size = New System.Drawing.Size(120, 16)
        Me.lblファイル.TabIndex = 1
        Me.lblファイル.Text = "出力ファイル"
        '
        'txtファイル
        '
        Me.txtファイル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txtファイル.Location = New System.Drawing.Point(26, 124)
        Me.txtファイル.Name = "txtファイル"
        Me.txtファイル.Size = New System.Drawing.Size(390, 23)
        Me.txtファイル.TabIndex = 2
        '
        'cmd参照
        '
        Me.cmd参照.BackColor = System.Drawing.Color.White
        Me.cmd参照.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Me.cmd参照.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd参照.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd参照.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd参照.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd参照.Location = New System.Drawing.Point(424, 119)
        Me.cmd参照.Name = "cmd参照"
        Me.cmd参照.Size = New System.Drawing.Size(80, 33)
        Me.cmd参照.TabIndex = 3
        Me.cmd参照.Text = "参照"
        Me.cmd参照.UseVisualStyleBackColor = False
        '
        'cmd出力
        '
        Me.cmd出力.BackColor = System.Drawing.Color.White
        Me.cmd出力.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd出力.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd出力.Enabled = False
        Me.cmd出力.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd出力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd出力.Image = My.Resources.更新
        Me.cmd出力.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd出力.Location = New System.Drawing.Point(26, 227)
        Me.cmd出力.Name = "cmd出力"
        Me.cmd出力.Size = New System.Drawing.Size(214, 59)
        Me.cmd出力.TabIndex = 4
        Me.cmd出力.Text = "　　出力"
        Me.cmd出力.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(393, 227)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(111, 59)
        Me.cmd戻る.TabIndex = 5
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'job_msg
        '
        Me.job_msg.BackColor = System.Drawing.Color.Transparent
        Me.job_msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.job_msg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.job_msg.ForeColor = System.Drawing.Color.Black
        Me.job_msg.Location = New System.Drawing.Point(26, 168)
        Me.job_msg.Name = "job_msg"
        Me.job_msg.Size = New System.Drawing.Size(478, 23)
        Me.job_msg.TabIndex = 6
        '
        'lbl振込予定日
        '
        Me.lbl振込予定日.AutoSize = True
        Me.lbl振込予定日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl振込予定日.Location = New System.Drawing.Point(26, 62)
        Me.lbl振込予定日.Name = "lbl振込予定日"
        Me.lbl振込予定日.Size = New System.Drawing.Size(88, 16)
        Me.lbl振込予定日.TabIndex = 8
        Me.lbl振込予定日.Text = "振込予定日"
        '
        'cmdカレンダー
        '
        Me.cmdカレンダー.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー.Image = My.Resources.カレンダー
        Me.cmdカレンダー.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー.Location = New System.Drawing.Point(130, 52)
        Me.cmdカレンダー.Name = "cmdカレンダー"
        Me.cmdカレンダー.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー.TabIndex = 9
        Me.cmdカレンダー.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー.UseVisualStyleBackColor = False
        '
        'txt振込予定日
        '
        Me.txt振込予定日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt振込予定日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt振込予定日.Location = New System.Drawing.Point(232, 59)
        Me.txt振込予定日.MaxLength = 15
        Me.txt振込予定日.Name = "txt振込予定日"
        Me.txt振込予定日.Size = New System.Drawing.Size(138, 23)
        Me.txt振込予定日.TabIndex = 10
        Me.txt振込予定日.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(26, 192)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(478, 16)
        Me.job_bar.TabIndex = 7
        '
        'frm振込データ出力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblファイル)
        Me.Controls.Add(Me.txtファイル)
        Me.Controls.Add(Me.cmd参照)
        Me.Controls.Add(Me.lbl振込予定日)
        Me.Controls.Add(Me.cmdカレンダー)
        Me.Controls.Add(Me.txt振込予定日)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.cmd出力)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frm振込データ出力"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblファイル As System.Windows.Forms.Label
    Friend WithEvents txtファイル As System.Windows.Forms.TextBox
    Public WithEvents cmd参照 As System.Windows.Forms.Button
    Public WithEvents cmd出力 As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl振込予定日 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー As System.Windows.Forms.Button
    Friend WithEvents txt振込予定日 As System.Windows.Forms.TextBox
End Class
