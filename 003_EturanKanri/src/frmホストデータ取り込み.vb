Option Strict Off
Option Explicit On

''' <summary>
''' ホストデータ取り込み画面。メインメニューの「ホストデータ取り込み」「異動データ取り込み」から開く。
''' 住民のファイルを Cホストデータ管理 で個人情報に取り込み、読めない行と件数を
''' Cホストデータ取り込みログ(&lt;exe&gt;\Log\ホストデータ取り込み|異動データ取り込みyyyyMMdd_HHmmss.log)に書く。
''' 2つの種別は画面名とログ名だけが違う(異動データも、いない住民は追加、いる住民は更新)。
''' </summary>
Public Class frmホストデータ取り込み
    Inherits frm受付系画面ベース

    ''' <summary>取り込むデータの種別</summary>
    Private m取り込みデータ種別 As Cホストデータ管理.取り込みデータ種別enum

    ''' <summary>取り込めなかった行があったときの終了メッセージの文</summary>
    Protected mエラー行の説明 As String = "取り込めない行がありました。"

    ''' <summary>
    ''' The screen name comes from the import kind: 住基異動データ gives 異動データ取り込み, and any other kind
    ''' gives ホストデータ取り込み. The kind is stored after the chained Me.New call, because that call has to
    ''' come first.
    ''' </summary>
    Public Sub New(ByVal p取り込みデータ種別 As Cホストデータ管理.取り込みデータ種別enum)
        Me.New(If(p取り込みデータ種別 = Cホストデータ管理.取り込みデータ種別enum.住基異動データ, "異動データ取り込み", "ホストデータ取り込み"))
        m取り込みデータ種別 = p取り込みデータ種別
    End Sub

    ''' <summary>
    ''' 画面名(見出しとログ名)を付けて画面を作る。口座データ取り込みは、この画面の 取り込み実行 だけを替えて使う。
    ''' </summary>
    Protected Sub New(ByVal str画面名 As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Label1.Text is then used as the window-title suffix after a full-width space, as the log
        ' file name, and as the subject of every message.
        Me.Label1.Text = str画面名
        Me.Text &= "　" & Me.Label1.Text
    End Sub

    Private Sub frmホストデータ取り込み_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        ' The import button starts disabled in the designer and is enabled here only for users who
        ' may update the DB.
        If gobjユーザー.IsＤＢ更新可 Then
            cmd取り込み.Enabled = True
        End If

    End Sub

    Private Sub cmd戻る_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub cmd参照_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd参照.Click
        Dim objFileDialog As New Cファイルダイアログ
        Dim strFilePath As String = txtファイル.Text.Trim
        Dim strFolder As String = String.Empty
        ' The dialog opens in the folder of the path already entered, or with an empty folder when
        ' the box is blank. The box is updated only when ファイル選択 returns True.
        If strFilePath.Length > 0 Then strFolder = IO.Path.GetDirectoryName(strFilePath)
        If objFileDialog.ファイル選択(strFolder, strFilePath) Then
            txtファイル.Text = strFilePath
        End If
    End Sub

    Private Sub cmd取り込み_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd取り込み.Click
        Dim strファイル As String = txtファイル.Text.Trim

        ' An empty path or a file that does not exist stops the run before the confirmation
        ' prompt.
        If strファイル.Length = 0 OrElse Not IO.File.Exists(strファイル) Then
            ShowErrorMessageCommon("取り込むファイルを選択してください", Label1.Text, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If Not メッセージ表示_確認(Label1.Text & "処理を開始します。よろしいですか？", "") Then
            Exit Sub
        End If

        ' The buttons are disabled and the wait cursor is set, and DoEvents repaints the screen
        ' before the import blocks the UI thread.
        Me.cmd戻る.Enabled = False
        cmd取り込み.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        job_msg.Text = "取り込み中..."
        System.Windows.Forms.Application.DoEvents()  'ラベルの表示

        ' The log file takes its name from the screen name, records the source file, and is
        ' written in UTF-8 with logical errors included.
        Dim objログ As New Cホストデータ取り込みログ
        objログ.ログファイル名 = Label1.Text
        objログ.ホストデータファイル = strファイル
        objログ.文字エンコーディング = Cテキストベース.EncodingEnum.UTF8
        objログ.Is論理エラーログ出力 = True

        Dim strエラー As String = String.Empty
        Dim str件数 As String = String.Empty
        Dim intエラー件数 As Integer = 0
        Dim b As Boolean = 取り込み実行(strファイル, objログ, strエラー, str件数, intエラー件数)

        ' The buttons and cursor are restored whatever the result, and job_msg shows the count
        ' line.
        Me.cmd戻る.Enabled = True
        cmd取り込み.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        job_msg.Text = str件数
        ' A False result shows an error with strエラー. Success with rejected lines shows a warning
        ' that adds mエラー行の説明. Any other success shows an information message.
        If b = False Then
            メッセージ表示_エラー(メッセージ編集(Label1.Text & "処理でエラーが発生しました", strエラー), "")
        ElseIf intエラー件数 > 0 Then
            メッセージ表示_警告(Label1.Text & "処理が終了しました" & vbCrLf & job_msg.Text & vbCrLf & mエラー行の説明 & "ログファイルを確認してください。", "")
        Else
            メッセージ表示_情報(Label1.Text & "処理が終了しました" & vbCrLf & job_msg.Text, "")
        End If

    End Sub

    ''' <summary>
    ''' ファイルを取り込み、件数の表示(str件数)と取り込めなかった行の数を返す。DBエラーなどで止まれば False(strエラー に理由)。
    ''' </summary>
    Protected Overridable Function 取り込み実行(ByVal strファイル As String, ByVal objログ As Cホストデータ取り込みログ, ByRef strエラー As String,
                                          ByRef str件数 As String, ByRef intエラー件数 As Integer) As Boolean
        Dim objホスト As New Cホストデータ管理
        Dim b As Boolean = objホスト.取り込み(strファイル, objログ)
        strエラー = objホスト.エラー内容
        str件数 = "新規 " & objホスト.新規件数 & "件　更新 " & objホスト.更新件数 & "件　エラー " & objホスト.エラー件数 & "件"
        intエラー件数 = objホスト.エラー件数
        Return b
    End Function

    ''' <summary>
    ''' Mode 0 uses the 臨時 backgrounds, and every other mode uses the 子育て backgrounds.
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        If mdlメイン.gSystemMode = 0 Then
            cmd取り込み.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd参照.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Else
            cmd取り込み.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd参照.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblファイル = New System.Windows.Forms.Label
        Me.txtファイル = New System.Windows.Forms.TextBox
        Me.cmd参照 = New System.Windows.Forms.Button
        Me.cmd取り込み = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.job_msg = New System.Windows.Forms.Label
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
        Me.Label1.Text = "ホストデータ取り込み"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblファイル
        '
        Me.lblファイル.AutoSize = True
        Me.lblファイル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblファイル.Location = New System.Drawing.Point(26, 58)
        Me.lblファイル.Name = "lblファイル"
        Me.lblファイル.Size = New System.Drawing.Size(120, 16)
        Me.lblファイル.TabIndex = 1
        Me.lblファイル.Text = "取り込みファイル"
        '
        'txtファイル
        '
        Me.txtファイル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txtファイル.Location = New System.Drawing.Point(26, 82)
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
        Me.cmd参照.Location = New System.Drawing.Point(424, 77)
        Me.cmd参照.Name = "cmd参照"
        Me.cmd参照.Size = New System.Drawing.Size(80, 33)
        Me.cmd参照.TabIndex = 3
        Me.cmd参照.Text = "参照"
        Me.cmd参照.UseVisualStyleBackColor = False
        '
        'cmd取り込み
        '
        Me.cmd取り込み.BackColor = System.Drawing.Color.White
        Me.cmd取り込み.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd取り込み.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd取り込み.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd取り込み.Enabled = False
        Me.cmd取り込み.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd取り込み.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd取り込み.Image = My.Resources.取り込み
        Me.cmd取り込み.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd取り込み.Location = New System.Drawing.Point(26, 227)
        Me.cmd取り込み.Name = "cmd取り込み"
        Me.cmd取り込み.Size = New System.Drawing.Size(214, 59)
        Me.cmd取り込み.TabIndex = 4
        Me.cmd取り込み.Text = "　　取り込み"
        Me.cmd取り込み.UseVisualStyleBackColor = False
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
        'frmホストデータ取り込み
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblファイル)
        Me.Controls.Add(Me.txtファイル)
        Me.Controls.Add(Me.cmd参照)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.cmd取り込み)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frmホストデータ取り込み"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' These fields are declared WithEvents, which lets the Handles clauses above attach to the
    ''' controls created in InitializeComponent.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblファイル As System.Windows.Forms.Label
    Friend WithEvents txtファイル As System.Windows.Forms.TextBox
    Public WithEvents cmd参照 As System.Windows.Forms.Button
    Public WithEvents cmd取り込み As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents job_msg As System.Windows.Forms.Label
End Class
