Option Strict Off
Option Explicit On

''' <summary>
''' 帳票出力の一覧・通知書の画面(受付状況一覧・受付状況詳細・支給状況・宛名ラベル・審査済一覧・申請勧奨通知書・
''' 返金依頼書・返金受領書)の基底フォーム。期間と支給対象(一般・外国人)、画面によって条件と発送日を選び、
''' 画面ごとの SQL で読んだ行を印刷用データベース(給付金印刷.org を写した .mdb)の 設定 と帳票の表(一覧は 一覧、
''' 通知書は 通知書、宛名ラベルは 申請書)に書いて、申請書印刷と同じく mdlACPrin で印刷・プレビューする。
''' SQL の列名が帳票の表の列名になる(日付は和暦、郵便番号は 123-4567 にし、カスタマーバーコード は宛先から作る)。
''' </summary>
Public Class frm帳票印刷ベース
    Inherits frm受付系画面ベース

    ''' <summary>"0":印刷 "1":プレビュー(設定.Set1)</summary>
    Protected dPMode As String
    ''' <summary>
    ''' Set by Print from the text boxes before the SQL is built.
    ''' </summary>
    Protected d開始日 As Date
    Protected d終了日 As Date
    ''' <summary>
    ''' Parsed only when fram発送日 is visible; otherwise it keeps its previous value.
    ''' </summary>
    Protected d発送日 As Date
    ''' <summary>印刷用データベースのパス(拡張子なし)</summary>
    Protected wMDB As String = ""

    ''' <summary>帳票名(設定.Set2)</summary>
    Protected 帳票名 As String = ""
    ''' <summary>帳票のデータを書く印刷用データベースの表(一覧・通知書・申請書)</summary>
    Protected 帳票表名 As String = ""
    ''' <summary>書いた行の世帯(国籍区分と世帯コード)。行に両方の列がある帳票だけ</summary>
    Protected m出力世帯 As New List(Of Long())
    ''' <summary>宛名ラベルは mdlACPrin.PrintLabel で印刷する</summary>
    Protected Isラベル As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' All three dates start as today in 和暦 form, which Print parses back with C日付.TryParse.
        txt日付開始.Text = C日付.和暦変換(Today, "gy年M月d日")
        txt日付終了.Text = txt日付開始.Text
        txt発送日.Text = txt日付開始.Text
        ' In mode 1 the checkbox captions change; 条件SQL also uses gSystemMode as the 種別コード value.
        If gSystemMode = 1 Then
            chk2_1.Text = "子育て"
            chk2_2.Text = "子育て(外国人)"
        End If
    End Sub

    ''' <summary>
    ''' 帳票に書く行の SELECT 文。? の値は values に入れる。列名が帳票の表の列名になる。
    ''' </summary>
    Protected Overridable Function 印刷データSQL(ByVal values As List(Of Object)) As String
        ' Each report form overrides this, and SetPrintData runs whatever text it returns.
        Return String.Empty
    End Function

    ''' <summary>画面ごとの条件の確認。誤りがあればメッセージを出してFalse</summary>
    Protected Overridable Function 条件チェック() As Boolean
        ' Print calls this after the common checks and before any data is read.
        Return True
    End Function

    ''' <summary>印刷(プレビューでなく)したあとの処理。通知書は世帯に発送日を記録する</summary>
    Protected Overridable Function 印刷後処理(ByRef strメッセージ As String) As Boolean
        ' Called only after a real print (dPMode "0") that wrote at least one row.
        Return True
    End Function

    ''' <summary>
    ''' 給付情報 d と代表者の個人情報 p(と strJoin)を結ぶ FROM 句と、種別・支給対象・期間(str日付列)の WHERE 句。
    ''' </summary>
    Protected Function 世帯SQL(ByVal str日付列 As String, ByVal values As List(Of Object), Optional ByVal strJoin As String = "") As String
        ' The person is matched on both 代表者番号 and 世帯コード; because of the LEFT JOIN, a household
        ' with no match keeps its row with null name and address columns.
        Dim strSQL As String = " FROM " & TableAccept("定額給付情報") & " d"
        strSQL &= " LEFT JOIN " & TableRecipient("個人情報") & " p ON p.[個人番号]=d.[代表者番号] AND p.[世帯コード]=d.[世帯コード]"
        ' strJoin goes before WHERE, so extra joins can refer to d and p.
        Return strSQL & strJoin & " WHERE " & 条件SQL(str日付列, values)
    End Function

    ''' <summary>種別・支給対象・期間(str日付列 が開始日から終了日まで)の条件</summary>
    Protected Function 条件SQL(ByVal str日付列 As String, ByVal values As List(Of Object)) As String
        ' Print refuses to continue with both boxes unchecked, so this list is never empty.
        Dim lst国籍 As New List(Of String)
        If chk2_1.Checked Then lst国籍.Add(CInt(C選挙人台帳管理.国籍区分enum.日本人).ToString)
        If chk2_2.Checked Then lst国籍.Add(CInt(C選挙人台帳管理.国籍区分enum.外国人).ToString)
        ' The Adds follow the ? marks: 種別コード, start, end. Any ? placed earlier in the SELECT, such
        ' as 差出人列SQL's, must be added to values before this runs.
        values.Add(gSystemMode)
        values.Add(d開始日)
        ' The end bound is exclusive and one day later, e.g. an end of 3/31 gives "< 4/1", so any
        ' time on 3/31 is included.
        values.Add(d終了日.AddDays(1))
        Return "d.[種別コード]=? AND d.[国籍区分] IN (" & String.Join(",", lst国籍) & ")" &
               " AND " & str日付列 & ">=? AND " & str日付列 & "<?"
    End Function

    ''' <summary>代表者の氏名(漢字、なければカナ)の列</summary>
    Protected Function 氏名列SQL(ByVal str列名 As String) As String
        ' A kanji name that is null or empty falls back to kana.
        Return "(CASE WHEN p.[漢字氏名] IS NOT NULL AND p.[漢字氏名]<>'' THEN p.[漢字氏名] ELSE p.[カナ氏名] END)AS[" & str列名 & "]"
    End Function

    ''' <summary>
    ''' 代表者の宛先(送付先、なければ異動先、なければ現住所)の 郵便番号・住所1・住所2 と、あとで埋める カスタマーバーコード の列
    ''' </summary>
    Protected Function 宛先列SQL() As String
        ' This is a placeholder filled per row in SetPrintData from 郵便番号, 住所1 and 住所2.
        Dim strSQL As String = "'' AS[カスタマーバーコード]"
        ' Each triple is the column suffix for 送付先 and 異動先, the suffix for 現住所, and the output
        ' name. All three use the same test, so postcode and address come from one source: with
        ' 送付先住所１ empty and 異動先住所１ set, all three are 異動先.
        For Each strCol As String() In {New String() {"郵便番号", "郵便番号", "郵便番号"}, New String() {"住所１", "１", "住所1"}, New String() {"住所２", "２", "住所2"}}
            strSQL &= ",(CASE WHEN p.[送付先住所１] IS NOT NULL AND p.[送付先住所１]<>'' THEN p.[送付先" & strCol(0) & "]" &
                      " WHEN p.[異動先住所１] IS NOT NULL AND p.[異動先住所１]<>'' THEN p.[異動先" & strCol(0) & "]" &
                      " ELSE p.[現住所" & strCol(1) & "] END)AS[" & strCol(2) & "]"
        Next
        Return strSQL
    End Function

    ''' <summary>通知書の差出人(v項目名_自治体 の 市区町村名・市区町村長名・市区町村長役職・問合せ先・問合せ先電話)と発送日の列</summary>
    Protected Function 差出人列SQL(ByVal values As List(Of Object)) As String
        Dim strSQL As String = String.Empty
        ' Keys 1, 2, 3, 5 and 6 are read as subqueries, one per column, each returning 翻訳１.
        For Each strCol As String() In {New String() {"1", "市区町村名"}, New String() {"2", "市区町村長名"}, New String() {"3", "市区町村長役職"}, New String() {"5", "問合せ先"}, New String() {"6", "問合せ先電話"}}
            strSQL &= ",(SELECT [翻訳１] FROM " & TableAccept("v項目名_自治体") & " WHERE [キー１]='" & strCol(0) & "')AS[" & strCol(1) & "]"
        Next
        ' The value for the ? in the 発送日 column, which comes before the WHERE marks, so this must
        ' be called before 世帯SQL.
        values.Add(C日付.和暦変換(d発送日, "gy年M月d日"))
        Return strSQL & ", ? AS[発送日]"
    End Function

    ''' <summary>世帯員のうち返金対象の人の給付額の合計の列</summary>
    Protected Function 返金額列SQL() As String
        ' Sums the payment over every household member whose flag for the current mode is '1'.
        Dim strFlag As String = If(gSystemMode = 1, "子育て給付返金フラグ", "臨時給付返金フラグ")
        Return "(SELECT SUM(" & If(gSystemMode = 1, SQL_PAY_CHILD, SQL_PAY_FIXED) & ") FROM " & TableRecipient("個人情報") & " p" &
               " WHERE p.[世帯コード]=d.[世帯コード] AND p.[" & strFlag & "]='1')AS[返金額]"
    End Function

    Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click
        ' dPMode is written to 設定.Set1 and decides whether 印刷後処理 runs.
        dPMode = "1"
        Call Print()
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        dPMode = "0"
        Call Print()
    End Sub

    Private Sub cmd戻る_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all three calendar buttons, and sender picks the text box.
    ''' </summary>
    Private Sub cmdカレンダー_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdカレンダー終了.Click, cmdカレンダー開始.Click, cmdカレンダー発送日.Click
        Dim tmp_date As DateTime
        Dim frm As New frmカレンダー
        Dim txt日付 As TextBox
        If sender Is cmdカレンダー開始 Then
            txt日付 = txt日付開始
        ElseIf sender Is cmdカレンダー終了 Then
            txt日付 = txt日付終了
        Else
            txt日付 = txt発送日
        End If
        With frm
            ' The calendar opens on the current date only if the text parses.
            If C日付.TryParse(txt日付.Text, tmp_date) Then .選択日付 = tmp_date
            If .ShowDialog = DialogResult.OK Then
                txt日付.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub Print()
        Dim strTitle As String = Label1.Text

        ' Each check returns before anything is read or written.
        If Not C日付.TryParse(txt日付開始.Text, d開始日) OrElse Not C日付.TryParse(txt日付終了.Text, d終了日) Then
            Me.ShowErrorMessageCommon("入力された日付が正しくありません", strTitle, MessageBoxIcon.Hand)
            Return
        End If
        ' Equal dates are allowed and give a one-day period.
        If d開始日 > d終了日 Then
            Me.ShowErrorMessageCommon("期間の開始日が終了日より後です", strTitle, MessageBoxIcon.Hand)
            Return
        End If
        If Not chk2_1.Checked AndAlso Not chk2_2.Checked Then
            Me.ShowErrorMessageCommon("出力対象（支給対象）が選択されていません", strTitle, MessageBoxIcon.Hand)
            Return
        End If
        If fram発送日.Visible AndAlso Not C日付.TryParse(txt発送日.Text, d発送日) Then
            Me.ShowErrorMessageCommon("発送日が正しくありません", strTitle, MessageBoxIcon.Hand)
            Return
        End If
        If Not 条件チェック() Then Return

        ' The form is disabled while the data is built and re-enabled below, whichever branch
        ' runs.
        Me.Enabled = False
        Dim strエラー As String = String.Empty
        Dim lng件数 As Long = SetPrintData(strエラー)
        ' -1 with no message means OpenDataBase already showed its own, so nothing more is shown.
        If lng件数 < 0 Then
            If strエラー.Length > 0 Then Me.ShowErrorMessageDB("印刷データの作成中にエラーが発生しました。", strエラー, strTitle)
        ElseIf lng件数 = 0 Then
            Me.ShowErrorMessageCommon("出力対象のデータがありません", strTitle)
        Else
            If Isラベル Then
                Call PrintLabel(dPMode, wMDB, 帳票名, strTitle)
            Else
                Call ExecProc(wMDB & ".mdb", strTitle)
            End If
            ' Runs only on print, not preview, and its error text comes back through strエラー.
            If dPMode = "0" AndAlso Not 印刷後処理(strエラー) Then
                Me.ShowErrorMessageDB("発送日の登録中にエラーが発生しました。", strエラー, strTitle)
            End If
        End If
        job_msg.Text = ""
        job_bar.Value = 0
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' 印刷用データベースを雛形から作りなおし、設定 と帳票の行を書く。書いた行の数を返す(エラーなら-1)。
    ''' </summary>
    Private Function SetPrintData(ByRef strエラー As String) As Long
        job_bar.Value = 0
        job_msg.Text = "出力データ抽出中..."
        ' DoEvents lets the message paint before the query blocks.
        Application.DoEvents()

        Dim values As New List(Of Object)
        ' The builder fills values in the order of its ? marks.
        Dim strSQL As String = 印刷データSQL(values)
        Dim rs As ADODB.Recordset = Nothing
        If Not パラメータ付き実行(strSQL, rs, strエラー, values.ToArray) Then Return -1
        Dim lstRows As New List(Of Object())
        ' The recordset column names become the INSERT columns, so the SQL aliases must match the
        ' columns of 帳票表名.
        Dim strCols(rs.Fields.Count - 1) As String
        For i As Integer = 0 To strCols.Length - 1
            strCols(i) = rs.Fields(i).Name
        Next
        ' IndexOf gives -1 when a column is absent, and households are recorded only when both
        ' columns exist.
        Dim int国籍区分列 As Integer = Array.IndexOf(strCols, "国籍区分")
        Dim int世帯コード列 As Integer = Array.IndexOf(strCols, "世帯コード")
        ' Cleared on every run, so 発送日記録 sees only the last output, including one from a preview.
        m出力世帯.Clear()
        Do Until rs.EOF
            If int国籍区分列 >= 0 AndAlso int世帯コード列 >= 0 Then
                m出力世帯.Add(New Long() {GetDBInteger(rs.Fields(int国籍区分列).Value), GetDBLong(rs.Fields(int世帯コード列).Value)})
            End If
            Dim objRow(strCols.Length - 1) As Object
            For i As Integer = 0 To strCols.Length - 1
                objRow(i) = rs.Fields(i).Value
                ' 日付は和暦、郵便番号は 123-4567 の文字にして書く
                If TypeOf objRow(i) Is Date Then objRow(i) = C日付.和暦変換(CDate(objRow(i)), "gy年M月d日")
                ' e.g. 1234567 becomes "123-4567"; a value of 0 or a non-numeric value is left
                ' unchanged.
                If strCols(i) = "郵便番号" AndAlso Val(CDB.NullToSpace(objRow(i))) > 0 Then objRow(i) = Format(Val(objRow(i)), "000-0000")
                ' This runs before the barcode step, so a null postcode counts as Nothing there
                ' and no barcode is made.
                If IsDBNull(objRow(i)) Then objRow(i) = Nothing
            Next
            Dim intCBar As Integer = Array.IndexOf(strCols, "カスタマーバーコード")
            ' A report with カスタマーバーコード must also have 郵便番号, 住所1 and 住所2, as 宛先列SQL supplies.
            If intCBar >= 0 AndAlso objRow(Array.IndexOf(strCols, "郵便番号")) IsNot Nothing Then
                ' 住所2 is passed with a leading full-width space.
                objRow(intCBar) = CBar処理(objRow(Array.IndexOf(strCols, "郵便番号")), objRow(Array.IndexOf(strCols, "住所1")), "　" & objRow(Array.IndexOf(strCols, "住所2")))
            End If
            lstRows.Add(objRow)
            rs.MoveNext()
        Loop
        rs.Close()
        ' With no rows it returns before touching the print database, so no file is copied.
        If lstRows.Count = 0 Then Return 0

        ' 申請書印刷と同じく、毎回雛形(custom フォルダのものが優先)から写しなおす
        mdlACPrin.印刷テンプレート準備()
        wMDB = mdlACPrin.印刷DB名()
        Try
            ' Deleting and recopying from .org gives empty tables each run; a file error returns
            ' -1 with its message.
            If IO.File.Exists(wMDB & ".mdb") Then IO.File.Delete(wMDB & ".mdb")
            IO.File.Copy(wMDB & ".org", wMDB & ".mdb")
        Catch ex As Exception
            strエラー = ex.Message
            Return -1
        End Try
        If mdlACPrin.OpenDataBase() = False Then Return -1 ' メッセージは OpenDataBase が出す

        job_msg.Text = "印刷データ作成中..."
        job_bar.Maximum = lstRows.Count
        Application.DoEvents()
        Try
            ' All rows go in one transaction; on error it rolls back and rethrows to the outer
            ' Catch, which returns -1, and Finally closes the database in every case.
            gConElect.BeginTrans()
            Try
                印刷DB実行("INSERT INTO 設定 (Set1,Set2,Set3) VALUES (?,?,?)", dPMode, 帳票名, " ")
                ' e.g. three columns give "INSERT INTO [一覧] ([a],[b],[c]) VALUES (?,?,?)".
                Dim strInsert As String = "INSERT INTO [" & 帳票表名 & "] ([" & String.Join("],[", strCols) & "]) VALUES (" &
                                          String.Join(",", Enumerable.Repeat("?", strCols.Length)) & ")"
                For Each objRow As Object() In lstRows
                    印刷DB実行(strInsert, objRow)
                    job_bar.Value += 1
                Next
                gConElect.CommitTrans()
            Catch ex As Exception
                gConElect.RollbackTrans()
                Throw
            End Try
        Catch ex As Exception
            strエラー = ex.Message
            Return -1
        Finally
            mdlACPrin.CloseDataBase()
        End Try
        Return lstRows.Count
    End Function

    ''' <summary>
    ''' 出力した世帯(m出力世帯)の給付情報に通知書の発送日(str日付列)を記録し、処理履歴を残す。通知書の画面が 印刷後処理 で呼ぶ。
    ''' </summary>
    Protected Function 発送日記録(ByVal str日付列 As String, ByRef strメッセージ As String) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        ' One transaction covers every household: the first failed update or history insert stops
        ' the loop, and everything is rolled back.
        If Not gobjDB.DbBeginTrans() Then
            strメッセージ = gobjDB.エラー内容
            Return False
        End If
        Dim b As Boolean = True
        For Each lngKey() As Long In m出力世帯
            ' 国籍区分 is converted back to Integer from the Long pair stored by SetPrintData.
            b = パラメータ付き実行("UPDATE " & TableAccept("定額給付情報") & " SET [" & str日付列 & "]=?" &
                                   " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strメッセージ,
                                   d発送日, gSystemMode, CInt(lngKey(0)), lngKey(1))
            If b Then
                b = gobjHistory.InsertHistoryProvision(gSystemMode, CInt(lngKey(0)), lngKey(1), HistoryAction.UPDATE)
                If Not b Then strメッセージ = gobjHistory.ErrorMessage
            End If
            If Not b Then Exit For
        Next
        If b Then
            b = gobjDB.DbCommitTrans()
            If Not b Then strメッセージ = gobjDB.エラー内容
        End If
        ' Also rolls back when the commit itself fails.
        If Not b Then gobjDB.DbRollbackTrans()
        Return b
    End Function

    Protected Overrides Sub SetModeImage()
        Dim imgButton As Image = My.Resources.臨時画面戻るボタン背景
        Dim imgCalendar As Image = My.Resources.臨時画面ボタン120_30非選択
        ' Any mode other than 0 uses the 子育て images.
        If mdlメイン.gSystemMode <> 0 Then
            imgButton = My.Resources.子育て画面戻るボタン背景
            imgCalendar = My.Resources.子育て画面ボタン120_30非選択
        End If
        For Each btn As Button In {cmdPreview, cmdPrint, cmd戻る}
            btn.BackgroundImage = imgButton
        Next
        For Each btn As Button In {cmdカレンダー開始, cmdカレンダー終了, cmdカレンダー発送日}
            btn.BackgroundImage = imgCalendar
        Next
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdカレンダー開始 = New System.Windows.Forms.Button
        Me.txt日付開始 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdカレンダー終了 = New System.Windows.Forms.Button
        Me.txt日付終了 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chk2_1 = New System.Windows.Forms.CheckBox
        Me.chk2_2 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk3_1 = New System.Windows.Forms.CheckBox
        Me.chk3_2 = New System.Windows.Forms.CheckBox
        Me.fram発送日 = New System.Windows.Forms.GroupBox
        Me.lbl発送日 = New System.Windows.Forms.Label
        Me.cmdカレンダー発送日 = New System.Windows.Forms.Button
        Me.txt発送日 = New System.Windows.Forms.TextBox
        Me.job_msg = New System.Windows.Forms.Label
        Me.job_bar = New System.Windows.Forms.ProgressBar
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.fram発送日.SuspendLayout()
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
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(10, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 29)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "期　　間"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdカレンダー開始
        '
        Me.cmdカレンダー開始.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー開始.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー開始.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー開始.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー開始.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー開始.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー開始.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー開始.Location = New System.Drawing.Point(159, 55)
        Me.cmdカレンダー開始.Name = "cmdカレンダー開始"
        Me.cmdカレンダー開始.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー開始.TabIndex = 2
        Me.cmdカレンダー開始.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー開始.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー開始.UseVisualStyleBackColor = False
        '
        'txt日付開始
        '
        Me.txt日付開始.BackColor = System.Drawing.Color.White
        Me.txt日付開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付開始.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付開始.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt日付開始.Location = New System.Drawing.Point(262, 61)
        Me.txt日付開始.MaxLength = 15
        Me.txt日付開始.Name = "txt日付開始"
        Me.txt日付開始.Size = New System.Drawing.Size(138, 23)
        Me.txt日付開始.TabIndex = 3
        Me.txt日付開始.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付開始.WordWrap = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(406, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "から"
        '
        'cmdカレンダー終了
        '
        Me.cmdカレンダー終了.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー終了.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー終了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー終了.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー終了.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー終了.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー終了.Location = New System.Drawing.Point(159, 100)
        Me.cmdカレンダー終了.Name = "cmdカレンダー終了"
        Me.cmdカレンダー終了.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー終了.TabIndex = 5
        Me.cmdカレンダー終了.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー終了.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー終了.UseVisualStyleBackColor = False
        '
        'txt日付終了
        '
        Me.txt日付終了.BackColor = System.Drawing.Color.White
        Me.txt日付終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付終了.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付終了.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt日付終了.Location = New System.Drawing.Point(261, 107)
        Me.txt日付終了.MaxLength = 15
        Me.txt日付終了.Name = "txt日付終了"
        Me.txt日付終了.Size = New System.Drawing.Size(138, 23)
        Me.txt日付終了.TabIndex = 6
        Me.txt日付終了.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付終了.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(406, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "まで"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(10, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 29)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "支給対象"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk2_1
        '
        Me.chk2_1.AutoSize = True
        Me.chk2_1.BackColor = System.Drawing.Color.Transparent
        Me.chk2_1.Checked = True
        Me.chk2_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_1.Location = New System.Drawing.Point(170, 150)
        Me.chk2_1.Name = "chk2_1"
        Me.chk2_1.Size = New System.Drawing.Size(95, 20)
        Me.chk2_1.TabIndex = 9
        Me.chk2_1.Text = "一般"
        Me.chk2_1.UseVisualStyleBackColor = False
        '
        'chk2_2
        '
        Me.chk2_2.AutoSize = True
        Me.chk2_2.BackColor = System.Drawing.Color.Transparent
        Me.chk2_2.Checked = True
        Me.chk2_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_2.Location = New System.Drawing.Point(300, 150)
        Me.chk2_2.Name = "chk2_2"
        Me.chk2_2.Size = New System.Drawing.Size(95, 20)
        Me.chk2_2.TabIndex = 10
        Me.chk2_2.Text = "外国人"
        Me.chk2_2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(10, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 29)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label5.Visible = False
        '
        'chk3_1
        '
        Me.chk3_1.AutoSize = True
        Me.chk3_1.BackColor = System.Drawing.Color.Transparent
        Me.chk3_1.Checked = True
        Me.chk3_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk3_1.Location = New System.Drawing.Point(170, 195)
        Me.chk3_1.Name = "chk3_1"
        Me.chk3_1.Size = New System.Drawing.Size(95, 20)
        Me.chk3_1.TabIndex = 12
        Me.chk3_1.Text = ""
        Me.chk3_1.UseVisualStyleBackColor = False
        Me.chk3_1.Visible = False
        '
        'chk3_2
        '
        Me.chk3_2.AutoSize = True
        Me.chk3_2.BackColor = System.Drawing.Color.Transparent
        Me.chk3_2.Checked = True
        Me.chk3_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk3_2.Location = New System.Drawing.Point(300, 195)
        Me.chk3_2.Name = "chk3_2"
        Me.chk3_2.Size = New System.Drawing.Size(95, 20)
        Me.chk3_2.TabIndex = 13
        Me.chk3_2.Text = ""
        Me.chk3_2.UseVisualStyleBackColor = False
        Me.chk3_2.Visible = False
        '
        'fram発送日
        '
        Me.fram発送日.Controls.Add(Me.txt発送日)
        Me.fram発送日.Controls.Add(Me.cmdカレンダー発送日)
        Me.fram発送日.Controls.Add(Me.lbl発送日)
        Me.fram発送日.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fram発送日.Location = New System.Drawing.Point(5, 225)
        Me.fram発送日.Name = "fram発送日"
        Me.fram発送日.Size = New System.Drawing.Size(360, 50)
        Me.fram発送日.TabIndex = 14
        Me.fram発送日.TabStop = False
        Me.fram発送日.Visible = False
        '
        'lbl発送日
        '
        Me.lbl発送日.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lbl発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl発送日.ForeColor = System.Drawing.Color.White
        Me.lbl発送日.Location = New System.Drawing.Point(13, 12)
        Me.lbl発送日.Name = "lbl発送日"
        Me.lbl発送日.Size = New System.Drawing.Size(88, 29)
        Me.lbl発送日.TabIndex = 0
        Me.lbl発送日.Text = "発送日"
        Me.lbl発送日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdカレンダー発送日
        '
        Me.cmdカレンダー発送日.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー発送日.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー発送日.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー発送日.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー発送日.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー発送日.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー発送日.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー発送日.Location = New System.Drawing.Point(107, 9)
        Me.cmdカレンダー発送日.Name = "cmdカレンダー発送日"
        Me.cmdカレンダー発送日.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー発送日.TabIndex = 1
        Me.cmdカレンダー発送日.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー発送日.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー発送日.UseVisualStyleBackColor = False
        '
        'txt発送日
        '
        Me.txt発送日.BackColor = System.Drawing.Color.White
        Me.txt発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt発送日.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt発送日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt発送日.Location = New System.Drawing.Point(209, 16)
        Me.txt発送日.MaxLength = 15
        Me.txt発送日.Name = "txt発送日"
        Me.txt発送日.Size = New System.Drawing.Size(138, 23)
        Me.txt発送日.TabIndex = 2
        Me.txt発送日.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt発送日.WordWrap = False
        '
        'job_msg
        '
        Me.job_msg.BackColor = System.Drawing.Color.Transparent
        Me.job_msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.job_msg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.job_msg.ForeColor = System.Drawing.Color.Black
        Me.job_msg.Location = New System.Drawing.Point(10, 290)
        Me.job_msg.Name = "job_msg"
        Me.job_msg.Size = New System.Drawing.Size(560, 23)
        Me.job_msg.TabIndex = 15
        '
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(10, 315)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(560, 16)
        Me.job_bar.TabIndex = 16
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.Color.White
        Me.cmdPreview.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPreview.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPreview.Image = My.Resources.Resources.プレビュー
        Me.cmdPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreview.Location = New System.Drawing.Point(70, 345)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(130, 45)
        Me.cmdPreview.TabIndex = 17
        Me.cmdPreview.Text = "　　ﾌﾟﾚﾋﾞｭｰ"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.White
        Me.cmdPrint.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPrint.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.プリンタ
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(220, 345)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(130, 45)
        Me.cmdPrint.TabIndex = 18
        Me.cmdPrint.Text = "    印刷"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(458, 345)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(111, 44)
        Me.cmd戻る.TabIndex = 19
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'frm帳票印刷ベース
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdカレンダー開始)
        Me.Controls.Add(Me.txt日付開始)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdカレンダー終了)
        Me.Controls.Add(Me.txt日付終了)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chk2_1)
        Me.Controls.Add(Me.chk2_2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chk3_1)
        Me.Controls.Add(Me.chk3_2)
        Me.Controls.Add(Me.fram発送日)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frm帳票印刷ベース"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.fram発送日.ResumeLayout(False)
        Me.fram発送日.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are hidden in the base form and shown only by screens that use them, e.g. 審査済一覧印刷.
    ''' </summary>
    Friend WithEvents chk3_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3_2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Hidden by default, and Print checks 発送日 only while it is visible.
    ''' </summary>
    Friend WithEvents fram発送日 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl発送日 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー発送日 As System.Windows.Forms.Button
    Friend WithEvents txt発送日 As System.Windows.Forms.TextBox
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Public WithEvents cmdPreview As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
End Class
