' Builds a form for editing screen-layout master data in an ElTabelle grid and saving it back
' through a Cレイアウト管理 instance. On Shown, the manager is initialised and its records are loaded
' into the grid. Shown enables the register and preview buttons only when loading succeeded, and
' each button has further conditions of its own. Registering runs the input checks, asks for
' confirmation, and then hands one structure per grid row to the manager. While the user edits,
' frame width is kept the same for every row that shares a display column, and frame height for
' every row that shares a display row.
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

Public Class frmレイアウト設定
#Region " 列挙体定義 "

    ''' <summary>
    ''' Grid column indexes. 表示開始列 and 表示終了列 reuse the values 1 and 10, so the range 項目名 through
    ''' センタリング名 can be addressed as one block.
    ''' </summary>
    Private Enum col As Integer
        項目CD = 0
        項目名 = 1
        表示項目名 = 2
        表示列 = 3
        表示行 = 4
        枠の幅 = 5
        枠の高さ = 6
        フォントサイズ = 7
        太字 = 8
        フォント名 = 9
        センタリング名 = 10

        表示開始列 = 1
        表示終了列 = 10
    End Enum

#End Region

#Region " メンバー変数定義 "


    ''' <summary>
    ''' Created in Shown and used again by the display and registration routines. Because the
    ''' register button is enabled only after Shown succeeds, registration always has an initialised
    ''' manager.
    ''' </summary>
    Private mobjレイアウト管理 As Cレイアウト管理

#End Region

    Friend Sub New()
        InitializeComponent()
    End Sub

#Region " Form Shownイベント "

    ''' <summary>
    ''' Steps run in a fixed order: wait cursor, then manager initialisation, then grid fill, then
    ''' button enabling. Any failure skips button enabling and shows the manager's error text.
    ''' </summary>
    Private Sub frmレイアウト設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim blnRet As Boolean
        Dim strメッセージ As String = ""
        Dim strPage As String

        elt設定.CrossCursor = Windows.Forms.Cursors.WaitCursor
        Me.Cursor = Cursors.WaitCursor

        mobjレイアウト管理 = New Cレイアウト管理

        With mobjレイアウト管理
            blnRet = .初期設定()
            strメッセージ = .エラー内容
        End With


        If blnRet = True Then

            'レイアウト設定の表示
            blnRet = レイアウト設定表示(strメッセージ)

        End If

        If blnRet = True Then

            'レイアウト登録ボタン
            If gobjユーザー.IsＤＢ更新可 Then
                ' Editing and registering are allowed only if the user may update the database and
                ' at least one row was loaded.
                If elt設定.MaxRows >= 1 Then
                    elt設定.EditType() = EditType.Update
                    cmd登録.Enabled = True
                End If
            End If

            'レイアウト表示ボタン


            strPage = gobjIni情報.Layout_Page.Trim.ToUpper

            If strPage.Length > 8 AndAlso _
                (strPage.Substring(0, 7) = "HTTP://" Or strPage.Substring(0, 8) = "HTTPS://") Then
                cmdレイアウト表示.Enabled = True
            End If


        Else
            メッセージ表示_エラー(strメッセージ, "")
        End If

        Me.Cursor = Cursors.Default
        elt設定.CrossCursor = Nothing
    End Sub

#End Region


    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub frmレイアウト設定_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Row 0's height is read before 一覧クリア is called with 0 here. The display routine later
        ' calls it with the record count.
        Me.一覧１行高さ = Me.elt設定.Rows(0).Height
        Me.一覧クリア(Me.elt設定, 0, -1)
    End Sub

    ''' <summary>
    ''' Returns False only when the layout search fails, with the message in strメッセージ. If the search
    ''' succeeds, the grid is filled and True is returned.
    ''' </summary>
    Private Function レイアウト設定表示(ByRef strメッセージ As String) As Boolean
        Dim blnRet As Boolean = False
        Dim lngCnt As Integer
        Dim センタリング名 As ComboBoxEditor
        Dim lngR As Integer
        Dim stセンタリング As Cレイアウト管理.stセンタリングデータ

        With mobjレイアウト管理

            If .レイアウト検索() = False Then
                strメッセージ = "レイアウト情報の取得でエラーが発生しました。"
                strメッセージ = メッセージ編集(strメッセージ, .エラー内容)
                Return blnRet
            End If

            blnRet = True

            ' Zero records is not an error: the message is shown here, and Shown still enables the
            ' layout preview button.
            If .レイアウト件数 = 0 Then
                strメッセージ = "レイアウトのマスタデータが登録されていません。"
                メッセージ表示_エラー(strメッセージ, "")
                Return blnRet
            End If


            Me.一覧クリア(elt設定, .レイアウト件数, -1)

            ' Redraw is turned off while the editors and values are set, and turned back on once
            ' the rows are filled.
            elt設定.Redraw = False

            センタリング名 = New ComboBoxEditor

            With センタリング名
                ' The centring choices come from the manager's centring data, in its order. The
                ' editor is made non-editable, so column 10 accepts only those names.
                For lngR = 0 To mobjレイアウト管理.センタリングデータ件数 - 1
                    stセンタリング = mobjレイアウト管理.センタリングデータ(lngR)
                    .Items.Add(stセンタリング.センタリング名)
                Next

                .Editable = False
            End With

            With elt設定
                .CellRange = New Range(10, 0, 10, .MaxRows - 1)
                .CellEditor = センタリング名
            End With

            'フォント名にコンボボックスを設定
            Dim フォント名 As New ComboBoxEditor


            Dim intIdx As Integer = 0
            With フォント名
                Dim ifc As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection()

                ' Only families with a Regular style are listed. Names beginning with full-width
                ' "ＭＳ" are inserted at the growing index intIdx, keeping them at the top in
                ' enumeration order. For example, A, ＭＳ ゴシック, B, ＭＳ 明朝 becomes ＭＳ ゴシック, ＭＳ 明朝, A,
                ' B.
                For Each ff As FontFamily In ifc.Families
                    '取得したフォントファミリでRegularスタイルが利用できるかどうか

                    If ff.IsStyleAvailable(FontStyle.Regular) Then
                        If Not ff.Name = "" AndAlso ff.Name.Substring(0, 2) = "ＭＳ" Then
                            .Items.Insert(intIdx, ff.Name)
                            intIdx = intIdx + 1
                        Else
                            .Items.Add(ff.Name)
                        End If
                    End If
                Next
                .Editable = False
            End With

            With elt設定
                .CellRange = New Range(9, 0, 9, .MaxRows - 1)
                .CellEditor = フォント名
            End With

            ' Grid row n holds manager item n, so a grid row index matches a record index.
            For lngCnt = 0 To .レイアウト件数 - 1

                elt設定(col.項目CD, lngCnt).Value = .item(lngCnt).項目CD
                elt設定(col.項目名, lngCnt).Value = .item(lngCnt).項目名
                elt設定(col.表示項目名, lngCnt).Value = .item(lngCnt).表示項目名
                elt設定(col.表示列, lngCnt).Value = .item(lngCnt).表示列
                elt設定(col.表示行, lngCnt).Value = .item(lngCnt).表示行
                elt設定(col.枠の幅, lngCnt).Value = .item(lngCnt).枠の幅
                elt設定(col.枠の高さ, lngCnt).Value = .item(lngCnt).枠の高さ
                elt設定(col.フォントサイズ, lngCnt).Value = .item(lngCnt).フォントサイズ
                elt設定(col.太字, lngCnt).Value = .item(lngCnt).太字
                elt設定(col.フォント名, lngCnt).Value = .item(lngCnt).フォント名
                elt設定(col.センタリング名, lngCnt).Value = .item(lngCnt).センタリング名
            Next
            Me.一覧行選択(elt設定)

            elt設定.Redraw = True

        End With

        Return blnRet
    End Function

    ''' <summary>
    ''' Validation runs before the confirmation prompt, so the user is asked to confirm only data
    ''' that has already passed the checks. strメッセージ is reused to carry the result text back from
    ''' レイアウト登録.
    ''' </summary>
    Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click
        Dim strメッセージ As String = ""
        Dim blnRet As Boolean

        blnRet = 入力チェック(strメッセージ)

        If blnRet = False Then
            メッセージ表示_エラー(strメッセージ, "")
            Exit Sub
        End If

        'レイアウト設定処理
        strメッセージ = "レイアウト設定データの登録を行います。よろしいですか？"

        blnRet = メッセージ表示_確認(strメッセージ, "")

        If blnRet = False Then
            Exit Sub
        End If

        blnRet = レイアウト登録(strメッセージ)

        If blnRet = True Then
            メッセージ表示_情報(strメッセージ, "")
        Else
            メッセージ表示_エラー(strメッセージ, "")
        End If
    End Sub

    ''' <summary>
    ''' Background colour of columns 1 to 10 is cleared on every row first, so highlights from an
    ''' earlier attempt disappear. The duplicate check runs only if the empty-field check passes.
    ''' </summary>
    Private Function 入力チェック(ByRef strメッセージ As String) As Boolean
        Dim blnRet As Boolean = False

        With elt設定

            .Redraw = False

            .CellRange = New Range(col.表示開始列, 0, col.表示終了列, elt設定.MaxRows - 1)
            .CellBackColor = Color.Empty

            If 未入力チェック() = False Then
                strメッセージ = "未入力の欄があるため登録できません。"
            ElseIf 重複入力チェック() = False Then
                strメッセージ = "「表示桁」が同一の項目があるため登録できません。"
            Else
                blnRet = True
            End If

            .Redraw = True
        End With

        Return blnRet
    End Function

    ''' <summary>
    ''' Rows with an empty 表示列 are skipped. For any other row, six fields are required. The loop
    ''' does not stop at the first gap, so every empty cell is highlighted in one pass. 表示項目名 and 太字
    ''' are not checked.
    ''' </summary>
    Private Function 未入力チェック() As Boolean
        Dim blnRet As Boolean = True
        Dim lngR As Integer = 0

        For lngR = 0 To elt設定.MaxRows - 1
            If elt設定(col.表示列, lngR).Text.Length <> 0 Then
                With elt設定(col.表示行, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With
                With elt設定(col.枠の幅, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With
                With elt設定(col.枠の高さ, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With

                With elt設定(col.フォントサイズ, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With

                With elt設定(col.フォント名, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With

                With elt設定(col.センタリング名, lngR)
                    If .Text.Length = 0 Then
                        .BackColor = エラー背景色
                        blnRet = False
                    End If
                End With
            End If
        Next

        Return blnRet
    End Function

    ''' <summary>
    ''' Compares every pair of rows i &lt; j. A pair conflicts when row i's 表示列 is non-empty and
    ''' both 表示列 and 表示行 texts match. For example, rows 0 and 3 that both have 表示列 "2" and 表示行 "1"
    ''' get all four cells highlighted. With fewer than two rows, the loops do not run and the
    ''' result is True.
    ''' </summary>
    Private Function 重複入力チェック() As Boolean
        Dim blnRet As Boolean = True
        Dim lngR As Integer = 0
        Dim lngC As Integer

        For lngR = 0 To elt設定.MaxRows - 2
            For lngC = lngR + 1 To elt設定.MaxRows - 1
                If elt設定(col.表示列, lngR).Text.Length <> 0 Then
                    If elt設定(col.表示列, lngR).Text = elt設定(col.表示列, lngC).Text Then
                        If elt設定(col.表示行, lngR).Text = elt設定(col.表示行, lngC).Text Then
                            blnRet = False
                            elt設定(col.表示行, lngR).BackColor = エラー背景色
                            elt設定(col.表示行, lngC).BackColor = エラー背景色
                            elt設定(col.表示列, lngR).BackColor = エラー背景色
                            elt設定(col.表示列, lngC).BackColor = エラー背景色
                        End If
                    End If
                End If
            Next
        Next

        Return blnRet
    End Function

    ''' <summary>
    ''' Only rows with a non-empty 項目CD are copied. The array index is the grid row index. On
    ''' success or failure, the result message is written to strメッセージ. On failure, the manager's
    ''' error text is appended in parentheses.
    ''' </summary>
    Private Function レイアウト登録(ByRef strメッセージ As String) As Boolean
        Dim blnRet As Boolean = False
        Dim lngR As Integer
        Dim 行 As Integer
        Dim stレイアウト(-1) As Cレイアウト管理.stレイアウト

        For lngR = 0 To elt設定.MaxRows - 1

            If elt設定(col.項目CD, lngR).Text <> "" Then

                ReDim Preserve stレイアウト(lngR)
                行 = lngR
                stレイアウト(行).項目CD = elt設定(col.項目CD, lngR).Text
                stレイアウト(行).表示項目名 = elt設定(col.表示項目名, lngR).Text
                stレイアウト(行).表示列 = elt設定(col.表示列, lngR).Text
                stレイアウト(行).表示行 = elt設定(col.表示行, lngR).Text
                stレイアウト(行).枠の幅 = elt設定(col.枠の幅, lngR).Text
                stレイアウト(行).枠の高さ = elt設定(col.枠の高さ, lngR).Text
                stレイアウト(行).フォントサイズ = elt設定(col.フォントサイズ, lngR).Text
                ' 太字 is read through Value.ToString, unlike the other fields, which use the cell
                ' Text.
                stレイアウト(行).太字 = elt設定(col.太字, lngR).Value.ToString
                stレイアウト(行).フォント名 = elt設定(col.フォント名, lngR).Text
                stレイアウト(行).センタリング名 = elt設定(col.センタリング名, lngR).Text

            End If
        Next

        With mobjレイアウト管理
            If .レイアウト登録(stレイアウト) = False Then
                strメッセージ = "レイアウトデータの登録でエラーが発生しました。"
                strメッセージ = strメッセージ & vbCrLf & "(" & .エラー内容 & ")"
            Else
                blnRet = True
                strメッセージ = "レイアウトデータを登録しました。"
            End If

        End With

        Return blnRet
    End Function

    ''' <summary>
    ''' Keeps frame size shared across the grid. A new 表示列 takes its width from the first other row
    ''' with the same column. A new 表示行 takes its height the same way. Edits with empty text are
    ''' ignored.
    ''' </summary>
    Private Sub elt設定_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt設定.ValueChanged
        Dim lngR As Integer = 0

        If Not elt設定(e.Position.Column, e.Position.Row).Text = "" Then

            Select Case e.Position.Column
                Case col.表示列   '表示列
                    For lngR = 0 To elt設定.MaxRows - 1
                        If Not e.Position.Row = lngR Then
                            If elt設定(col.表示列, lngR).Text = elt設定(col.表示列, e.Position.Row).Text Then
                                elt設定(col.枠の幅, e.Position.Row).Text = elt設定(col.枠の幅, lngR).Text
                                Exit For
                            End If
                        End If
                    Next
                Case col.表示行   '表示行
                    For lngR = 0 To elt設定.MaxRows - 1
                        If Not e.Position.Row = lngR Then
                            If elt設定(col.表示行, lngR).Text = elt設定(col.表示行, e.Position.Row).Text Then
                                elt設定(col.枠の高さ, e.Position.Row).Text = elt設定(col.枠の高さ, lngR).Text
                                Exit For
                            End If
                        End If
                    Next
                ' Changing a width copies it to every row with the same 表示列, including the edited
                ' row. For example, if rows 0 and 2 have 表示列 "3" and row 2's width is set to 40,
                ' row 0 becomes 40.
                Case col.枠の幅   '枠の幅
                    For lngR = 0 To elt設定.MaxRows - 1
                        If elt設定(col.表示列, lngR).Text = elt設定(col.表示列, e.Position.Row).Text Then
                            elt設定(col.枠の幅, lngR).Text = elt設定(col.枠の幅, e.Position.Row).Text
                        End If
                    Next

                Case col.枠の高さ   '枠の高さ
                    For lngR = 0 To elt設定.MaxRows - 1
                        If elt設定(col.表示行, lngR).Text = elt設定(col.表示行, e.Position.Row).Text Then
                            elt設定(col.枠の高さ, lngR).Text = elt設定(col.枠の高さ, e.Position.Row).Text
                        End If
                    Next

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens the configured page as written, without the upper-casing used in Shown. Any exception
    ''' from Process.Start becomes an error message, which is shown after the Try block.
    ''' </summary>
    Private Sub cmdレイアウト表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdレイアウト表示.Click
        Dim strメッセージ As String = ""
        Dim strPage As String

        strPage = gobjIni情報.Layout_Page

        Try
            Diagnostics.Process.Start(strPage)
        Catch ex As Exception
            strメッセージ = "レイアウトの表示でエラーが発生しました。"
            strメッセージ = strメッセージ & vbCrLf & ex.Message
            System.Diagnostics.Debug.WriteLine(ex.Message)
        End Try

        If strメッセージ.Length <> 0 Then
            メッセージ表示_エラー(strメッセージ, "")
        End If
    End Sub
End Class
