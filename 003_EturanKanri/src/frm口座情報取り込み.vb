Option Strict Off
Option Explicit On

''' <summary>
''' 口座データ取り込み画面。メインメニューの「口座データ取り込み」から開く。
''' 口座のファイル(1行1世帯、カンマ区切り、Shift_JIS、見出し行なし、項目は C振込情報管理.st口座取り込み項目 の順)を読み、
''' 照会番号(定額給付情報のバーコード)の世帯の口座を C振込情報管理.口座情報登録 で振込情報に登録する(給付情報は口座登録済になる)。
''' 登録できない行は Cホストデータ取り込みログ(&lt;exe&gt;\Log\口座データ取り込みyyyyMMdd_HHmmss.log)に書いて飛ばす。
''' </summary>
Public Class frm口座情報取り込み
    Inherits frm受付系画面ベース

    ''' <summary>取り込む口座データの国籍区分</summary>
    Private m国籍区分 As C選挙人台帳管理.国籍区分enum

    ' ゆうちょ銀行の金融機関コード(ファイルで空のとき)
    Private Const POST_OFFICE_BANK_CODE As String = "9900"
    ' 取り込みファイルの項目名(st口座取り込み項目の並び)
    Private Shared ReadOnly 取り込み項目() As String = {"照会番号", "金融機関コード", "支店コード", "科目", "口座番号",
                                                       "ゆうちょ銀行金融機関コード", "ゆうちょ銀行記号", "ゆうちょ銀行番号", "口座名義人"}

    Private m登録件数 As Integer
    Private mエラー件数 As Integer

    Public Sub New(ByVal p国籍区分 As C選挙人台帳管理.国籍区分enum)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        m国籍区分 = p国籍区分
        Me.Text &= "　" & Me.Label1.Text
    End Sub

    Private Sub frm口座情報取り込み_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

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
        If strFilePath.Length > 0 Then strFolder = IO.Path.GetDirectoryName(strFilePath)
        If objFileDialog.ファイル選択(strFolder, strFilePath) Then
            txtファイル.Text = strFilePath
        End If
    End Sub

    Private Sub cmd取り込み_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd取り込み.Click
        Dim strファイル As String = txtファイル.Text.Trim

        If strファイル.Length = 0 OrElse Not IO.File.Exists(strファイル) Then
            ShowErrorMessageCommon("取り込むファイルを選択してください", Label1.Text, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If Not メッセージ表示_確認(Label1.Text & "処理を開始します。よろしいですか？", "") Then
            Exit Sub
        End If

        Me.cmd戻る.Enabled = False
        cmd取り込み.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        job_msg.Text = "取り込み中..."
        System.Windows.Forms.Application.DoEvents()  'ラベルの表示

        Dim objログ As New Cホストデータ取り込みログ
        objログ.ログファイル名 = Label1.Text
        objログ.ホストデータファイル = strファイル
        objログ.文字エンコーディング = Cテキストベース.EncodingEnum.UTF8
        objログ.Is論理エラーログ出力 = True

        Dim strエラー As String = String.Empty
        Dim b As Boolean = 口座取り込み実行(strファイル, objログ, strエラー)
        objログ.単純ログ出力("登録 " & m登録件数 & "件　エラー " & mエラー件数 & "件")

        Me.cmd戻る.Enabled = True
        cmd取り込み.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        job_msg.Text = "登録 " & m登録件数 & "件　エラー " & mエラー件数 & "件"
        If b = False Then
            メッセージ表示_エラー(メッセージ編集(Label1.Text & "処理でエラーが発生しました", strエラー), "")
        ElseIf mエラー件数 > 0 Then
            メッセージ表示_警告(Label1.Text & "処理が終了しました" & vbCrLf & job_msg.Text & vbCrLf & "登録できない行がありました。ログファイルを確認してください。", "")
        Else
            メッセージ表示_情報(Label1.Text & "処理が終了しました" & vbCrLf & job_msg.Text, "")
        End If

    End Sub

    ''' <summary>
    ''' ファイルの各行を口座情報として登録する。登録できない行はログに書いて数える。
    ''' ファイルが読めないかDBエラーならFalse(登録はすべて戻す)。
    ''' </summary>
    Private Function 口座取り込み実行(ByVal strファイル As String, ByVal objログ As Cホストデータ取り込みログ, ByRef strエラー As String) As Boolean
        m登録件数 = 0
        mエラー件数 = 0

        Dim strLines() As String
        Try
            strLines = IO.File.ReadAllLines(strファイル, System.Text.Encoding.GetEncoding(932))
        Catch ex As Exception
            strエラー = ex.Message
            Return False
        End Try

        Dim obj振込 As New C振込情報管理
        obj振込.国籍区分 = m国籍区分
        obj振込.種別コード = CType(gSystemMode, cモード)

        If Not gobjDB.DbBeginTrans() Then
            strエラー = gobjDB.エラー内容
            Return False
        End If

        Dim b As Boolean = True
        For intLine As Integer = 0 To strLines.Length - 1
            If strLines(intLine).Trim.Length = 0 Then Continue For
            Dim str項目() As String = strLines(intLine).Split(","c)
            If str項目.Length <> 取り込み項目.Length Then
                objログ.ログ出力(False, intLine + 1, -1, "", str項目, "項目数が" & 取り込み項目.Length & "ではありません（" & str項目.Length & "）")
                mエラー件数 += 1
                Continue For
            End If
            For intCol As Integer = 0 To str項目.Length - 1
                str項目(intCol) = str項目(intCol).Trim
            Next

            Dim obj取り込み As New C振込情報管理.st口座取り込み項目
            With obj取り込み
                .照会番号 = str項目(0)
                .金融機関_金融機関コード = str項目(1)
                .金融機関_支店コード = str項目(2)
                .金融機関_科目 = str項目(3)
                .金融機関_口座番号 = str項目(4)
                .ゆうちょ銀行_金融機関コード = str項目(5)
                .ゆうちょ銀行_記号 = str項目(6)
                .ゆうちょ銀行_番号 = str項目(7)
                .口座名義人 = str項目(8)
            End With

            Dim strログ As String = String.Empty
            Dim int列 As Integer = -1
            Dim bln論理エラー As Boolean = False
            Dim obj登録 As New C振込情報管理.st口座登録項目
            b = 口座登録項目作成(obj振込, obj取り込み, obj登録, strログ, int列, bln論理エラー)
            If Not b Then
                strエラー = obj振込.エラー内容
                Exit For
            End If
            If strログ.Length > 0 Then
                objログ.ログ出力(False, intLine + 1, int列, If(int列 >= 0, 取り込み項目(int列), ""), str項目, strログ, bln論理エラー)
                mエラー件数 += 1
                Continue For
            End If

            Dim blnデータ相違 As Boolean = False
            b = obj振込.口座情報登録(obj登録, False, bln論理エラー, blnデータ相違)
            If Not b Then
                strエラー = obj振込.エラー内容
                Exit For
            End If
            If blnデータ相違 Then
                ' 登録済みの口座と違う口座で更新した(登録はする)
                objログ.ログ出力(False, intLine + 1, -1, "", str項目, obj振込.エラー内容, True, True)
            End If
            m登録件数 += 1
        Next

        If b Then
            b = gobjDB.DbCommitTrans()
            If Not b Then strエラー = gobjDB.エラー内容
        End If
        If Not b Then
            gobjDB.DbRollbackTrans()
            m登録件数 = 0
            objログ.ログ出力(strエラー)
        End If
        Return b
    End Function

    ''' <summary>
    ''' 1行分の取り込み項目から口座登録項目を作る。登録できない行は strログ に理由(int列 に項目の位置)を入れる。
    ''' DBエラーならFalse。
    ''' </summary>
    Private Function 口座登録項目作成(ByVal obj振込 As C振込情報管理, ByVal obj取り込み As C振込情報管理.st口座取り込み項目,
                                      ByRef obj登録 As C振込情報管理.st口座登録項目, ByRef strログ As String, ByRef int列 As Integer,
                                      ByRef bln論理エラー As Boolean) As Boolean
        If obj取り込み.照会番号.Length = 0 Then
            int列 = 0
            strログ = "値がありません"
            Return True
        End If

        Dim str世帯コード As String = String.Empty
        Dim str国籍区分 As String = String.Empty
        Dim str状態フラグ As String = String.Empty
        Dim str審査結果 As String = String.Empty
        Dim str給付方法 As String = String.Empty
        If Not obj振込.照会番号指定世帯コード取得(obj取り込み.照会番号, str世帯コード, str国籍区分, str状態フラグ, str審査結果, str給付方法) Then
            Return False
        End If
        If str世帯コード.Length = 0 Then
            int列 = 0
            strログ = "照会番号の給付情報がありません"
            Return True
        End If
        ' 振込データ作成済(データ作成P)より後の世帯は口座を変えない
        If Val(str状態フラグ) >= ProgressCode.データ作成P Then
            strログ = "口座を登録できない状態です（状態フラグ " & str状態フラグ & "）"
            bln論理エラー = True
            Return True
        End If

        With obj登録
            .種別コード = gSystemMode.ToString
            .国籍区分 = str国籍区分
            .世帯コード = str世帯コード
            .口座名義人カナ = obj取り込み.口座名義人
            .削除フラグ = "0"
        End With

        Dim str数値() As String
        Dim int数値列() As Integer
        If obj取り込み.金融機関_金融機関コード.Length > 0 Then
            ' 銀行振込
            With obj登録
                .支給方法区分 = "1"
                .金融機関コード = obj取り込み.金融機関_金融機関コード
                .支店コード = obj取り込み.金融機関_支店コード
                .口座種類コード = obj取り込み.金融機関_科目
                .口座番号 = obj取り込み.金融機関_口座番号
            End With
            str数値 = {obj登録.金融機関コード, obj登録.支店コード, obj登録.口座種類コード, obj登録.口座番号}
            int数値列 = {1, 2, 3, 4}
        ElseIf obj取り込み.ゆうちょ銀行_記号.Length > 0 Then
            ' ゆうちょ振込：記号を支店コード、番号を口座番号に入れる
            With obj登録
                .支給方法区分 = "2"
                .金融機関コード = If(obj取り込み.ゆうちょ銀行_金融機関コード.Length > 0, obj取り込み.ゆうちょ銀行_金融機関コード, POST_OFFICE_BANK_CODE)
                .支店コード = obj取り込み.ゆうちょ銀行_記号
                .口座番号 = obj取り込み.ゆうちょ銀行_番号
            End With
            str数値 = {obj登録.金融機関コード, obj登録.支店コード, obj登録.口座番号}
            int数値列 = {5, 6, 7}
        Else
            strログ = "口座(金融機関コードかゆうちょ銀行記号)がありません"
            Return True
        End If

        Dim lng値 As Long
        For i As Integer = 0 To str数値.Length - 1
            If Not Long.TryParse(str数値(i), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, lng値) Then
                int列 = int数値列(i)
                strログ = "数値ではありません"
                Return True
            End If
        Next
        If obj登録.口座名義人カナ.Length = 0 Then
            int列 = 8
            strログ = "値がありません"
            Return True
        End If

        If obj登録.支給方法区分 = "1" Then
            Dim bln有無 As Boolean
            If Not obj振込.金融機関存在チェック(obj登録.金融機関コード, obj登録.支店コード, bln有無) Then
                Return False
            End If
            If Not bln有無 Then
                int列 = 1
                strログ = "金融機関コード・支店コードが銀行マスタにありません"
            End If
        End If
        Return True
    End Function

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
        Me.Label1.Text = "口座データ取り込み"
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
        'frm口座情報取り込み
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
        Me.Name = "frm口座情報取り込み"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblファイル As System.Windows.Forms.Label
    Friend WithEvents txtファイル As System.Windows.Forms.TextBox
    Public WithEvents cmd参照 As System.Windows.Forms.Button
    Public WithEvents cmd取り込み As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents job_msg As System.Windows.Forms.Label
End Class
