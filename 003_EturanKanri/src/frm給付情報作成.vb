Option Strict Off
Option Explicit On

''' <summary>
''' 給付情報作成画面。メインメニューの「給付情報作成」から開く。
''' 個人情報の世帯のうち、給付対象者(Cデータベース関連定義.GetSqlWhereTargetPerson)がいて、まだ給付情報の無い世帯に
''' 定額給付情報を1行ずつ作る。給付額計・世帯人数は対象者の給付額(SQL_PAY_*)から、代表者は世帯主
''' (GetSqlValueHouseholderPerson)、いなければ最初の対象者(続柄コード・生年月日・個人番号の順)とし、
''' 国籍区分・バーコードは代表者のものとする。状態は未発送。1つのトランザクションで登録し、処理履歴を残す。
''' </summary>
Public Class frm給付情報作成
    Inherits frm受付系画面ベース

    ' 世帯主の続柄コード(住基の続柄コード)
    Private Const 世帯主続柄コード As String = "02"

    ''' <summary>作成する1世帯分</summary>
    Private Structure p給付情報
        ''' <summary>
        ''' 代表者番号 holds Long.MinValue while extraction has not yet chosen a representative. An empty
        ''' バーコード is written to the database as NULL.
        ''' </summary>
        Dim 世帯コード As Long
        Dim 国籍区分 As Integer
        Dim 代表者番号 As Long
        Dim バーコード As String
        Dim 世帯人数 As Integer
        Dim 給付額計 As Integer
    End Structure

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The screen title from Label1 is appended to the form caption.
        Me.Text &= "　" & Me.Label1.Text
    End Sub

    Private Sub frm給付情報作成_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        ' The designer creates the create button disabled. It is enabled here only for users
        ' allowed to update the database.
        If gobjユーザー.IsＤＢ更新可 Then
            cmd給付情報作成.Enabled = True
        End If

    End Sub

    Private Sub cmd戻る_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub cmd給付情報作成_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd給付情報作成.Click
        Dim b As Boolean
        Dim rMsg As String = ""
        Dim int件数 As Integer = 0

        If Not メッセージ表示_確認("給付情報作成処理を開始します。よろしいですか？", "") Then
            Exit Sub
        End If

        ' Both buttons are disabled while processing runs on the UI thread. DoEvents lets labels
        ' repaint, and without this a second click could run the process again or close the form
        ' mid-run.
        Me.cmd戻る.Enabled = False
        cmd給付情報作成.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()  'ラベルの表示

        ' On failure the count comes back as 0 and rMsg holds the reason. That is why the error
        ' check must come before the zero-count check.
        b = 給付情報作成処理実行(int件数, rMsg)

        Me.cmd戻る.Enabled = True
        cmd給付情報作成.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        If b = False Then
            メッセージ表示_エラー(メッセージ編集("給付情報作成処理でエラーが発生しました", rMsg), "")
        ElseIf int件数 = 0 Then
            メッセージ表示_情報("給付情報を作成する世帯がありません", "")
        Else
            メッセージ表示_情報("給付情報作成処理が終了しました（" & int件数 & "世帯）", "")
        End If

    End Sub

    ''' <summary>
    ''' 給付情報の無い世帯の給付情報を作る。作った世帯の数を int件数 に返す。
    ''' </summary>
    Private Function 給付情報作成処理実行(ByRef int件数 As Integer, ByRef strメッセージ As String) As Boolean
        Dim lst世帯 As New List(Of p給付情報)
        job_msg.Text = "給付対象世帯を抽出中..."
        System.Windows.Forms.Application.DoEvents()
        ' Extraction runs before any transaction. When no household qualifies, the method returns
        ' True without opening a transaction at all.
        If Not 給付対象世帯抽出(lst世帯, strメッセージ) Then
            Return False
        End If
        int件数 = lst世帯.Count
        If int件数 = 0 Then
            job_msg.Text = ""
            Return True
        End If

        'ここでトランザクション開始
        If Not gobjDB.DbBeginTrans() Then
            strメッセージ = gobjDB.エラー内容
            Return False
        End If

        job_bar.Maximum = int件数
        job_bar.Value = 0
        Dim rs As ADODB.Recordset = Nothing
        Dim b As Boolean = True
        For Each obj世帯 As p給付情報 In lst世帯
            ' The values are bound in the order of the column list. 種別コード is gSystemMode, and the
            ' status is always set to 未発送.
            b = パラメータ付き実行("INSERT INTO " & TableAccept("定額給付情報") &
                                   " ([種別コード],[国籍区分],[世帯コード],[バーコード],[代表者番号],[世帯人数],[給付額計],[状態フラグ])" &
                                   " VALUES (?,?,?,?,?,?,?,?);", rs, strメッセージ,
                                   gSystemMode, obj世帯.国籍区分, obj世帯.世帯コード, If(obj世帯.バーコード.Length = 0, Nothing, obj世帯.バーコード),
                                   obj世帯.代表者番号, obj世帯.世帯人数, obj世帯.給付額計, CInt(ProgressCode.未発送P))
            If b Then
                ' Each inserted household gets a history entry. If either the insert or the
                ' history entry fails, strメッセージ is set and the loop stops.
                b = gobjHistory.InsertHistoryProvision(gSystemMode, obj世帯.国籍区分, obj世帯.世帯コード, HistoryAction.INSERT)
                If Not b Then strメッセージ = gobjHistory.ErrorMessage
            End If
            If Not b Then Exit For
            job_bar.Value += 1
            job_msg.Text = "給付情報作成中...(" & job_bar.Value & "/" & job_bar.Maximum & ")"
            System.Windows.Forms.Application.DoEvents()
        Next

        If b Then
            b = gobjDB.DbCommitTrans()
            If Not b Then strメッセージ = gobjDB.エラー内容
        End If
        ' Any failure in an insert, a history entry or the commit rolls back everything. For
        ' example, if the 37th of 100 households fails, the 36 inserted rows are undone and 0
        ' households are reported.
        If Not b Then
            gobjDB.DbRollbackTrans()
            int件数 = 0
        End If
        Return b
    End Function

    ''' <summary>
    ''' 給付情報の無い世帯の世帯員を世帯ごとに読み、給付対象者のいる世帯の給付情報を lst世帯 に入れる。
    ''' </summary>
    Private Function 給付対象世帯抽出(ByVal lst世帯 As List(Of p給付情報), ByRef strメッセージ As String) As Boolean
        Dim strSQL As String
        ' One row is produced per person in a household that has no 定額給付情報 row yet for this 種別コード.
        ' Mode 1 reads the 子育て barcode, decline flag and pay; every other mode reads the fixed
        ' ones.
        strSQL = "SELECT p.[世帯コード],p.[個人番号],p.[国籍区分]"
        Select Case gSystemMode
            Case 1
                strSQL &= ",p.[子育てバーコード]AS[バーコードV],p.[子育て給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_CHILD & "AS[給付額V]"
            Case Else
                strSQL &= ",p.[バーコード]AS[バーコードV],p.[定額給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_FIXED & "AS[給付額V]"
        End Select
        strSQL &= ",(CASE WHEN " & gobjDBRelate.GetSqlWhereTargetPerson(GOVERNMENT_NAME, gSystemMode, "p.") & " THEN 1 ELSE 0 END)AS[対象V]"
        strSQL &= ",(CASE WHEN " & gobjDBRelate.GetSqlValueHouseholderPerson(GOVERNMENT_NAME, gSystemMode, "p.", 世帯主続柄コード) & " THEN 1 ELSE 0 END)AS[世帯主V]"
        strSQL &= " FROM " & TableRecipient("個人情報") & " p"
        strSQL &= " WHERE NOT EXISTS (SELECT 1 FROM " & TableAccept("定額給付情報") & " d WHERE d.[種別コード]=? AND d.[世帯コード]=p.[世帯コード])"
        ' Ordering by 世帯コード is what lets the loop below group rows. The remaining keys decide
        ' which target person counts as first.
        strSQL &= " ORDER BY p.[世帯コード]ASC,p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC;"

        Dim rs As ADODB.Recordset = Nothing
        ' The only ? placeholder, inside NOT EXISTS, is bound to gSystemMode.
        If Not パラメータ付き実行(strSQL, rs, strメッセージ, gSystemMode) Then
            Return False
        End If

        Try
            ' The inner loop consumes every row of one household. It stops on a new 世帯コード without
            ' calling MoveNext, so the outer loop starts the next household on that row.
            Do Until rs.EOF
                Dim lng世帯コード As Long = GetDBLong(rs.Fields("世帯コード").Value)
                Dim obj世帯 As New p給付情報
                obj世帯.世帯コード = lng世帯コード
                obj世帯.代表者番号 = Long.MinValue
                Dim bln世帯主 As Boolean = False
                Dim lstPay As New List(Of Integer)
                Dim lstDecline As New List(Of Boolean)
                ' 世帯コードの順に並ぶので、同じ世帯コードの行をまとめて読む
                Do Until rs.EOF
                    If GetDBLong(rs.Fields("世帯コード").Value) <> lng世帯コード Then Exit Do
                    Dim bln対象 As Boolean = GetDBInteger(rs.Fields("対象V").Value) = 1
                    If bln対象 Then
                        ' A missing or negative pay amount counts as 0.
                        lstPay.Add(Math.Max(gobjDBRelate.GetDBInteger(rs.Fields("給付額V").Value, 0), 0))
                        lstDecline.Add(GetDBString(rs.Fields("辞退フラグ").Value) = "1")
                    End If
                    ' 世帯主を優先し、いなければ最初の対象者を代表者とする
                    Dim bln代表者 As Boolean = False
                    ' A householder row overrides any target already chosen, and once a
                    ' householder is found nothing changes again. For example, with A (target, 続柄
                    ' 01) then B (householder, 続柄 02), A is chosen first and then replaced by B.
                    ' The householder need not be a target.
                    If bln世帯主 = False AndAlso GetDBInteger(rs.Fields("世帯主V").Value) = 1 Then
                        bln世帯主 = True
                        bln代表者 = True
                    ElseIf bln世帯主 = False AndAlso bln対象 AndAlso obj世帯.代表者番号 = Long.MinValue Then
                        bln代表者 = True
                    End If
                    If bln代表者 Then
                        obj世帯.代表者番号 = GetDBLong(rs.Fields("個人番号").Value)
                        obj世帯.国籍区分 = GetDBInteger(rs.Fields("国籍区分").Value)
                        obj世帯.バーコード = GetDBString(rs.Fields("バーコードV").Value).Trim
                    End If
                    rs.MoveNext()
                Loop
                ' Households without any target person are skipped. When there is at least one
                ' target, a representative has always been set.
                If lstPay.Count > 0 Then
                    Dim intPay() As Integer = lstPay.ToArray
                    Dim bolDecline() As Boolean = lstDecline.ToArray
                    obj世帯.給付額計 = GetValuePaySum(intPay.Length, intPay, bolDecline)
                    obj世帯.世帯人数 = GetValueTargetCount(intPay.Length, intPay)
                    lst世帯.Add(obj世帯)
                End If
            Loop
        Catch ex As Exception
            strメッセージ = ex.Message
            Return False
        Finally
            ' The recordset is closed on both the success path and the error path.
            rs.Close()
        End Try
        Return True
    End Function

    Protected Overrides Sub SetModeImage()
        ' Mode 0 uses the 臨時 button backgrounds, and every other mode uses the 子育て ones.
        If mdlメイン.gSystemMode = 0 Then
            cmd給付情報作成.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            cmd給付情報作成.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmd給付情報作成 = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.job_msg = New System.Windows.Forms.Label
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
        Me.Label1.Text = "給付情報作成"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd給付情報作成
        '
        Me.cmd給付情報作成.BackColor = System.Drawing.Color.White
        Me.cmd給付情報作成.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd給付情報作成.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報作成.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報作成.Enabled = False
        Me.cmd給付情報作成.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報作成.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd給付情報作成.Image = My.Resources.更新
        Me.cmd給付情報作成.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd給付情報作成.Location = New System.Drawing.Point(26, 227)
        Me.cmd給付情報作成.Name = "cmd給付情報作成"
        Me.cmd給付情報作成.Size = New System.Drawing.Size(214, 59)
        Me.cmd給付情報作成.TabIndex = 4
        Me.cmd給付情報作成.Text = "　　給付情報作成"
        Me.cmd給付情報作成.UseVisualStyleBackColor = False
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
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(26, 192)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(478, 16)
        Me.job_bar.TabIndex = 7
        '
        'frm給付情報作成
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.cmd給付情報作成)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frm給付情報作成"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmd給付情報作成 As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    ''' <summary>
    ''' job_msg and job_bar are driven by 給付情報作成処理実行 to show extraction and insert progress.
    ''' </summary>
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
End Class
