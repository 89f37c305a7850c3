' Implements an editing screen for item names that are kept per ward code, limited to the item
' kinds that mdl2019.Is行政区別項目種別 accepts. On Shown the kind combo is filled, and selecting a kind
' loads that kind's rows into the elt項目名 grid. Users who may update the database get an editable
' grid with one spare blank row at the end. The register button first validates the grid, then
' writes every row that has both codes, then reloads the grid. For kind "22" an extra button fills
' ward codes into the town master straight from the ledger database.
Imports GrapeCity.Win.ElTabelle
Imports EturanKanri.mdlメイン
Imports EturanKanri.mdl2019

Public Class frm項目名登録行政区
  Inherits frmベース

  ''' <summary>
  ''' Created in the Shown handler; every lookup and save on this screen goes through this one
  ''' instance.
  ''' </summary>
  Private mobj項目名管理 As C項目名管理

  Friend Sub New()
    ' この呼び出しは、Windows フォーム デザイナで必要です。
    Me.InitializeComponent()

  End Sub
  Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click

    Me.Close()

  End Sub

  ''' <summary>
  ''' Stores the grid's first-row height in 一覧１行高さ and empties the grid before any kind is loaded.
  ''' </summary>
  Private Sub frm項目名登録_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' 行の高さを保存
    一覧１行高さ = elt項目名.Rows(0).Height

    Me.Cursor = Cursors.WaitCursor

    ' エルタベの値を消去

    Me.一覧クリア(elt項目名, 0, -1)

    Me.Cursor = Cursors.Default

  End Sub

  Private Sub frm項目名設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    Const THIS_METHOD_NAME As String = "frm項目名設定_Shown"

    Dim strメッセージ As String = ""

    mobj項目名管理 = New C項目名管理

    If Me.項目種別表示(strメッセージ) Then
      ' Disabling the combo while resetting the index to -1 keeps the SelectedIndexChanged handler
      ' from loading anything. Re-enabling it and then selecting index 0 makes that handler load
      ' the first kind's rows.
      With cbo種別
        .Enabled = False
        .SelectedIndex = -1
        .Enabled = True
        .SelectedIndex = 0
      End With
      Me.ActiveControl = cbo種別

    Else
      Call メッセージ表示_エラー(strメッセージ, "")
    End If

  End Sub

  ''' <summary>
  ''' Returns False with strメッセージ filled if the kind lookup fails or returns no rows. Otherwise it
  ''' fills cbo種別 with only the filtered kinds, using 翻訳１ as the text and キー１ as the value.
  ''' </summary>
  Private Function 項目種別表示(ByRef strメッセージ As String) As Boolean
    Const THIS_METHOD_NAME As String = "項目種別表示"

    項目種別表示 = False

    With mobj項目名管理
      If .項目種別名検索() = False Then
        strメッセージ = "項目種別名情報の取得でエラーが発生しました。"
        strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
        Exit Function
      End If
    End With

    項目種別表示 = True

    With mobj項目名管理
      If .項目名件数 = 0 Then
        strメッセージ = "項目種別名のマスタデータが登録されていません。"
        項目種別表示 = False
        Exit Function
      End If

      Dim objコンボアイテム As New Cコンボアイテム

      Dim intIndex As Integer

      For intIndex = 0 To .項目名件数 - 1

        With .項目名(intIndex)
          If mdl2019.Is行政区別項目種別(.キー１) Then objコンボアイテム.アイテム追加(.翻訳１, .キー１)
        End With
      Next

      objコンボアイテム.コンボ設定(cbo種別)

    End With

  End Function

  ''' <summary>
  ''' Loads every row of the given kind into the grid and, for users who may update the database,
  ''' turns on editing.
  ''' </summary>
  Private Sub 項目名設定表示(ByVal str管理区分 As String)

    Const THIS_METHOD_NAME As String = "項目名設定表示"

    Dim blnデータ表示 As Boolean = False
    Dim strメッセージ As String

    マウスポインタWait(True)

    'データをクリア
    elt項目名.EditType = EditType.CustomEdit

    cmd登録.Enabled = False

    Me.一覧クリア(elt項目名, 0, -1)

    ' 項目名情報を取得
    With mobj項目名管理
      If Not .項目名検索(str管理区分, "", "", "", "", True, False) Then
        strメッセージ = "項目名情報の取得でエラーが発生しました。"
        strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
        Call メッセージ表示_エラー(strメッセージ, "")
        マウスポインタWait(False)
        Exit Sub
      End If

      blnデータ表示 = True

      elt項目名.Redraw = False

      ' Sizes the grid to exactly the record count. Each record maps キー２ to the ward code, キー１ to
      ' the item code, 翻訳１ to the name, 翻訳２ and 翻訳３ to attributes 1 and 2, and サブアイテム１ to
      ' attribute 3. 項目名登録 reverses this same mapping.
      elt項目名.MaxRows = .項目名件数

      Dim intIndex As Integer
      For intIndex = 0 To .項目名件数 - 1
        With .項目名(intIndex)
          elt項目名(col.行政区CD, intIndex).Value = .キー２
          elt項目名(col.項目CD, intIndex).Value = .キー１
          elt項目名(col.項目名, intIndex).Value = .翻訳１
          elt項目名(col.属性１, intIndex).Value = .翻訳２
          elt項目名(col.属性２, intIndex).Value = .翻訳３
          elt項目名(col.属性３, intIndex).Value = .サブアイテム１

        End With
      Next

      If gobjユーザー.IsＤＢ更新可 Then
        elt項目名.EditType = EditType.TableEdit
        ' Adds the spare blank row for new input. Entering a value in it makes ValueChanged append
        ' the next one.
        elt項目名.MaxRows = elt項目名.MaxRows + 1

        cmd登録.Enabled = True

        ' The auto-register button is shown only for kind "22", and its visibility is only updated
        ' for users who may update the database.
        cmd自動登録.Visible = (str管理区分 = "22")

      End If

      elt項目名.Redraw = True

    End With

    マウスポインタWait(False)

  End Sub

  Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click
    Const THIS_METHOD_NAME As String = "cmd登録_Click"
    Dim blnResult As Boolean
    Dim strメッセージ As String = ""

    '入力チェック
    If Me.入力チェック Then
      ' Runs only after 入力チェック has passed. At that point any row with a blank code has its code
      ' and name columns all blank, so this warning fires only when attribute data would be
      ' dropped.
      If Not 項目コード未入力チェック() Then
        strメッセージ = strメッセージ & "行政区コードと項目コードの両方が入力されている行のデータのみ登録します。"
        strメッセージ = strメッセージ & vbCrLf & vbCrLf
        strメッセージ = strメッセージ & "登録を実行してよろしいですか？"
        If Not メッセージ表示_確認(strメッセージ, "") Then Exit Sub
      End If

      マウスポインタWait(True)

      blnResult = Me.項目名登録(strメッセージ)

      マウスポインタWait(False)

      If Not blnResult Then
        Call メッセージ表示_エラー(strメッセージ, "")
      Else
        Call メッセージ表示_情報(strメッセージ, "")
        ' Reloads the saved kind so the grid shows stored data and a fresh spare row.
        Call Me.項目名設定表示(cbo種別.SelectedValue.ToString)
      End If

    End If

  End Sub

  Private Function 入力チェック() As Boolean
    Dim blnResult As Boolean = False
    Dim strメッセージ As String = ""
    Dim intIndex As Integer

    マウスポインタWait(True)

    With elt項目名
      .Redraw = False

      ' Resets the background of every input cell first, so error colours from an earlier attempt
      ' do not linger.
      .CellRange = New Range(col.入力開始列, 0, col.入力終了列, elt項目名.MaxRows - 1)
      .CellBackColor = 正常背景色

      ' 未入力チェック
      If Not 未入力チェック() Then
        strメッセージ = "未入力の欄があるため登録できません。"
      Else
        '重複コードチェック
        intIndex = 重複入力チェック()
        ' The duplicate check runs only when the blank check passed. The count it returns is the
        ' number of rows involved, not the number of duplicate pairs.
        If intIndex >= 1 Then
          strメッセージ = "行政区コードと項目コードの同一の組み合わせが" & CStr(intIndex) & "行設定されているため登録できません。"
        Else
          blnResult = True
        End If
      End If

      .Redraw = True

    End With

    マウスポインタWait(False)

    If Not blnResult Then Call メッセージ表示_警告(strメッセージ, "")

    入力チェック = blnResult

  End Function

  ''' <summary>
  ''' Columns 0, 1 and 2 are the ward code, item code and name. A row with all three blank is
  ''' skipped. Otherwise each blank one of the three is coloured as an error.
  ''' </summary>
  Private Function 未入力チェック() As Boolean
    Const THIS_METHOD_NAME As String = "未入力チェック"

    Dim blnResult As Boolean = True

    Dim intRow As Integer = 0

    Dim intFirstError As Integer

    intFirstError = 0

    For intRow = 0 To elt項目名.MaxRows - 1

      If elt項目名(0, intRow).Text.Trim.Length = 0 AndAlso elt項目名(1, intRow).Text.Trim.Length = 0 Then
        If elt項目名(2, intRow).Text.Trim.Length = 0 Then Continue For
      End If

      With elt項目名(0, intRow)
        If .Text.Trim.Length = 0 Then
          .BackColor = エラー背景色
          blnResult = False
        End If
      End With

      With elt項目名(1, intRow)
        If .Text.Trim.Length = 0 Then
          .BackColor = エラー背景色
          blnResult = False
        End If
      End With

      With elt項目名(2, intRow)
        If .Text.Trim.Length = 0 Then
          .BackColor = エラー背景色
          blnResult = False
        End If
      End With

      ' 0 means no error row has been found yet; a stored value is always at least 1. The grid
      ' scrolls only to the first failing row, passed as a 1-based number that placeToTop turns
      ' into a column-A cell address.
      If blnResult = False AndAlso intFirstError = 0 Then
        intFirstError = intRow + 1
        placeToTop(intFirstError)
      End If

    Next

    Return blnResult

  End Function

  Private Function 重複入力チェック() As Integer

    Dim blnResult As Boolean = True
    Dim intRow As Integer = 0
    Dim intIndex As Integer
    Dim strKey1 As String = ""
    Dim strKey2 As String = ""

    Dim lst重複行 As New List(Of Integer)

    ' Rows already matched to an earlier row are skipped, so each group is counted once. For
    ' example, rows 0, 2 and 5 with the same pair are all added while row 0 is checked, and 3 is
    ' returned. A row with only one code blank is still compared, keyed with the blank.
    For intRow = 0 To elt項目名.MaxRows - 2
      If lst重複行.Contains(intRow) Then Continue For

      strKey1 = elt項目名(col.行政区CD, intRow).Text.Trim
      strKey2 = elt項目名(col.項目CD, intRow).Text.Trim
      If strKey1.Length = 0 AndAlso strKey2.Length = 0 Then
        Continue For
      Else
        For intIndex = intRow + 1 To elt項目名.MaxRows - 1
          If elt項目名(col.項目CD, intIndex).Text.Trim = strKey2 AndAlso _
             elt項目名(col.行政区CD, intIndex).Text.Trim = strKey1 Then
            blnResult = False
            elt項目名(col.行政区CD, intRow).BackColor = エラー背景色
            elt項目名(col.行政区CD, intIndex).BackColor = エラー背景色
            elt項目名(col.項目CD, intRow).BackColor = エラー背景色
            elt項目名(col.項目CD, intIndex).BackColor = エラー背景色
            If Not lst重複行.Contains(intRow) Then lst重複行.Add(intRow)
            lst重複行.Add(intIndex)
          End If
        Next
      End If

    Next

    Return lst重複行.Count

  End Function

  ''' <summary>
  ''' For a row missing either code, it looks for any other input column that has text. It then
  ''' colours the whole row with the warning colour and returns False, which prompts the caller to
  ''' ask for confirmation.
  ''' </summary>
  Private Function 項目コード未入力チェック() As Boolean
    Const THIS_METHOD_NAME As String = "項目コード未入力チェック"

    Dim blnResult As Boolean = True

    Dim intRow As Integer = 0

    Dim intCol As Integer = 0

    For intRow = 0 To elt項目名.MaxRows - 1

      If elt項目名(0, intRow).Text.Trim.Length = 0 OrElse _
         elt項目名(1, intRow).Text.Trim.Length = 0 Then
        For intCol = 0 To col.入力終了列
          If intCol <> col.行政区CD AndAlso intCol <> col.項目CD Then
            With elt項目名(intCol, intRow)
              If .Text.Trim.Length <> 0 Then
                With elt項目名
                  .CellRange = New Range(col.入力開始列, intRow, .MaxColumns - 1, intRow)
                  .CellBackColor = 警告背景色
                End With
                blnResult = False
                Exit For
              End If
            End With
          End If
        Next
      End If
    Next

    Return blnResult

  End Function

  Private Function 項目名登録(ByRef strメッセージ As String) As Boolean
    Const THIS_METHOD_NAME As String = "項目名登録"

    Dim blnResult As Boolean = False
    Dim intIndex As Integer
    ' Starts as an empty array and grows by one element for each row that has both codes.
    Dim stc項目名(-1) As C項目名管理.st項目名 '構造体定義

    For intIndex = 0 To elt項目名.MaxRows - 1

      If elt項目名(col.項目CD, intIndex).Text.Trim.Length = 0 OrElse _
        elt項目名(col.行政区CD, intIndex).Text.Trim.Length = 0 Then Continue For

      ReDim Preserve stc項目名(stc項目名.GetUpperBound(0) + 1)

      With stc項目名(stc項目名.GetUpperBound(0))
        .管理区分 = cbo種別.SelectedValue.ToString
        ' TrimEnd keeps leading spaces, whereas the checks above compared Trim values. キー３ is
        ' always sent as "0".
        .キー１ = elt項目名(col.項目CD, intIndex).Text.TrimEnd
        .キー２ = elt項目名(col.行政区CD, intIndex).Text.TrimEnd
        .キー３ = "0"
        .翻訳１ = elt項目名(col.項目名, intIndex).Text.TrimEnd
        .翻訳２ = elt項目名(col.属性１, intIndex).Text.TrimEnd
        .翻訳３ = elt項目名(col.属性２, intIndex).Text.TrimEnd
        .サブアイテム１ = elt項目名(col.属性３, intIndex).Text.TrimEnd

      End With

    Next

    With mobj項目名管理
      If Not .項目名登録(stc項目名) Then
        strメッセージ = "項目名データの登録でエラーが発生しました。"
        ' The manager's error text is appended in parentheses on a new line.
        strメッセージ = strメッセージ & vbCrLf & "(" & .エラー内容 & ")"
        Exit Function
      End If
    End With

    項目名登録 = True
    strメッセージ = "項目名データを登録しました。"

  End Function

  Private Sub cbo種別_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo種別.SelectedIndexChanged
    Const THIS_METHOD_NAME As String = "cbo種別_SelectedIndexChanged"
    Dim strメッセージ As String = ""

    With cbo種別
      ' Skipped while Shown has the combo disabled, so resetting the index to -1 does not start a
      ' load.
      If .Enabled Then
        ' 項目名データを表示
        Call Me.項目名設定表示(.SelectedValue.ToString)
      End If
    End With

  End Sub

  Private Sub elt項目名_ValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt項目名.ValueChanged
    Const THIS_METHOD_NAME As String = "elt項目名_ValueChanged"
    ' In edit mode, a change made in the last row appends another row, so there is always a blank
    ' row at the end for new entries.
    If elt項目名.EditType <> EditType.CustomEdit Then
      If elt項目名.ActivePosition.Row = elt項目名.MaxRows - 1 Then elt項目名.MaxRows = elt項目名.MaxRows + 1
    End If

  End Sub

  ''' <summary>指定行をエルタベ先頭行に設定する</summary>
  ''' <param name="pRow">行インデックス</param>
  Private Sub placeToTop(ByVal pRow As Integer)
    Const THIS_METHOD_NAME As String = "placeToTop"
    ' pRow is used as the row number of a column-A address, and that cell is scrolled to the
    ' grid's top-left corner.
    Dim stc開始位置 As New Position("A" & pRow.ToString)
    elt項目名.PlaceCell(stc開始位置, GrapeCity.Win.ElTabelle.CellLocation.TopLeft)
  End Sub
  Private Sub elt項目名_LeaveCell(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.LeaveCellEventArgs) Handles elt項目名.LeaveCell

  End Sub

  Private Sub elt項目名_LeaveEdit(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.LeaveEditEventArgs) Handles elt項目名.LeaveEdit

  End Sub

  Private Sub elt項目名_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles elt項目名.TextChanged

  End Sub

  Private Sub elt項目名_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles elt項目名.Validated

  End Sub

  Private Sub cmd自動登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd自動登録.Click
    Const THIS_METHOD_NAME As String = "cmd自動登録_Click"
    Dim strメッセージ As String = "町丁目マスタに行政区コードを登録します。"
    strメッセージ += vbCrLf + "選挙人台帳に設定されている行政区コードと町丁目コードの組み合わせに従って登録します。"
    strメッセージ += vbCrLf
    strメッセージ += vbCrLf + "実行してよろしいですか？"

    If メッセージ表示_確認(strメッセージ, "") Then
      マウスポインタWait(True)
      Dim strエラー内容 As String = String.Empty
      ' Passes the user's ユーザー区分2 as the ward code argument. On success it reloads kind "22" to
      ' show the new ward codes.
      If Set行政区CD町丁目(gobjユーザー.ユーザー区分2, strエラー内容) Then
        メッセージ表示_情報("町丁目マスタに行政区コードを登録しました。", "")
        項目名設定表示("22")
      Else
        メッセージ表示_エラー(メッセージ編集("", strエラー内容), "")
      End If
      マウスポインタWait(False)
    End If
  End Sub

  ''' <summary>町丁目マスタに行政区コードを登録</summary>
  Private Function Set行政区CD町丁目(ByVal p行政区CD As String, ByRef strエラー内容 As String) As Boolean
    Const THIS_METHOD_NAME As String = "Set行政区CD町丁目"

    Dim obj管理ベース As New C管理ベース
    Dim blnResult As Boolean
    Dim strSQL As String

    strSQL = ""
    ' Sets each town row's c_skey to the ward code d_ku wherever its c_key equals a d_maticd from
    ' the distinct ward/town pairs with a non-blank ward in the ledger table.
    strSQL += " UPDATE vSENCOM_町丁目"
    strSQL += " SET c_skey = d.d_ku"
    strSQL += " FROM "
    strSQL += "("
    strSQL += " SELECT DISTINCT d_ku, d_maticd"
    strSQL += " FROM @台帳DB名e_sendai"
    strSQL += " WHERE d_ku <> ''"
    strSQL += ") AS d"
    strSQL += " WHERE vSENCOM_町丁目.c_key = d.d_maticd"
    strSQL = strSQL.Replace("@行政区CD", p行政区CD)
    ' The ledger database name is placed directly in front of the table name e_sendai.
    strSQL = strSQL.Replace("@台帳DB名", 台帳DB名(1))

    ' デバッグ用戻り値印刷
    Dim nowstr As String = Now.ToString("hh:mm:ss fff")

    blnResult = obj管理ベース.SQL実行(strSQL, 180)
    If Not blnResult Then strエラー内容 = obj管理ベース.エラー内容

    ' デバッグ用戻り値印刷
    nowstr += " " + Now.ToString("hh:mm:ss fff")
    Debug.WriteLine(nowstr + " " + blnResult.ToString)

    Return blnResult

  End Function

  ''' <summary>
  ''' 入力開始列 and 入力終了列 share values with the first and last columns and mark the editable range used
  ''' when colouring cells.
  ''' </summary>
  Private Enum col
    行政区CD = 0
    項目CD = 1
    項目名 = 2
    属性１ = 3
    属性２ = 4
    属性３ = 5
    入力開始列 = 0
    入力終了列 = 5
  End Enum

End Class
