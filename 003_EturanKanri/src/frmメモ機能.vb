''' <summary>
''' Lets the user view and edit the memo for one household, identified by system mode, nationality
''' category and household code, and saves it. The constructor shows the stored text with its LF
''' breaks turned into CRLF. On update, the input is normalized and a COUNT query decides between
''' UPDATE and INSERT. The write runs in one transaction with a history row, added only when the
''' text changed, and is then committed or rolled back. Tag carries the result to the caller:
''' Nothing when closed without saving, or the saved LF-form memo after a successful save.
''' </summary>
Public Class frmメモ機能
  Inherits EturanKanri.frm受付系画面ベース

  '**登録用の改行コード
  Const SAVE_CRLF As String = vbLf

  Private mNationality As Integer
  Private mFaimlyCode As Long
  ''' <summary>
  ''' Memo text as passed in; compared with the new input to decide whether a history row is
  ''' written.
  ''' </summary>
  Private mSaveMemo As String

  '--------------------------------------------------------------------------------------------------
  '　機能：コンストラクタ
  '　引数：(I)   strMemo           読み込み元
  '　戻値：
  '　備考：
  '--------------------------------------------------------------------------------------------------
  Public Sub New(ByRef intNationality As Integer, ByRef intFaimlyCode As Long, ByRef strMemo As String)

    ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。
    Me.Tag = Nothing

    mNationality = intNationality
    mFaimlyCode = intFaimlyCode
    mSaveMemo = strMemo
    ' Stored text uses LF only, while the text box needs CRLF to show line breaks.
    Me.txtMemo.Text = strMemo.Replace(SAVE_CRLF, vbCrLf)

    ' With the update button hidden, the only way out is closing, so Tag stays Nothing.
    If gobjユーザー.Is情報参照制限あり Then
      Me.btnUpdate.Visible = False
    End If
  End Sub

  '--------------------------------------------------------------------------------------------------
  '　機能：フォームのモード情報(イメージ)を設定する
  '　引数：
  '　戻値：
  '　備考：
  '--------------------------------------------------------------------------------------------------
  Protected Overrides Sub SetModeImage()
    ' Both buttons share one background, chosen by the current system mode.
    If gSystemMode = enmSystemMode.Temporary Then
      Me.btnUpdate.BackgroundImage = My.Resources.臨時画面戻るボタン背景
      Me.btnClose.BackgroundImage = My.Resources.臨時画面戻るボタン背景
    Else
      Me.btnUpdate.BackgroundImage = My.Resources.子育て画面戻るボタン背景
      Me.btnClose.BackgroundImage = My.Resources.子育て画面戻るボタン背景
    End If
  End Sub

  '--------------------------------------------------------------------------------------------------
  '　機能：フォームを閉じる
  '　引数：(I)   sender
  '　　　：(I)   e
  '　戻値：
  '　備考：
  '--------------------------------------------------------------------------------------------------
  Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
    ' Nothing in Tag tells the caller that no change was saved.
    Me.Tag = Nothing
    Me.Close()
  End Sub

  '--------------------------------------------------------------------------------------------------
  '　機能：変更を適用して閉じる
  '　引数：(I)   sender
  '　　　：(I)   e
  '　戻値：
  '　備考：
  '--------------------------------------------------------------------------------------------------
  Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
    Dim blnRtn As Boolean
    Dim pMemo As String
    Dim KeyField(2), KeyValue(2), UpFields(0), UpValues(0), UpSQL As String
    Dim IsUpd As Boolean
    Dim idx As Integer

    ' Whitespace-only input becomes an empty string, and CRLF is converted to LF before saving.
    pMemo = GetInputText()

    ' Disabling the form blocks further clicks while the database work runs.
    Me.Enabled = False
    Me.Cursor = Cursors.WaitCursor

    '登録・更新時のキー指定
    '## EVENT KEY
    KeyField(0) = "種別コード" : KeyValue(0) = gSystemMode.ToString()
    KeyField(1) = "国籍区分" : KeyValue(1) = mNationality.ToString()
    ' The key values go into the SQL unquoted; the memo value set next is quoted with apostrophes
    ' doubled, so it's is written as 'it''s'.
    KeyField(2) = "世帯コード" : KeyValue(2) = mFaimlyCode.ToString()

    '登録・更新項目
    UpFields(0) = "メモ" : UpValues(0) = "'" & pMemo.Replace("'", "''") & "'" '--- SQLインジェクション対策 ---'

    '## EVENT GET
    '## DATA GET
    If GetMemoDataExist(KeyField, KeyValue, IsUpd) = False Then
      ' Lookup errors were already shown, so the form is restored and stays open with Tag
      ' unchanged.
      Me.Enabled = True
      Me.Cursor = Cursors.Default
      Return
    End If

    '----------------------------------------------------------------------
    ' トランザクション開始
    '----------------------------------------------------------------------
    blnRtn = gobjDB.DbBeginTrans()
    ' A failed begin leaves blnRtn False, which skips the write, history and commit and leads to
    ' the rollback below.
    If blnRtn = False Then
      ShowErrorMessageDB("メモ情報の登録準備中にエラーが発生しました。", gobjDB.エラー内容)
    End If

    '## EVENT UPDATE
    '----------------------------------------------------------------------
    '## 登録・更新処理
    '----------------------------------------------------------------------
    If blnRtn = True Then
      UpSQL = Nothing
      ' IsUpd comes from the COUNT lookup: a count of 1 gives UPDATE, 0 gives INSERT.
      If IsUpd Then
        ' Produces e.g. UPDATE <table> SET メモ='abc' WHERE 種別コード=k0 AND 国籍区分=1 AND 世帯コード=100;
        UpSQL = "UPDATE " & TableMemo("メモ情報") & " SET "
        For idx = 0 To UpFields.Length - 1
          If idx > 0 Then UpSQL &= ","
          UpSQL &= UpFields(idx) & "=" & UpValues(idx)
        Next
        UpSQL &= " WHERE "
        For idx = 0 To KeyField.Length - 1
          If idx > 0 Then UpSQL &= " AND "
          UpSQL &= KeyField(idx) & "=" & KeyValue(idx)
        Next
        UpSQL &= ";"
      Else
        ' Key columns come first and the memo column last, with values in the same order, e.g.
        ' (種別コード,国籍区分,世帯コード,メモ)VALUES(k0,1,100,'abc');
        UpSQL = "INSERT INTO " & TableMemo("メモ情報") & "("
        For idx = 0 To KeyField.Length - 1
          If idx > 0 Then UpSQL &= ","
          UpSQL &= KeyField(idx)
        Next
        For idx = 0 To UpFields.Length - 1
          UpSQL &= "," & UpFields(idx)
        Next
        UpSQL &= ")VALUES("
        For idx = 0 To KeyValue.Length - 1
          If idx > 0 Then UpSQL &= ","
          UpSQL &= KeyValue(idx)
        Next
        For idx = 0 To UpValues.Length - 1
          UpSQL &= "," & UpValues(idx)
        Next
        UpSQL &= ");"
      End If
      blnRtn = gobjDB.DbExecute(UpSQL, 60)
      If blnRtn = False Then
        ShowErrorMessageDB("メモ情報の登録中にエラーが発生しました。", gobjDB.エラー内容)
      End If
    End If
    ' Resaving unchanged text still writes the memo but adds no history row.
    If blnRtn = True AndAlso mSaveMemo <> pMemo Then
      If IsUpd Then
        blnRtn = gobjHistory.InsertHistoryMemo(gSystemMode, mNationality, mFaimlyCode, HistoryAction.UPDATE)
      Else
        blnRtn = gobjHistory.InsertHistoryMemo(gSystemMode, mNationality, mFaimlyCode, HistoryAction.INSERT)
      End If
    End If

    ' Commit happens only if every earlier step succeeded.
    If blnRtn = True Then
      '----------------------------------------------------------------------
      ' トランザクション終了
      '----------------------------------------------------------------------
      blnRtn = gobjDB.DbCommitTrans()
      If blnRtn = False Then
        ShowErrorMessageDB("メモ情報の登録処理中にエラーが発生しました。", gobjDB.エラー内容)
      End If
    End If
    ' A failure in begin, write, history or commit ends here, undoing any partial changes.
    If blnRtn = False Then
      gobjDB.DbRollbackTrans()
    End If

    ' Pending window messages are processed while the form is still disabled.
    System.Windows.Forms.Application.DoEvents()

    Me.Enabled = True
    Me.Cursor = Cursors.Default
    If blnRtn = True Then
      ' The caller receives the memo in its stored LF form.
      Me.Tag = pMemo
      Me.Close()
    End If
  End Sub

  '--------------------------------------------------------------------------------------------------
  '　機能：入力されたテキストを加工する
  '　引数：
  '　戻値： - 加工された文字列
  '　備考：下記のルールで加工する
  '　　　：・文字列中に改行，タブ，半角スペース，全角スペース以外の文字が含まれない場合，
  '　　　：　文字列全体を空文字にする
  '　　　：・文字列中に改行，タブ，半角スペース，全角スペース以外の文字が1文字でも含まれる場合
  '　　　：　文字列の改行コードを変換して返す
  '--------------------------------------------------------------------------------------------------
  Private Function GetInputText() As String
    Dim pText As String
    Dim blnFindInputChar As Boolean
    Dim idx As Integer

    pText = Me.txtMemo.Text
    ' A null text is treated as empty.
    If pText Is Nothing Then Return String.Empty

    blnFindInputChar = False
    ' CR, LF and tab count as control characters and half- or full-width spaces as whitespace, so
    ' input such as a full-width space followed by CRLF finds no character and becomes empty.
    For idx = 0 To pText.Length - 1
      If Not Char.IsControl(pText, idx) AndAlso Not Char.IsWhiteSpace(pText, idx) Then
        blnFindInputChar = True
        Exit For
      End If
    Next
    If Not blnFindInputChar Then
      Return String.Empty
    End If

    ' Only CRLF pairs are converted; a lone CR is kept as is.
    Return pText.Replace(vbCrLf, SAVE_CRLF)
  End Function

  '--------------------------------------------------------------------------------------------------
  '　機能：メモ情報の有無を調べる
  '　引数：(I)   strKeyFields  キーフィールド一覧
  '　　　：(I)   strKeyValues  キーフィールド値一覧
  '　　　：(O)   pMemoData     メモ情報の有無
  '　　　：        True              有り
  '　　　：        False             無し
  '　戻値：メモ情報の検索に成功したらTrue、失敗した場合はFalse
  '　備考：
  '--------------------------------------------------------------------------------------------------
  Private Function GetMemoDataExist(ByRef strKeyFields() As String,
                                     ByRef strKeyValues() As String,
                                     ByRef pMemoData As Boolean) As Boolean
    Dim blnRtn As Boolean
    Dim SQL As String
    Dim pRs As ADODB.Recordset
    Dim pCnt As Integer

    ' Starts as not found, so every early return reports no existing memo.
    pMemoData = False

    ' Counts rows with the same key conditions the UPDATE would use.
    SQL = "SELECT COUNT(*)AS[件数] FROM " & TableMemo("メモ情報") & " WHERE "
    For pCnt = 0 To strKeyFields.Length - 1
      If pCnt > 0 Then SQL &= " AND "
      SQL &= strKeyFields(pCnt) & "=" & strKeyValues(pCnt)
    Next
    SQL &= ";"

    pRs = Nothing
    blnRtn = gobjDB.RsSelect(SQL, pRs, 60)
    If blnRtn = False Then
      ShowErrorMessageDB("メモ情報の登録準備中にエラーが発生しました。", gobjDB.エラー内容)
      pRs = Nothing
      Return False
    End If

    Try
      ' EOF means no row came back, which is treated as no memo.
      pMemoData = Not pRs.EOF
      If pMemoData Then
        Select Case GetDBInteger(pRs.Fields("件数").Value)
          Case 0
            pMemoData = False
          Case 1
            pMemoData = True
          ' A count of 2 or more means duplicate keys, so saving is refused rather than updating
          ' several rows.
          Case Else
            ShowErrorMessageCommon("メモ情報のデータに問題があります。" & vbCrLf & "メモ情報を登録できません。", Me.Text)
            blnRtn = False
        End Select
      End If
    Catch ex As Exception
      ShowErrorMessageDB("メモ情報の登録準備中にエラーが発生しました。", ex.Message)
      blnRtn = False
    Finally
      ' The recordset is closed in Finally, so it is released even when reading the count throws.
      pRs.Close()
      pRs = Nothing
    End Try

    ' On any failure the output is forced to False, so the caller never acts on a stale True.
    If blnRtn = False Then
      pMemoData = False
    End If

    Return blnRtn
  End Function
End Class
