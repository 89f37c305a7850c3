' Main menu form that opens each function's screen. On load it sets its title, mode labels and one
' button caption from gSystemMode. It then reads on/off switch rows from 項目名 through the v項目名_詳細設定
' view, inserting any missing switch with a default of '0', to enable or disable the reception and
' review buttons. setButtonUsable then applies ini and user restrictions on top. autoShowWindow
' finally opens individual reception for a person number given to the constructor and closes the
' menu. mPersonNumber links the constructor, autoShowWindow and cmd個別受付_Click, with Long.MinValue
' meaning that no person was given.
Imports EturanKanri.mdlメイン
Public Class frmメインメニュー
    Inherits frmベース


    '--------------------
    'メニュー処理への受渡し
    'NULLも有り得る値を想定　→　Nothingもあり得る
    '　　　　　　　　　　　→　明示的に判別出来るよう
    '　　　　　　　　　　　　　Null状態である事を示す
    '　　　　　　　　　　　　　ほどほどの値を初期値として設定
    '--------------------
    Dim mPersonNumber As Long

    '-------------------------------------------
    ' subnew
    '
    '
    ' 本ForminitializeComponent()直後に実行されます。

    Public Sub New()
        ' Default値の設定
        Me.New(Long.MinValue)
    End Sub

    ''' <summary>
    ''' Stores the person number that autoShowWindow acts on. The parameterless constructor passes
    ''' Long.MinValue, which autoShowWindow and cmd個別受付_Click treat as no person. Any other value,
    ''' e.g. 12345, makes the menu open individual reception for that person as soon as it loads and
    ''' then close itself.
    ''' </summary>
    Public Sub New(ByVal lngPersonNumber As Long)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        mPersonNumber = lngPersonNumber

    End Sub

    '-------------------------------------------
    ' Form_Load
    '
    '
    ' 本Formの初期化を行う。

    Private Sub Form_Load(
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        Me.Icon = My.Resources.画面アイコン

        ' The menu always starts on the first tab page, whatever page was selected in the
        ' designer.
        TabMenu.SelectedIndex = 0

        ' The title follows gSystemMode: 0 and 1 get their fixed titles, and any other value falls
        ' back to the application's product name.
        Select Case gSystemMode
            Case 0  '臨時
                Me.Text = "臨時福祉給付金 管理メニュー"
            Case 1  '子育て
                Me.Text = "子育て世帯臨時特例給付金 管理メニュー"
            Case Else
                Me.Text = Application.ProductName
        End Select

        ' Exactly one mode label is shown when the mode is 0 or 1; for any other mode both labels
        ' are hidden.
        Me.lblSystemMode0.Visible = (gSystemMode = 0)
        Me.lblSystemMode1.Visible = (gSystemMode = 1)

        ' Prefixes the designer caption of cmd給付情報作成 with the mode name and a line break. For
        ' example, mode 1 puts the 子育て name on the first line and the original caption on the
        ' second; other modes leave the caption as designed.
        Select Case gSystemMode
            Case 0  '臨時
                Me.cmd給付情報作成.Text = "臨時福祉給付金" & vbCrLf & Me.cmd給付情報作成.Text
            Case 1  '子育て
                Me.cmd給付情報作成.Text = "子育て世帯臨時特例給付金" & vbCrLf & Me.cmd給付情報作成.Text
        End Select

        ' The order matters. The database switches set the reception and review buttons first,
        ' setButtonUsable then applies ini and user restrictions over them, and autoShowWindow
        ' runs last so that any button it clicks already has its final state.
        Call 受付関連機能設定(True)

        setButtonUsable()

        autoShowWindow()

    End Sub

    ''' <summary>
    ''' Each switch follows the same steps: select the row, and treat a failed query or an empty
    ''' result as missing. A missing row gets a default row inserted inside a transaction, and its
    ''' buttons are disabled. When the row exists, 属性１ "0" disables the button pair, "1" enables it,
    ''' and any other value leaves the buttons as they were. With pチェック False only keys 091, 092 and
    ''' 093 are handled; the only call here passes True.
    ''' </summary>
    Private Sub 受付関連機能設定(Optional ByVal pチェック As Boolean = False)

        Dim wSQLstring As String

        Dim wDBWork As C管理ベース

        Dim wRecordSet As ADODB.Recordset

        Dim wRetCode As Boolean

        ' One C管理ベース instance runs all the selects and inserts, while begin, commit and rollback
        ' are called on the global gobjDB.
        wDBWork = New C管理ベース

        wRecordSet = Nothing

        wRetCode = False


        ' Only when checking: make sure the header row (type 00, key 41) exists in 項目名, then
        ' handle switch 101.
        If pチェック = True Then
            '----------------------------------------------------
            '項目名が未登録なら登録する。
            wSQLstring = ""
            wSQLstring = wSQLstring & "SELECT"
            wSQLstring = wSQLstring & " 項目種別コード,キー１,翻訳１,属性１"
            wSQLstring = wSQLstring & " FROM"
            wSQLstring = wSQLstring & " 項目名"
            wSQLstring = wSQLstring & " WHERE "
            wSQLstring = wSQLstring & " 項目種別コード = '00'"
            wSQLstring = wSQLstring & " AND "
            wSQLstring = wSQLstring & " キー１ = '41'"

            ' データ抽出 returns False when the query fails. Together with the EOF test below, a final
            ' wRetCode of False means the row has to be inserted.
            wRetCode = wDBWork.データ抽出(wSQLstring, wRecordSet, 30)

            If wRetCode = True Then
                With wRecordSet
                    If .EOF = True Then
                        wRetCode = False
                    End If
                End With
            End If

            If wRetCode = False Then
                'データ件数０は　レコードが無いと同じ
                wRetCode = gobjDB.DbBeginTrans()
                ' If the transaction cannot start, the error is shown and nothing is inserted for
                ' this key.
                If wRetCode = False Then
                    '------------------------------------------------
                    'エラー通知関連の内容取得
                    '------------------------------------------------
                    'DBエラーなら共通エラーハンドラ
                    ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定", _
                                           MessageBoxIcon.Error)
                Else

                'データが無ければ登録してしまう。
                wSQLstring = ""
                ' The header row is inserted without 属性１, unlike the switch rows further down.
                wSQLstring = wSQLstring & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１)"
                wSQLstring = wSQLstring & " VALUES ( '00','41','0','詳細設定')"

                ' The result of SQL実行 is not read, so wRetCode still holds True from DbBeginTrans
                ' and the commit below is attempted after every insert.
                wDBWork.SQL実行(wSQLstring, 30)

                If wRetCode = True Then
                    wRetCode = gobjDB.DbCommitTrans()
                    If wRetCode = False Then
                        '------------------------------------------------
                        'エラー通知関連の内容取得
                        '------------------------------------------------
                        'DBエラーなら共通エラーハンドラ
                        ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                               gobjDB.エラー内容, _
                                               "受付関連機能設定録", _
                                               MessageBoxIcon.Error)
                    End If
                End If
                ' Rollback runs only after a failed commit. Its result overwrites wRetCode, but
                ' the next select reassigns wRetCode before anything reads it.
                If wRetCode = False Then
                    wRetCode = gobjDB.DbRollbackTrans()
                End If
                End If
            End If

            ' Switch 101 is read through the view by キー１ alone.
            wSQLstring = ""
            wSQLstring = wSQLstring & "SELECT"
            wSQLstring = wSQLstring & " キー１,翻訳１,属性１"
            wSQLstring = wSQLstring & " FROM"
            wSQLstring = wSQLstring & " v項目名_詳細設定"
            wSQLstring = wSQLstring & " WHERE "
            wSQLstring = wSQLstring & " キー１ = '101'"

            wRetCode = wDBWork.データ抽出(wSQLstring, wRecordSet, 30)

            If wRetCode = True Then
                With wRecordSet
                    If .EOF = True Then
                        wRetCode = False
                    End If
                End With
            End If

            If wRetCode = False Then
                wRetCode = gobjDB.DbBeginTrans()
                If wRetCode = False Then
                    '------------------------------------------------
                    'エラー通知関連の内容取得
                    '------------------------------------------------
                    'DBエラーなら共通エラーハンドラ
                    ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定", _
                                           MessageBoxIcon.Error)
                Else

                'データが無ければ登録してしまう。
                wSQLstring = ""
                ' The new 101 row stores 属性１ '0', so a first run leaves the switch off. The branch
                ' below disables both reception buttons whether or not the insert succeeded, and
                ' the next start reads the row back through Case "0".
                wSQLstring = wSQLstring & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
                wSQLstring = wSQLstring & " VALUES ( '41','101','0','支給区分選択','0')"

                wDBWork.SQL実行(wSQLstring, 30)

                If wRetCode = True Then
                    wRetCode = gobjDB.DbCommitTrans()
                    If wRetCode = False Then
                        '------------------------------------------------
                        'エラー通知関連の内容取得
                        '------------------------------------------------
                        'DBエラーなら共通エラーハンドラ
                        ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                               gobjDB.エラー内容, _
                                               "受付関連機能設定録", _
                                               MessageBoxIcon.Error)
                    End If
                End If
                If wRetCode = False Then
                    wRetCode = gobjDB.DbRollbackTrans()
                End If
                End If

                '全支給の場合、給付支給選択の機能はＳＫＩＰ
                '再初期化してるなら、選択支給のデータも消えてる
                cmd個別受付.Enabled = False
                cmd受付一括.Enabled = False
            Else
                With wRecordSet
                    ' NullToSpace keeps a NULL 属性１ from failing at ToString; only the exact
                    ' strings "0" and "1" change the buttons.
                    Select Case CDB.NullToSpace(.Fields("属性１").Value).ToString
                        Case "0"
                            cmd個別受付.Enabled = False
                            cmd受付一括.Enabled = False
                        Case "1"
                            cmd個別受付.Enabled = True
                            cmd受付一括.Enabled = True
                    End Select
                End With
            End If
        End If

        ' Runs whether or not pチェック is set. Switch 091 controls the same two reception buttons as
        ' 101, so its result replaces the one from 101. For example, 101 = "1" with 091 = "0"
        ' leaves both buttons disabled.
        wSQLstring = ""
        wSQLstring = wSQLstring & "SELECT"
        wSQLstring = wSQLstring & " キー１,翻訳１,属性１"
        wSQLstring = wSQLstring & " FROM"
        wSQLstring = wSQLstring & " v項目名_詳細設定"
        wSQLstring = wSQLstring & " WHERE "
        wSQLstring = wSQLstring & " キー１ = '091'"

        wRetCode = wDBWork.データ抽出(wSQLstring, wRecordSet, 30)

        If wRetCode = True Then
            With wRecordSet
                If .EOF = True Then
                    wRetCode = False
                End If
            End With
        End If

        If wRetCode = False Then
            wRetCode = gobjDB.DbBeginTrans()
            If wRetCode = False Then
                '------------------------------------------------
                'エラー通知関連の内容取得
                '------------------------------------------------
                'DBエラーなら共通エラーハンドラ
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定", _
                                       MessageBoxIcon.Error)
            Else

            'データが無ければ登録してしまう。
            wSQLstring = ""
            ' The default for 091 is also '0', so the reception buttons stay disabled until the
            ' stored value is changed to '1'.
            wSQLstring = wSQLstring & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            wSQLstring = wSQLstring & " VALUES ( '41','091','0','機能使用_受付','0')"

            wDBWork.SQL実行(wSQLstring, 30)

            If wRetCode = True Then
                wRetCode = gobjDB.DbCommitTrans()
                If wRetCode = False Then
                    '------------------------------------------------
                    'エラー通知関連の内容取得
                    '------------------------------------------------
                    'DBエラーなら共通エラーハンドラ
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定録", _
                                           MessageBoxIcon.Error)
                End If
            End If
            If wRetCode = False Then
                wRetCode = gobjDB.DbRollbackTrans()
            End If
            End If

            '初期値
            cmd個別受付.Enabled = False
            ' The branch was chosen by the earlier select, so the buttons are disabled here even
            ' when the insert or its transaction failed.
            cmd受付一括.Enabled = False
        Else
            With wRecordSet
                Select Case CDB.NullToSpace(.Fields("属性１").Value).ToString
                    Case "0"
                        cmd個別受付.Enabled = False
                        cmd受付一括.Enabled = False
                    Case "1"
                        cmd個別受付.Enabled = True
                        cmd受付一括.Enabled = True
                End Select
            End With
        End If

        ' Switch 092 drives only the single and bulk review-OK buttons.
        wSQLstring = ""
        wSQLstring = wSQLstring & "SELECT"
        wSQLstring = wSQLstring & " キー１,翻訳１,属性１"
        wSQLstring = wSQLstring & " FROM"
        wSQLstring = wSQLstring & " v項目名_詳細設定"
        wSQLstring = wSQLstring & " WHERE "
        wSQLstring = wSQLstring & " キー１ = '092'"

        wRetCode = wDBWork.データ抽出(wSQLstring, wRecordSet, 30)

        If wRetCode = True Then
            With wRecordSet
                If .EOF = True Then
                    wRetCode = False
                End If
            End With
        End If

        If wRetCode = False Then
            wRetCode = gobjDB.DbBeginTrans()
            If wRetCode = False Then
                '------------------------------------------------
                'エラー通知関連の内容取得
                '------------------------------------------------
                'DBエラーなら共通エラーハンドラ
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定録", _
                                       MessageBoxIcon.Error)
            Else

            'データが無ければ登録してしまう。
            wSQLstring = ""
            wSQLstring = wSQLstring & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            wSQLstring = wSQLstring & " VALUES ( '41','092','0','機能使用_審査OK','0')"

            wDBWork.SQL実行(wSQLstring, 30)

            If wRetCode = True Then
                wRetCode = gobjDB.DbCommitTrans()
                If wRetCode = False Then
                    '------------------------------------------------
                    'エラー通知関連の内容取得
                    '------------------------------------------------
                    'DBエラーなら共通エラーハンドラ
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定", _
                                           MessageBoxIcon.Error)
                End If
            End If
            If wRetCode = False Then
                wRetCode = gobjDB.DbRollbackTrans()
            End If
            End If

            '初期値
            cmd審査OK.Enabled = False
            cmd審査OK一括.Enabled = False
        Else
            With wRecordSet
                Select Case CDB.NullToSpace(.Fields("属性１").Value).ToString
                    Case "0"
                        cmd審査OK.Enabled = False
                        cmd審査OK一括.Enabled = False
                    Case "1"
                        cmd審査OK.Enabled = True
                        cmd審査OK一括.Enabled = True
                End Select
            End With
        End If

        ' Switch 093 drives only the review-NG buttons, with the same insert-if-missing steps as
        ' 091 and 092.
        wSQLstring = ""
        wSQLstring = wSQLstring & "SELECT"
        wSQLstring = wSQLstring & " キー１,翻訳１,属性１"
        wSQLstring = wSQLstring & " FROM"
        wSQLstring = wSQLstring & " v項目名_詳細設定"
        wSQLstring = wSQLstring & " WHERE "
        wSQLstring = wSQLstring & " キー１ = '093'"

        wRetCode = wDBWork.データ抽出(wSQLstring, wRecordSet, 30)

        If wRetCode = True Then
            With wRecordSet
                If .EOF = True Then
                    wRetCode = False
                End If
            End With
        End If

        If wRetCode = False Then
            wRetCode = gobjDB.DbBeginTrans()
            If wRetCode = False Then
                '------------------------------------------------
                'エラー通知関連の内容取得
                '------------------------------------------------
                'DBエラーなら共通エラーハンドラ
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定録", _
                                       MessageBoxIcon.Error)
            Else

            'データが無ければ登録してしまう。
            wSQLstring = ""
            wSQLstring = wSQLstring & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            wSQLstring = wSQLstring & " VALUES ( '41','093','0','機能使用_審査NG','0')"

            wDBWork.SQL実行(wSQLstring, 30)

            If wRetCode = True Then
                wRetCode = gobjDB.DbCommitTrans()
                If wRetCode = False Then
                    '------------------------------------------------
                    'エラー通知関連の内容取得
                    '------------------------------------------------
                    'DBエラーなら共通エラーハンドラ
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定", _
                                           MessageBoxIcon.Error)
                End If
            End If
            If wRetCode = False Then
                wRetCode = gobjDB.DbRollbackTrans()
            End If
            End If

            '初期値
            cmd審査NG.Enabled = False
            cmd審査NG一括.Enabled = False
        Else
            With wRecordSet
                Select Case CDB.NullToSpace(.Fields("属性１").Value).ToString
                    Case "0"
                        cmd審査NG.Enabled = False
                        cmd審査NG一括.Enabled = False
                    Case "1"
                        cmd審査NG.Enabled = True
                        cmd審査NG一括.Enabled = True
                End Select
            End With
        End If


        ' Only the recordset held after the last (093) select is closed here, because every select
        ' reused the same variable.
        wRecordSet.Close()

    End Sub

    '------------------------------------------
    ' autoShowWindow()
    '
    ' 内容
    '   引数の存在する場合、
    '   該当個人へスムーズにデータを渡す
    ' 
    '   ※現在「戻る」処理は無い為入力された
    '   　人の入力が終わり次第メニューに戻らず
    '   　「閉じる」処理が実行されるべき
    ' 
    ' 計画(案)
    ' 　・mPersonNumberに個人番号が入っている
    '   ・受付ボタンを実行する
    '
    
    Private Sub autoShowWindow()
        Dim wAutoShow As Boolean

        ' Long.MinValue is the no-person value set by the parameterless constructor. Any other
        ' value, including 0, takes the automatic path.
        wAutoShow = Not mPersonNumber = Long.MinValue

        ' cmd個別受付_Click reads mPersonNumber, so the click has to happen before the reset below.
        If wAutoShow Then
            '受付処理
            cmd個別受付.PerformClick()

        End If

        ' The reset comes after the click so that later manual presses of 個別受付 open the form with
        ' Long.MinValue instead of the number that was handed over.
        mPersonNumber = Long.MinValue

        If wAutoShow Then
            ' Closes the menu through the 終了 button once the automatic reception has been started.
            ' For example, New(12345) leads to frm個別受付(12345) being passed to ShowForm, and then
            ' Me.Close runs.
            Call cmd終了.PerformClick()
        End If

    End Sub
    '-----------------------------------------
    '  setButtonUsable
    '　説明　メニューボタンの使用可不可
    Private Sub setButtonUsable()
        'データ連携　基盤連携の場合はホスト、口座機能を使わない
        If gobjIni情報.基盤連携 Then
            ' With 基盤連携 set, the three host and list import buttons are hidden rather than
            ' disabled.
            cmdホストデータ取り込み.Visible = False
            cmd異動データ取り込み.Visible = False
            cmd名簿データ個別更新.Visible = False
        End If

        With gobjユーザー
            ' Because this runs after 受付関連機能設定, the restriction overrides an enabled switch for
            ' 受付一括, 審査OK一括 and 審査NG一括. cmd個別受付, cmd審査OK and cmd審査NG are not listed here and keep
            ' the state set from the switches.
            If .Is情報参照制限あり Then
                '情報参照制限ありの場合、関連するボタンをすべてDisableする
                cmd再発行.Enabled = False
                cmd履歴参照.Enabled = False
                cmd返戻一括.Enabled = False
                cmd申請勧奨不達一括.Enabled = False
                cmd受付一括.Enabled = False
                cmd審査OK一括.Enabled = False
                cmd審査NG一括.Enabled = False
                cmd再発行一括.Enabled = False
                cmd画像受付.Enabled = False
                cmd受付日等修正一括.Enabled = False

                cmd住基口座データ取り込み.Enabled = False              'データ連携
                cmd支給番号付番.Enabled = False
                cmd給付情報作成.Enabled = False
                cmd給付情報個別更新.Enabled = False
                cmd給付情報一括更新.Enabled = False
                cmd給付情報全更新.Enabled = False
                cmdホストデータ取り込み.Enabled = False
                cmd異動データ取り込み.Enabled = False
                cmd名簿データ個別更新.Enabled = False

                cmd受付状況一覧.Enabled = False             '帳票出力
                cmd受付状況詳細.Enabled = False
                cmd申請書印刷.Enabled = False
                cmd交付決定書印刷.Enabled = False
                cmd支給状況印刷.Enabled = False
                cmd宛名ラベル印刷.Enabled = False
                cmd給付対象者印刷.Enabled = False
                cmd振込データ出力.Enabled = False
                cmd審査済一覧.Enabled = False
                cmd勧奨通知印刷.Enabled = False
                cmd返金依頼印刷.Enabled = False
                cmd返金受領印刷.Enabled = False
                cmd引抜き対象者印刷.Enabled = False
                cmd変更印刷.Enabled = False

                ' Master registration buttons, including 詳細設定, are disabled under the restriction.
                cmd銀行マスタ.Enabled = False               'マスター登録
                cmd項目名登録.Enabled = False
                cmd詳細設定.Enabled = False


            End If


        End With


    End Sub
    '-------------------------------------------
    ' cmd終了_Click
    '
    '
    ' 本Formの解放を行う。

    Private Sub cmd終了_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd終了.Click

        ' This is also the exit path that autoShowWindow takes after an automatic reception.
        Me.Close()

    End Sub

    '-------------------------------------------
    ' cmd項目名登録_Click
    '
    '
    ' 項目名登録Formの表示を行う。

    Private Sub cmd項目名登録_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd項目名登録.Click

        ' This handler and each one below build a new form instance on every click and hand it to
        ' ShowForm; the menu keeps no reference to it.
        Dim w項目名登録 As New frm項目名登録()

        ShowForm(w項目名登録)

    End Sub

    '-------------------------------------------
    ' cmd住基口座データ取り込み_Click
    '
    '
    ' 住基口座データ取り込みFormの表示を行う。

    Private Sub cmd住基口座データ取り込み_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd住基口座データ取り込み.Click

        ' Opens the account import form fixed to the 日本人 value of C選挙人台帳管理.国籍区分enum.
        Dim w選挙人台帳登録 As New frm口座情報取り込み(C選挙人台帳管理.国籍区分enum.日本人)

        ShowForm(w選挙人台帳登録)

    End Sub

    '-------------------------------------------
    ' cmdホストデータ取り込み_Click
    '
    '
    ' ホストデータ取り込みFormの表示を行う。

    Private Sub cmdホストデータ取り込み_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdホストデータ取り込み.Click

        ' The host import and the 異動 import share frmホストデータ取り込み; only the data-kind enum differs
        ' (住基データ here, 住基異動データ in the next handler).
        Dim wホストデータ取り込み As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基データ)

        ShowForm(wホストデータ取り込み)

    End Sub

    '-------------------------------------------
    ' cmd異動データ取り込み_Click
    '
    '
    ' ホストデータ取り込みFormの表示を行う。

    Private Sub cmd異動データ取り込み_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd異動データ取り込み.Click

        Dim wホストデータ取り込み As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基異動データ)

        ShowForm(wホストデータ取り込み)

    End Sub

    '-------------------------------------------
    ' cmd名簿データ個別更新_Click
    '
    '
    ' 名簿データ個別更新Formの表示を行う。

    Private Sub cmd名簿データ個別更新_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd名簿データ個別更新.Click

        Dim w名簿データ個別更新 As New frm名簿データ個別更新

        ShowForm(w名簿データ個別更新)

    End Sub

    '-------------------------------------------
    ' cmd個別受付_Click
    '
    '
    ' 個別受付Formの表示を行う。

    Private Sub cmd個別受付_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd個別受付.Click

        ' Passes on mPersonNumber: the handed-over number on the automatic path, otherwise
        ' Long.MinValue.
        Dim w個別受付 As New frm個別受付(mPersonNumber)

        ShowForm(w個別受付)

    End Sub

    '-------------------------------------------
    ' cmd受付状況印刷_Click
    '
    '
    ' 受付状況印刷Formの表示を行う。

    Private Sub cmd受付状況印刷_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd受付状況一覧.Click

        ' The handler's name differs from its button; it is wired to cmd受付状況一覧.
        Dim w受付状況印刷 As New frm受付状況印刷

        ShowForm(w受付状況印刷)

    End Sub

    '-------------------------------------------
    ' cmd申請書印刷_Click
    '
    '
    ' 申請書印刷Formの表示を行う。

    Private Sub cmd申請書印刷_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd申請書印刷.Click

        Dim w申請書印刷 As New frm申請書印刷

        ShowForm(w申請書印刷)

    End Sub

    '-------------------------------------------
    ' cmd交付決定書印刷_Click
    '
    '
    ' 交付決定書印刷Formの表示を行う。

    Private Sub cmd交付決定書印刷_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd交付決定書印刷.Click

        Dim w交付決定書印刷 As New frm交付決定書印刷

        ShowForm(w交付決定書印刷)

    End Sub

    '-------------------------------------------
    ' cmd支給状況印刷_Click
    '
    '
    ' 支給状況印刷Formの表示を行う。

    Private Sub cmd支給状況印刷_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd支給状況印刷.Click

        Dim w支給状況印刷 As New frm支給状況印刷

        ShowForm(w支給状況印刷)

    End Sub

    '-------------------------------------------
    ' cmd宛名ラベル印刷_Click
    '
    '
    ' 宛名ラベル印刷Formの表示を行う。

    Private Sub cmd宛名ラベル印刷_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd宛名ラベル印刷.Click

        Dim w宛名ラベル印刷 As New frm宛名ラベル印刷

        ShowForm(w宛名ラベル印刷)

    End Sub

    '-------------------------------------------
    ' cmd審査OK_Click
    '
    '
    ' 審査OKの表示を行う。

    Private Sub cmd審査OK_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd審査OK.Click

        Dim w審査OK As New frm審査OK

        ShowForm(w審査OK)

    End Sub

    '-------------------------------------------
    ' cmd審査NG_Click
    '
    '
    ' 審査NGの表示を行う。

    Private Sub cmd審査NG_Click(
ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cmd審査NG.Click

        Dim w審査NG As New frm審査NG

        ShowForm(w審査NG)

    End Sub

    '-------------------------------------------
    ' cmd状況監視_Click
    '
    '
    ' 状況監視Formの表示を行う。

    Private Sub cmd状況監視_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd状況監視.Click, cmd状況監視一括.Click

        ' The single and bulk 状況監視 buttons both open the same form.
        Dim w状況監視 As New frm状況監視

        ShowForm(w状況監視)

    End Sub

    '-------------------------------------------
    ' cmd返戻_Click
    '
    '
    ' 返戻Formの表示を行う。

    Private Sub cmd返戻_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd返戻.Click

        Dim w返戻 As New frm返戻

        ShowForm(w返戻)

    End Sub

    '-------------------------------------------
    ' cmd口座情報入力_Click
    '
    '
    ' 口座情報入力Formの表示を行う。

    Private Sub cmd口座情報入力_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd口座情報入力.Click

        Dim w口座情報入力 As New frm口座情報入力

        ShowForm(w口座情報入力)

    End Sub

    Private Sub cmd口座情報入力銀行_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmd口座情報入力銀行.Click

        ' The general-bank and ゆうちょ account entry buttons each open their own form, separate from
        ' frm口座情報入力.
        Dim w口座情報入力 As New frm口座情報入力一般

        ShowForm(w口座情報入力)

    End Sub


    Private Sub cmd口座情報入力ゆうちょ_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmd口座情報入力ゆうちょ.Click

        Dim w口座情報入力 As New frm口座情報入力ゆうちょ

        ShowForm(w口座情報入力)

    End Sub

    '-------------------------------------------
    ' cmd現金支給_Click
    '
    '
    ' 現金支給Formの表示を行う。

    Private Sub cmd現金支給_Click(
ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cmd現金支給.Click

        Dim w現金支給 As New frm現金支給

        ShowForm(w現金支給)

    End Sub

    '-------------------------------------------
    ' cmd振込データ出力_Click
    '
    '
    ' 銀行振込データ出力Formの表示を行う。

    Private Sub cmd振込データ出力_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd振込データ出力.Click

        Dim w銀行振込データ出力 As New frm振込データ出力

        ShowForm(w銀行振込データ出力)

    End Sub

    '-------------------------------------------
    ' cmd再発行_Click
    '
    '
    ' 再発行の表示を行う。

    Private Sub cmd再発行_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd再発行.Click, cmd再発行一括.Click

        ' Both 再発行 buttons open frm申請書印刷, the same form that cmd申請書印刷 opens.
        Dim w再発行 As New frm申請書印刷

        ShowForm(w再発行)

    End Sub

    '-------------------------------------------
    ' cmd支給番号付番_Click
    '
    '
    ' 支給番号付番の表示を行う。

    Private Sub cmd支給番号付番_Click(
ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cmd支給番号付番.Click

        Dim w支給番号付番 As New frm支給番号付番

        ShowForm(w支給番号付番)

    End Sub

    '-------------------------------------------
    ' cmd給付情報作成_Click
    '
    '
    ' 給付情報作成の表示を行う。

    Private Sub cmd給付情報作成_Click(
ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cmd給付情報作成.Click

        Dim w給付情報作成 As New frm給付情報作成

        ShowForm(w給付情報作成)

    End Sub

    '-------------------------------------------
    ' cmd給付情報個別更新_Click
    '
    '
    ' 給付情報個別更新の表示を行う。

    Private Sub cmd給付情報個別更新_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) Handles cmd給付情報個別更新.Click

        ' The 個別更新 button opens frm給付情報個別修正.
        Dim w給付情報個別更新 As New frm給付情報個別修正

        ShowForm(w給付情報個別更新)

    End Sub

    '--------------------------------------------------
    ' cmd給付情報一括更新_Click
    '
    ' 給付情報一括更新の表示を行う。
    Private Sub cmd給付情報一括更新_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) Handles cmd給付情報一括更新.Click

        Dim w給付情報一括更新 As New frm給付情報一括更新

        ShowForm(w給付情報一括更新)

    End Sub

    '-------------------------------------------
    ' cmd給付情報全更新_Click
    '
    '
    ' 給付情報全更新の表示を行う。

    Private Sub cmd給付情報全更新_Click(
  ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles cmd給付情報全更新.Click

        Dim w給付情報全更新 As New frm給付情報全更新

        ShowForm(w給付情報全更新)

    End Sub

    '-------------------------------------------
    ' cmd受付状況詳細_Click
    '
    '
    ' 受付状況詳細の表示を行う。

    Private Sub cmd受付状況詳細_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd受付状況詳細.Click

        ' Opens the print form frm受付状況詳細印刷.
        Dim w受付状況詳細 As New frm受付状況詳細印刷

        ShowForm(w受付状況詳細)

    End Sub

    '-------------------------------------------
    ' cmd振込OK_Click
    '
    '
    ' 振込OKの表示を行う。

    Private Sub cmd振込OK_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd振込OK.Click

        Dim w振込OK As New frm振込OK

        ShowForm(w振込OK)

    End Sub

    '-------------------------------------------
    ' cmd振込NG_Click
    '
    '
    ' 振込NGの表示を行う。

    Private Sub cmd振込NG_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd振込NG.Click

        Dim w振込NG As New frm振込NG

        ShowForm(w振込NG)

    End Sub

    Private Sub cmb詳細設定_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd詳細設定.Click

        ' Wired to cmd詳細設定 despite the cmb prefix in the handler's name; this button is disabled
        ' under 情報参照制限あり.
        Dim w詳細設定 As New frm詳細設定

        ShowForm(w詳細設定)


    End Sub
    Private Sub cmd審査済一覧_Click(
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd審査済一覧.Click

        Dim w審査済一覧印刷 As New frm審査済一覧印刷

        ShowForm(w審査済一覧印刷)


    End Sub

    Private Sub cmd返戻一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返戻一括.Click

        ' Opens frm返戻一括更新 with its default constructor; the 申請勧奨不達 handler below opens the same
        ' form with a mode argument.
        Dim w在 As New frm返戻一括更新

        ShowForm(w在)

    End Sub
    Private Sub cmd申請勧奨不達一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申請勧奨不達一括.Click

        Dim w在 As New frm返戻一括更新(frm返戻一括更新.返戻一括画面モード.申請勧奨不達)

        ShowForm(w在)

    End Sub

    Private Sub cmd受付一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付一括.Click

        Dim w在 As New frm受付一括更新
        ' The image list and both folder properties get empty values before ShowForm displays the
        ' form.
        w在.IMGList = {}
        w在.ACCFolder = ""
        w在.ORGFolder = ""

        ShowForm(w在)

    End Sub
    Private Sub cmd審査OK一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査OK一括.Click

        Dim w在 As New frm審査OK一括更新

        ShowForm(w在)

    End Sub
    Private Sub cmd審査NG一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査NG一括.Click

        Dim w在 As New frm審査NG一括更新

        ShowForm(w在)

    End Sub


    Private Sub cmd受付日等修正一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付日等修正一括.Click

        Dim w在 As New frm受付日等一括修正

        ShowForm(w在)

    End Sub


    ''' <summary>
    ''' The three 返金 handlers open separate forms for refund targets, refund accounts and
    ''' completion, and setButtonUsable changes none of their buttons.
    ''' </summary>
    Private Sub cmd返金対象_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金対象.Click

        Dim w在 As New frm返金対象登録

        ShowForm(w在)

    End Sub

    Private Sub cmd返金口座登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金口座登録.Click

        Dim w在 As New frm返金口座登録

        ShowForm(w在)


    End Sub

    Private Sub cmd返金済_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金済.Click

        Dim w在 As New frm返金完了

        ShowForm(w在)

    End Sub


    Private Sub cmd勧奨通知印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd勧奨通知印刷.Click

        ' cmd勧奨通知印刷 is disabled under 情報参照制限あり, like 返金依頼印刷 and 返金受領印刷 below.
        Dim w在 As New frm申請勧奨通知書

        ShowForm(w在)

    End Sub

    Private Sub cmd返金依頼印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金依頼印刷.Click

        Dim w在 As New frm返金依頼書

        ShowForm(w在)

    End Sub
    Private Sub cmd返金受領印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金受領印刷.Click

        Dim w在 As New frm返金受領書

        ShowForm(w在)

    End Sub


    Private Sub cmd銀行マスタ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd銀行マスタ.Click

        Dim w在 As New frm銀行マスタ

        ShowForm(w在)

    End Sub


    Private Sub cmd画像受付_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd画像受付.Click

        ' cmd画像受付 and cmd履歴参照 are both disabled by setButtonUsable when 情報参照制限あり is set.
        Dim w在 As New frm画像受付()

        ShowForm(w在)

    End Sub
    Private Sub cmd履歴参照_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd履歴参照.Click


        Dim w在 As New frm履歴情報

        ShowForm(w在)

    End Sub


End Class
