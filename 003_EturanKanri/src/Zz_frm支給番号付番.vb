' Assigns a 支給番号 to every 基本申請単位 read from the recipient table and writes it back in a single
' database transaction, either to the 個人情報 table or, when 基盤連携 is set, to d_S_ban_1/d_S_ban_2. On
' Load, the form reads the 自治体 name, which later selects the row filter of each UPDATE. 申請書単位情報抽出
' fills the shared mobjRecordSet, and 給付情報作成処理実行 turns its rows into the SikyuNo array and then
' issues one UPDATE per entry. When chkIdou is checked, the number is split by 異動先住所１.
Option Strict Off
Option Explicit On


Imports ADODB
Imports GrapeCity.Win.BaseGrid

''' <summary>
''' Batch numbering screen; the click handler runs the whole job while the back button is disabled.
''' </summary>
Public Class frm支給番号付番
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' Copied from gSystemMode when the form is constructed and used only to pick the extraction
    ''' filter. The UPDATE branches read mdlメイン.gSystemMode directly.
    ''' </summary>
    Private mSystemMode As mdlメイン.cモード = gSystemMode
    'レコードセット
    Protected mobjRecordSet As ADODB.Recordset = Nothing

    ''' <summary>
    ''' Rebuilt from scratch on every run. It holds one entry per extracted row, in the ORDER BY
    ''' 基本申請単位 sequence.
    ''' </summary>
    Private SikyuNo As p支給番号()
    Private dJititaiName As String = ""

    ''' <summary>
    ''' One computed number per row; 支給番号 stays 0 for rows whose 基本申請単位 is blank.
    ''' </summary>
    Public Structure p支給番号
        Dim 基本申請単位 As String
        Dim 異動先住所 As String
        Dim 支給番号 As Long
    End Structure

    Private Sub frm給付情報作成_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean

        Dim vSQL As String = ""

        vSQL = ""
        vSQL = vSQL & "SELECT"
        vSQL = vSQL & " 翻訳１"
        vSQL = vSQL & " FROM"
        vSQL = vSQL & " v項目名_自治体"
        vSQL = vSQL & " WHERE キー１ = 1"
        ' The loop keeps the 翻訳１ of the last row returned. No rows leaves the name empty, which
        ' disables the run button below.
        b = データ抽出(vSQL, mobjRecordSet, 30)
        If b = True Then
            With mobjRecordSet
                Do Until .EOF
                    dJititaiName = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    .MoveNext()
                Loop
            End With
            mobjRecordSet = Nothing
        End If
        If dJititaiName.Trim = "" Then
            ShowErrorMessageCommon("自治体情報が取得できませんでした", "自治体情報", MessageBoxIcon.Error)
            cmd給付情報作成.Enabled = False
        End If
    End Sub

    Private Sub frm給付情報作成_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        ' The button is enabled only here, so a form whose Load found no 自治体 name stays disabled.
        If gobjユーザー.IsＤＢ更新可 AndAlso dJititaiName.Trim <> "" Then
            cmd給付情報作成.Enabled = True
        End If

    End Sub

    Private Sub cmd戻る_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub cmd給付情報作成_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd給付情報作成.Click
        Dim b As Boolean
        Dim rMsg As String
        Dim r発送日 As String = ""
        rMsg = ""
        b = False

        If Not メッセージ表示_確認("支給番号付番処理を開始します。よろしいですか？", "") Then
            Exit Sub
        End If

        Me.cmd戻る.Enabled = False
        cmd給付情報作成.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents repaints the disabled buttons and the wait cursor before the long synchronous
        ' run starts.
        System.Windows.Forms.Application.DoEvents()  'ラベルの表示

        b = 給付情報作成処理実行(r発送日, rMsg)

        Me.cmd戻る.Enabled = True
        cmd給付情報作成.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' True means every UPDATE succeeded and the commit went through. Any failure has already
        ' been rolled back.
        If b = True Then
            メッセージ表示_情報("支給番号付番処理が終了しました", "")
        Else
            メッセージ表示_エラー("支給番号付番処理でエラーが発生しました", "")
        End If

    End Sub

    ''' <summary>
    ''' 給付情報作成処理実行時の処理
    ''' </summary>
    Private Function 給付情報作成処理実行(ByVal str発送日 As String, ByRef strメッセージ As String) As Boolean

        ' The result stays False when extraction returns no rows, so an empty target set reports
        ' the error message.
        Dim b As Boolean = False
        Dim num As Integer
        Dim i As Integer

        Dim gHON As String
        Dim s As String = ""
        Dim str異動先住所 As String
        Dim strエラー As String = ""

        Dim sai As Integer
        '給付対象者を取得
        If Not 申請書単位情報抽出(mSystemMode, chkIdou.Checked) Then
            strメッセージ = "給付対象世帯情報の取得でエラーが発生しました。"
            Exit Function
        End If

        With mobjRecordSet
            num = -1
            ' MoveFirst is guarded because calling it on an empty recordset would raise.
            If Not .EOF Then .MoveFirst()
            gHON = ""
            ReDim SikyuNo(-1)
            Do Until .EOF
                num = num + 1
                ReDim Preserve SikyuNo(num)
                SikyuNo(num).基本申請単位 = IIf(IsDBNull(.Fields("基本申請単位").Value), "", .Fields("基本申請単位").Value)
                If SikyuNo(num).基本申請単位.Trim <> "" Then
                    If chkIdou.Checked Then
                        SikyuNo(num).異動先住所 = IIf(IsDBNull(.Fields("異動先住所１").Value), "", .Fields("異動先住所１").Value)
                    Else
                        SikyuNo(num).異動先住所 = ""
                    End If

                    ' The counter resets whenever the unit changes. This relies on the query's
                    ' ORDER BY 基本申請単位, so that all address rows of one unit arrive consecutively.
                    If SikyuNo(num).基本申請単位 <> gHON Then
                        sai = 0
                    Else
                        sai += 1
                    End If
                    If chkIdou.Checked Then
                        ' The Long is filled from a string concatenation, converted at run time
                        ' under Option Strict Off. For example, unit 501 with two distinct
                        ' addresses yields 5010 and then 5011.
                        SikyuNo(num).支給番号 = SikyuNo(num).基本申請単位 & sai
                    Else
                        ' Without address splitting, the query groups by unit only, so each unit
                        ' appears once and its number equals the unit itself.
                        SikyuNo(num).支給番号 = SikyuNo(num).基本申請単位
                    End If

                    gHON = SikyuNo(num).基本申請単位
                End If
                job_msg.Text = "支給番号採番中(" & num + 1 & "件)..."
                System.Windows.Forms.Application.DoEvents()
                .MoveNext()
            Loop

        End With
        ' ReDim SikyuNo(-1) makes an empty array with upper bound -1, so this block runs only when
        ' at least one row was read.
        If SikyuNo.GetUpperBound(0) > -1 Then

            'ここでトランザクション開始
            b = gobjDB.DbBeginTrans()

            If Not b Then
                Call Me.ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", gobjDB.エラー内容, "再発送日登録", MessageBoxIcon.Error)
                Return False
            End If

            job_bar.Maximum = SikyuNo.GetUpperBound(0) + 1
            job_bar.Value = 0
            job_msg.Text = "支給番号登録中..."
            System.Windows.Forms.Application.DoEvents()

            For i = 0 To SikyuNo.GetUpperBound(0)
                str異動先住所 = Nothing
                If gobjIni情報.基盤連携 = False Then
                    ' Blank units are skipped only on this path. Skipped rows also do not advance
                    ' the progress bar.
                    If SikyuNo(i).基本申請単位.Trim = "" Then Continue For
                    s = ""
                    s = s & "UPDATE " & gobjDBRelate.TableRecipient("個人情報")
                    s = s & " SET "
                    If mdlメイン.gSystemMode = 0 Then

                        s = s & " 支給番号 = " & SikyuNo(i).支給番号
                        s = s & " WHERE"
                        s = s & " 基本申請単位 = " & SikyuNo(i).基本申請単位
                        ' The address is sent as a "?" parameter. Setting str異動先住所 is what later
                        ' routes the statement to パラメータ付き実行 instead of DbExecute.
                        If chkIdou.Checked AndAlso Trim(SikyuNo(i).異動先住所) <> "" Then
                            s = s & " AND 異動先住所１ = ? "
                            str異動先住所 = SikyuNo(i).異動先住所
                        End If
                        ' The 自治体 name read on Load picks the filter. "valviria" also updates rows
                        ' whose 続柄名 is 世帯主, and "braralia" widens the class set to include '3'.
                        Select Case dJititaiName
                            Case "valviria"
                                s = s & " AND (定額給付額区分 IN ('1','2') OR 続柄名 = '世帯主')"
                            Case "braralia"
                                s = s & " AND 定額給付額区分 IN ('1','2','3') "
                            Case Else
                                s = s & " AND 定額給付額区分 IN ('1','2') "
                        End Select
                    ElseIf mdlメイン.gSystemMode = 1 Then
                        s = s & " 支給番号子育 = " & SikyuNo(i).支給番号
                        s = s & " WHERE"
                        s = s & " 基本申請単位 = " & SikyuNo(i).基本申請単位
                        s = s & " AND 子育て給付金フラグ IN ('1','2') "

                    End If
                Else
                    s = ""

                    s = s & "UPDATE RQ.dbo.[Pecdai] "
                    s = s & " SET "
                    If mdlメイン.gSystemMode = 0 Then
                        s = s & " d_S_ban_2 = '" & SikyuNo(i).支給番号 & "' "
                        s = s & " WHERE"
                        s = s & " d_setai = '" & SikyuNo(i).基本申請単位 & "' "
                        ' This condition narrows the update to the relocation address of the
                        ' entry.
                        If chkIdou.Checked AndAlso Trim(SikyuNo(i).異動先住所) <> "" Then
                            ' On this path the address is inlined with single quotes doubled, so
                            ' str異動先住所 stays Nothing and DbExecute is used.
                            s = s & " AND d_Mad1 = '" & Replace(SikyuNo(i).異動先住所, "'", "''") & "' "
                        End If
                        Select Case dJititaiName
                            Case "valviria"
                                s = s & " AND (d_RQ IN ('1','2') OR d_zokcd = '01')"
                            Case "braralia"
                                s = s & " AND d_RQ IN ('1','2','3') "
                            Case Else
                                s = s & " AND d_RQ IN ('1','2') "
                        End Select
                    ElseIf mdlメイン.gSystemMode = 1 Then
                        s = s & " d_S_ban_1 = '" & SikyuNo(i).支給番号 & "' "
                        s = s & " WHERE"
                        s = s & " d_Resh = '" & SikyuNo(i).基本申請単位 & "' "
                        s = s & " AND d_CC IN ('1','2') "

                    End If

                End If
                ' str異動先住所 is reset to Nothing at the top of each iteration, so a parameter from a
                ' previous row never leaks into the next statement.
                If str異動先住所 Is Nothing Then
                    b = gobjDB.DbExecute(s, 60)
                    strエラー = gobjDB.エラー内容
                Else
                    b = パラメータ付き実行(s, Nothing, strエラー, str異動先住所)
                End If
                If Not b Then
                    Call Me.ShowErrorMessageDB("登録中にエラーが発生しました。", strエラー, "支給番号登録", MessageBoxIcon.Error)
                    ' The first failure stops the loop with b False, which leads to the rollback
                    ' below.
                    Exit For
                End If
                ' This guard keeps Value from exceeding Maximum, which would otherwise throw.
                If job_bar.Value < job_bar.Maximum Then
                    job_bar.Value = job_bar.Value + 1
                    job_msg.Text = "支給番号登録中...(" & job_bar.Value & "/" & job_bar.Maximum & ")"
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next

            ' The commit is attempted only if every UPDATE succeeded. A failed commit also falls
            ' through to the rollback.
            If b Then
                b = gobjDB.DbCommitTrans()
                If Not b Then
                    Call Me.ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "シーケンス番号登録", MessageBoxIcon.Error)
                End If
            End If
            If b = False Then
                gobjDB.DbRollbackTrans()
            End If

        End If
        Return b

    End Function

    Protected Overrides Sub SetModeImage()
        ' Outside mode 0 the checkbox is cleared as well as hidden, so address splitting can never
        ' apply in 子育て mode.
        If mdlメイン.gSystemMode = 0 Then
            chkIdou.Visible = True
            cmd給付情報作成.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            chkIdou.Checked = False
            chkIdou.Visible = False
            cmd給付情報作成.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

    ''' <summary>
    ''' 基本申請世帯単位を取得する
    ''' </summary>
    Private Function 申請書単位情報抽出(ByVal 給付種別 As mdlメイン.cモード, p異動分割 As Boolean) As Boolean
        ' Returns one row per distinct unit, or per unit and 異動先住所１ when p異動分割 is set. The rows go
        ' into mobjRecordSet for the caller to walk, and the query is allowed a one-hour timeout.
        Dim strSQL As String = String.Empty
        strSQL = "SELECT "
        If p異動分割 = True Then
            strSQL = strSQL & " 基本申請単位, 異動先住所１ "
        Else
            strSQL = strSQL & " 基本申請単位 "
        End If
        strSQL = strSQL & " FROM " & gobjDBRelate.TableRecipient("個人情報")
        strSQL = strSQL & " WHERE "
        Select Case 給付種別
            Case mdlメイン.cモード.c定額
                strSQL = strSQL & " (定額給付額区分 IN ('1','2'))"
            Case mdlメイン.cモード.c子育て
                strSQL = strSQL & " (子育て給付金フラグ IN ('1','2'))"
        End Select
        If p異動分割 Then
            strSQL = strSQL & " GROUP BY 基本申請単位, 異動先住所１ "
        Else
            strSQL = strSQL & " GROUP BY 基本申請単位 "
        End If
        strSQL = strSQL & " ORDER BY 基本申請単位 "


        Return データ抽出(strSQL, mobjRecordSet, 60 * 60)
    End Function

    ''' <summary>
    ''' レコードセットを取得する
    ''' </summary>
    ''' <param name="strSql">取得するデータのＳｅｌｅｃｔ文</param>
    ''' <param name="objRecordSet">レコードセット</param>
    Friend Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset, _
                         Optional ByVal intCommandTimeout As Integer = 30) As Boolean

        データ抽出 = False
        ' Delegates to RsSelect, which fills the caller's recordset through the ByRef parameter
        ' and reports success as the return value.
        With gobjDB
            データ抽出 = .RsSelect(strSql, objRecordSet, intCommandTimeout)
        End With
    End Function

End Class
