' Base form for the individual roster-update screens. It supplies duplicate checks against the
' benefit and recipient tables, plus a read-only mode for input controls. Each duplicate check
' builds a SELECT TOP 1 query, runs it through gobjDB, and returns 0 when nothing matches, 1 when
' a row exists, or 255 after showing an error. The read-only helpers disable or hide each editable
' control and show an overlay Label or ListBox in its place, keeping that overlay in the control's
' Tag so later calls reuse it. SaveControlBackColor must run before read-only is switched off, or
' text boxes turn white instead of getting their original colours back.
Option Strict Off
Option Explicit On

Imports EturanKanri.ValueConverter

Public Class frm名簿データ個別更新ベース
    Inherits frm受付系画面ベース


#Region "  定数  "

    Protected Enum IdxPickOutPerson
        個人番号
        国籍区分

        ''' <summary>
        ''' Its value equals the count of the members above it, for sizing arrays indexed by this
        ''' enum.
        ''' </summary>
        Length
    End Enum

#End Region

#Region "  変数  "

    ''' <summary>
    ''' ロックされていない状態のコントロールのバックカラー保存用
    ''' </summary>
    ''' <remarks>キー:コントロール名 値:Color</remarks>
    Private BACK_COLOR_NORMAL As Hashtable = Nothing

#End Region

#Region "  メソッド  "

#Region "  オーバーライド  "

    ''' <summary>
    ''' フォームが閉じられたときに発生します.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' Drops the stored colours before the base class handles the close.
        If BACK_COLOR_NORMAL IsNot Nothing Then
            BACK_COLOR_NORMAL.Clear()
            BACK_COLOR_NORMAL = Nothing
        End If

        '上位のメソッド呼び出し
        MyBase.OnFormClosed(e)
    End Sub

#End Region

#Region "　　バーコードの重複チェック"

    ''' <summary>
    ''' 指定されたバーコードが他個人と重複していなかった場合に0を返す.
    ''' </summary>
    ''' <param name="strBarcode">   処理対象のバーコード</param>
    ''' <returns>0:該当なし 1:該当あり 255:エラー</returns>
    ''' <remarks></remarks>
    Protected Function GetBarcodeNotDuplicate(ByRef strBarcode As String) As Byte
        ' Every path that sets 255 has already shown an error message, so callers only need to
        ' test the code.
        Dim mRes As Byte = 0    '0=該当なし　1=該当あり　255=エラー

        Dim mBarcode As Long = 0
        ' Parsing fails for empty, non-numeric or out-of-range text. In that case the query is
        ' never run and 255 is returned.
        Dim mValid As Boolean = Long.TryParse(strBarcode, mBarcode)

        Dim mSQL As String = "SELECT TOP 1 * FROM " & Me.TableAccept("定額給付情報")
        mSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
        ' Both sides are compared as integers, so a stored barcode "000123" matches the input
        ' "123".
        mSQL &= " AND CAST([バーコード] AS bigint)=" & mBarcode.ToString

        mSQL &= ";"
        Dim mND As ADODB.Recordset = Nothing
        If mValid = False Then
            Call Me.ShowErrorMessageDB("給付情報のバーコードの確認中にエラーが発生しました。", "バーコードが数値ではありません。")
            mRes = 255
        ElseIf gobjDB.RsSelect(mSQL, mND, 60) = False Then
            Call Me.ShowErrorMessageDB("給付情報のバーコードの確認中にエラーが発生しました。", gobjDB.エラー内容)
            mRes = 255
        End If

        ' Reached only after a successful select. EOF being False means at least one row under the
        ' current system mode has this barcode.
        If mRes <> 255 Then
            Try
                If mND.EOF = False Then
                    mRes = 1
                End If
            Catch ex As Exception
                Call Me.ShowErrorMessageDB("給付情報のバーコードの確認中にエラーが発生しました。", ex.Message)
                mRes = 255
            Finally
                ' The recordset is closed whether or not reading EOF threw.
                mND.Close()
            End Try
        End If
        mND = Nothing
        Return mRes
    End Function

#End Region

#Region "  世帯コードの重複チェック  "

    ''' <summary>
    ''' 指定された世帯コードと他世帯が重複していなかった場合に0を返す.
    ''' </summary>
    ''' <param name="intFamilyCode">    [in]処理対象の世帯コード</param>
    ''' <returns>0:該当なし 1:該当あり 255:エラー</returns>
    ''' <remarks></remarks>
    Protected Function GetFamilyCodeNotDuplicate(ByRef intFamilyCode As Long) As Byte
        ' Integer.MinValue is the no-mode marker, so this overload checks rows of every mode.
        Return GetFamilyCodeNotDuplicate(intFamilyCode, Integer.MinValue)
    End Function

    ''' <summary>
    ''' 指定された世帯コードと他世帯が重複していなかった場合に0を返す.
    ''' </summary>
    ''' <param name="intFamilyCode">    [in]処理対象の世帯コード</param>
    ''' <param name="intSystemMode">    [in]指定モードの世帯コードについては検査対象とならない</param>
    ''' <returns>0:該当なし 1:該当あり 255:エラー</returns>
    ''' <remarks></remarks>
    Protected Function GetFamilyCodeNotDuplicate(ByRef intFamilyCode As Long, ByRef intSystemMode As Integer) As Byte
        Dim mRes As Byte = 0    '0=該当なし　1=該当あり　255=エラー

        Dim mSQL As String = "SELECT TOP 1 * FROM " & Me.TableAccept("定額給付情報")
        ' Example: code 1234 with mode 2 gives "WHERE [世帯コード]=1234 AND([種別コード]!=2);", which skips
        ' rows of mode 2. With the marker, the mode condition is left out.
        mSQL &= " WHERE [世帯コード]=" & intFamilyCode.ToString
        If intSystemMode <> Integer.MinValue Then
            'テーブルとしてはすでに合併のような状態だが、呼び出し元から制御するため条件は関数内部に入れておく
            mSQL &= " AND([種別コード]!=" & intSystemMode.ToString & ")"
        End If
        mSQL &= ";"
        Dim mND As ADODB.Recordset = Nothing
        ' A failed query sets 255, which also skips the person-table check below, since that check
        ' runs only on 0.
        If gobjDB.RsSelect(mSQL, mND, 60) = False Then
            Call Me.ShowErrorMessageDB("給付情報の世帯コードの確認中にエラーが発生しました。", gobjDB.エラー内容)
            mRes = 255
        End If

        If mRes <> 255 Then
            Try
                If mND.EOF = False Then
                    mRes = 1
                End If
            Catch ex As Exception
                Call Me.ShowErrorMessageDB("給付情報の世帯コードの確認中にエラーが発生しました。", ex.Message)
                mRes = 255
            Finally
                mND.Close()
            End Try
        End If
        mND = Nothing

        '国籍混合のため追記
        If mRes = 0 Then
            mSQL = "SELECT TOP 1 * FROM " & Me.TableRecipient("個人情報")
            mSQL &= " WHERE [世帯コード]=" & intFamilyCode.ToString
            mSQL &= ";"
            If gobjDB.RsSelect(mSQL, mND, 60) = False Then
                Call Me.ShowErrorMessageDB("個人情報の世帯コードの確認中にエラーが発生しました。", gobjDB.エラー内容)
                mRes = 255
            End If
            If mRes <> 255 Then
                Try
                    If mND.EOF = False Then
                        mRes = 1
                    End If
                Catch ex As Exception
                    Call Me.ShowErrorMessageDB("個人情報の世帯コードの確認中にエラーが発生しました。", ex.Message)
                    mRes = 255
                Finally
                    mND.Close()
                End Try
            End If
            mND = Nothing
        End If


        ' Returns 1 if either table has the code, 255 after any failure, and 0 only when every
        ' query that ran found nothing.
        Return mRes
    End Function

#End Region

#Region "  コントロールのバックカラー保存  "

    ''' <summary>
    ''' すべてのコントロールのバックカラーを保存します.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SaveControlBackColor()
        ' A fresh table replaces any earlier one, so calling this again re-records the current
        ' colours.
        BACK_COLOR_NORMAL = New Hashtable
        For Each mCtl As Control In Me.Controls
            SaveControlBackColor(mCtl)
        Next
    End Sub

    ''' <summary>
    ''' コントロールのバックカラーを保存します.
    ''' </summary>
    ''' <param name="ctlTarget">対象のコントロール</param>
    ''' <remarks></remarks>
    Private Sub SaveControlBackColor(ByVal ctlTarget As Control)
        Dim mCtl As Control

        If ctlTarget IsNot Nothing Then
            ' Entries are keyed by Name, so controls anywhere in the tree that share a name
            ' overwrite each other, and the one visited last in this depth-first walk wins.
            BACK_COLOR_NORMAL.Item(ctlTarget.Name) = ctlTarget.BackColor
            For Each mCtl In ctlTarget.Controls
                SaveControlBackColor(mCtl)
            Next
        End If
    End Sub

#End Region

#Region "  コントロールの読み取り専用のみに設定します  "
    '　コントロールの読み取り専用のみに設定します.
    Protected Sub SetReadOnlyForCalendarButton(ByVal pButton As ButtonCalendar, ByRef bolReadOnly As Boolean)
        ' lblReadOnly stays Nothing only when Tag already holds a Label from an earlier call. No
        ' Tag, or any other Tag value, leads to a new overlay that replaces the Tag.
        Dim lblReadOnly As System.Windows.Forms.Label = Nothing

        '関連するReadOnly制御ラベルの作成
        If pButton.Tag Is Nothing Then
            lblReadOnly = New Label
        Else
            ' This is an exact type test, so a Tag holding a subclass of Label is not treated as
            ' an overlay.
            If Not pButton.Tag.GetType Is GetType(Label) Then
                lblReadOnly = New Label
            End If
        End If

        If Not (lblReadOnly Is Nothing) Then
            Dim btnCalendar As System.Windows.Forms.Button
            btnCalendar = pButton

            lblReadOnly = New Label()
            ' Replaces the first five characters of the button name with "lblH_", e.g.
            ' "btnC_ModifyDate" becomes "lblH_ModifyDate". A name shorter than five characters
            ' throws.
            lblReadOnly.Name = "lblH_" & btnCalendar.Name.Substring(5)
            lblReadOnly.ForeColor = Me.ForeColor
            lblReadOnly.BackColor = Color.Transparent
            lblReadOnly.BorderStyle = BorderStyle.None
            lblReadOnly.Font = btnCalendar.Font
            lblReadOnly.AutoSize = False

            '### 20101014 追加ここから ############################################
            lblReadOnly.Text = btnCalendar.Text.Trim()

            If btnCalendar.Name.Equals("btnC_ModifyDate") Then
                '修正日の場合は、Textが『No':NNN』となるため、左寄せとする
                lblReadOnly.TextAlign = ContentAlignment.MiddleLeft
            Else
                '氏名・住所・日付などbtnCalendarを使用していれば、右寄せでOKのため
                lblReadOnly.TextAlign = ContentAlignment.MiddleRight
            End If
            '### 追加ここまで ####################################################

            lblReadOnly.Location = btnCalendar.Location
            lblReadOnly.Size = btnCalendar.Size

            ' The button's text is copied when the overlay is created and again each time it is
            ' reused. The button's parent must not be Nothing.
            pButton.Parent.Controls.Add(lblReadOnly)
            ' Storing the overlay in Tag is what sends later calls to the reuse branch below.
            pButton.Tag = lblReadOnly
        Else
            ' Only the text of a reused overlay is refreshed. Its position and size stay as first
            ' captured.
            lblReadOnly = pButton.Tag
            lblReadOnly.Text = pButton.Text.Trim()
        End If

        ' The button and its overlay always take opposite visibility.
        lblReadOnly.Visible = bolReadOnly
        pButton.Visible = Not (bolReadOnly)

    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pCheckBox">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForCheckBox(ByVal pCheckBox As System.Windows.Forms.CheckBox, ByRef bolReadOnly As Boolean)

        '関連するReadOnly制御ラベルの作成
        Dim lblReadOnly As System.Windows.Forms.Label = Nothing

        If pCheckBox.Tag Is Nothing Then
            lblReadOnly = New Label
        Else
            If Not pCheckBox.Tag.GetType Is GetType(Label) Then
                lblReadOnly = New Label
            End If
        End If

        ' New overlays are built as in SetReadOnlyForCalendarButton. The name drops the first
        ' three characters and is prefixed with "lblH_".
        If Not lblReadOnly Is Nothing Then
            lblReadOnly = New System.Windows.Forms.Label
            lblReadOnly.Name = "lblH_" & pCheckBox.Name.Substring(3)
            lblReadOnly.ForeColor = Me.ForeColor
            lblReadOnly.BorderStyle = BorderStyle.None
            lblReadOnly.Font = pCheckBox.Font
            lblReadOnly.TextAlign = pCheckBox.TextAlign
            lblReadOnly.AutoSize = False
            lblReadOnly.Location = pCheckBox.Location
            lblReadOnly.Size = pCheckBox.Size
            ' Approximates the width of the check glyph from the font size, e.g. 9 pt gives
            ' Round(11.25) = 11 pixels. The overlay is moved or shrunk by that amount so it covers
            ' only the caption, not the box.
            Dim intBoxSize As Integer = CInt(Math.Round(pCheckBox.Font.Size * 1.25))
            Select Case pCheckBox.CheckAlign
                ' Box at the left or centre: move right and narrow. At the right: narrow only.
                ' Above the text: move down and shorten. Below: shorten only. All nine alignments
                ' are covered.
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter
                    lblReadOnly.Left += intBoxSize
                    lblReadOnly.Width -= intBoxSize
                Case ContentAlignment.MiddleRight
                    lblReadOnly.Width -= intBoxSize
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    lblReadOnly.Top += intBoxSize
                    lblReadOnly.Height -= intBoxSize
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    lblReadOnly.Height -= intBoxSize
            End Select
            ' The overlay joins the check box's parent, so that parent must not be Nothing.
            pCheckBox.Parent.Controls.Add(lblReadOnly)
            pCheckBox.Tag = lblReadOnly
        Else
            lblReadOnly = pCheckBox.Tag
        End If

        ' Text and parent colour are copied on every switch to read-only, so caption changes made
        ' while editable show up. The check box stays visible but disabled beneath the overlay.
        If bolReadOnly Then
            lblReadOnly.BackColor = pCheckBox.Parent.BackColor
            lblReadOnly.Text = pCheckBox.Text
            lblReadOnly.BringToFront()
            lblReadOnly.Visible = True
            pCheckBox.Enabled = False
        Else
            pCheckBox.Enabled = True
            lblReadOnly.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pCheckedListBox">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForCheckedListBox(ByVal pCheckedListBox As System.Windows.Forms.CheckedListBox, ByRef bolReadOnly As Boolean)

        '関連するReadOnly制御ラベルの作成
        Dim lblReadOnly As System.Windows.Forms.ListBox = Nothing

        If pCheckedListBox.Tag Is Nothing Then
            lblReadOnly = New ListBox
        Else
            If Not pCheckedListBox.Tag.GetType Is GetType(ListBox) Then
                lblReadOnly = New ListBox
            End If
        End If


        If Not lblReadOnly Is Nothing Then
            lblReadOnly.Name = "lst" & pCheckedListBox.Name.Substring(3)
            lblReadOnly.ForeColor = Me.ForeColor
            lblReadOnly.BackColor = pCheckedListBox.Parent.BackColor
            lblReadOnly.Font = pCheckedListBox.Font
            lblReadOnly.Location = pCheckedListBox.Location
            lblReadOnly.Size = pCheckedListBox.Size
            lblReadOnly.HorizontalScrollbar = True
            pCheckedListBox.Parent.Controls.Add(lblReadOnly)
            pCheckedListBox.Tag = lblReadOnly
        Else
            lblReadOnly = pCheckedListBox.Tag
        End If

        ' The list is rebuilt on each switch to read-only from the currently checked items only.
        ' Each checked item must be a ComboItemAttribute, and its Display text is what gets
        ' listed.
        If bolReadOnly Then
            Dim mCmbItem As ComboItemAttribute
            lblReadOnly.Items.Clear()

            For Idx As Integer = 0 To pCheckedListBox.CheckedItems.Count - 1
                mCmbItem = pCheckedListBox.CheckedItems(Idx)
                lblReadOnly.Items.Add(mCmbItem.Display)
            Next

            lblReadOnly.BringToFront()
            lblReadOnly.Visible = True
            ' Unlike the check box, the original list is hidden rather than disabled.
            pCheckedListBox.Visible = False
        Else
            pCheckedListBox.Visible = True
            lblReadOnly.Visible = False
        End If



    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pComboBox">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForComboBox(ByVal pComboBox As System.Windows.Forms.ComboBox, ByRef bolReadOnly As Boolean)
        ' Passing Nothing makes the overlay show the combo box's own text.
        SetReadOnlyForComboBox(pComboBox, bolReadOnly, Nothing)
    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pComboBox">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <param name="strReadOnlyText">Readonly時の表示テキスト</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForComboBox(ByVal pComboBox As System.Windows.Forms.ComboBox, ByRef bolReadOnly As Boolean, ByRef strReadOnlyText As String)
        Dim lblReadOnly As System.Windows.Forms.Label = Nothing

        If pComboBox.Tag Is Nothing Then
            lblReadOnly = New Label
        Else
            If Not pComboBox.Tag.GetType Is GetType(Label) Then
                lblReadOnly = New Label
            End If
        End If

        If Not lblReadOnly Is Nothing Then
            ' The overlay is named "lbl" plus the combo box name minus its first three characters,
            ' and gets a sunken border so it still looks like an input field.
            lblReadOnly.Name = "lbl" & pComboBox.Name.Substring(3)
            lblReadOnly.ForeColor = Me.ForeColor
            lblReadOnly.BackColor = Color.Transparent
            lblReadOnly.BorderStyle = BorderStyle.Fixed3D
            lblReadOnly.Font = pComboBox.Font
            lblReadOnly.TextAlign = ContentAlignment.MiddleLeft
            lblReadOnly.AutoSize = False
            lblReadOnly.Location = pComboBox.Location
            lblReadOnly.Size = pComboBox.Size
            pComboBox.Parent.Controls.Add(lblReadOnly)
            pComboBox.Tag = lblReadOnly
        Else
            lblReadOnly = pComboBox.Tag
        End If

        If bolReadOnly Then
            ' Any text other than Nothing replaces the combo box's displayed text in the overlay.
            If strReadOnlyText Is Nothing Then
                lblReadOnly.Text = pComboBox.Text
            Else
                lblReadOnly.Text = strReadOnlyText
            End If
            lblReadOnly.Visible = True
            pComboBox.Visible = False
        Else
            pComboBox.Visible = True
            lblReadOnly.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pRadioButton">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForRadioButton(ByVal pRadioButton As System.Windows.Forms.RadioButton, ByRef bolReadOnly As Boolean)

        '関連するReadOnly制御ラベルの作成
        Dim lblReadOnly As System.Windows.Forms.Label = Nothing

        If pRadioButton.Tag Is Nothing Then
            lblReadOnly = New Label
        Else
            If Not pRadioButton.Tag.GetType Is GetType(Label) Then
                lblReadOnly = New Label
            End If
        End If

        If Not lblReadOnly Is Nothing Then
            ' Built like the check box overlay with the same box-size offset, e.g. a 12 pt font
            ' gives 15 pixels.
            lblReadOnly.Name = "lblH_" & pRadioButton.Name.Substring(3)
            lblReadOnly.ForeColor = Me.ForeColor
            lblReadOnly.BorderStyle = BorderStyle.None
            lblReadOnly.Font = pRadioButton.Font
            lblReadOnly.TextAlign = pRadioButton.TextAlign
            lblReadOnly.AutoSize = False
            lblReadOnly.Location = pRadioButton.Location
            lblReadOnly.Size = pRadioButton.Size
            Dim intBoxSize As Integer = CInt(Math.Round(pRadioButton.Font.Size * 1.25))
            Select Case pRadioButton.CheckAlign
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter
                    lblReadOnly.Left += intBoxSize
                    lblReadOnly.Width -= intBoxSize
                Case ContentAlignment.MiddleRight
                    lblReadOnly.Width -= intBoxSize
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    lblReadOnly.Top += intBoxSize
                    lblReadOnly.Height -= intBoxSize
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    lblReadOnly.Height -= intBoxSize
            End Select
            pRadioButton.Parent.Controls.Add(lblReadOnly)
            pRadioButton.Tag = lblReadOnly
        Else
            lblReadOnly = pRadioButton.Tag
        End If

        ' The radio button stays visible but disabled. The overlay gets fresh text and the parent
        ' colour, and is brought to the front.
        If bolReadOnly Then
            lblReadOnly.BackColor = pRadioButton.Parent.BackColor
            lblReadOnly.Text = pRadioButton.Text
            lblReadOnly.BringToFront()
            lblReadOnly.Visible = True
            pRadioButton.Enabled = False
        Else
            pRadioButton.Enabled = True
            lblReadOnly.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' コントロールの読み取り専用のみに設定します.
    ''' </summary>
    ''' <param name="pTextBox">対象のコントロール</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyForTextBox(ByVal pTextBox As System.Windows.Forms.TextBox, ByRef bolReadOnly As Boolean)
        Dim mColor As System.Drawing.Color

        ' Text boxes get no overlay. They take the parent's colour while read-only, or the form's
        ' colour when the parent is transparent.
        If bolReadOnly Then
            If pTextBox.Parent.BackColor.Equals(Color.Transparent) Then
                pTextBox.BackColor = Me.BackColor()
            Else
                pTextBox.BackColor = pTextBox.Parent.BackColor
            End If
        Else
            mColor = Nothing
            If Me.BACK_COLOR_NORMAL IsNot Nothing Then
                ' A name missing from the table yields Nothing, which becomes the default Color
                ' and so falls back to white. The same happens when SaveControlBackColor was never
                ' called or the form has closed.
                mColor = Me.BACK_COLOR_NORMAL(pTextBox.Name)
            End If
            If mColor = Nothing Then
                mColor = Color.White
            End If
            pTextBox.BackColor = mColor
        End If
        pTextBox.ReadOnly = bolReadOnly
        ' The tab stop is removed while read-only so keyboard focus skips the box.
        pTextBox.TabStop = Not (bolReadOnly)
    End Sub

    ''' <summary>
    ''' 指定するコントロール内のコンボボックス、テキストフィールド、一部のラジオボタン、
    ''' チェックボックスを読み取り専用設定に変更します.
    ''' </summary>
    ''' <param name="pContainer">対象のコントロールコンテナ</param>
    ''' <param name="bolReadOnly">読取専用にする場合 True</param>
    ''' <remarks></remarks>
    Protected Sub SetReadOnlyOnContainer(ByVal pContainer As System.Windows.Forms.Control, ByRef bolReadOnly As Boolean)

        ' Only direct children are visited, so controls inside nested panels need their own call.
        ' Layout is suspended while overlays are added to the container.
        pContainer.SuspendLayout()
        For Each ctl As System.Windows.Forms.Control In pContainer.Controls
            ' The first matching type test wins, so a control that would match several tests gets
            ' only the first handler.
            If TypeOf ctl Is System.Windows.Forms.TextBox Then
                SetReadOnlyForTextBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is TextBoxNumber Then
                SetReadOnlyForTextBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is TextBoxDate Then
                SetReadOnlyForTextBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is TextBoxKana Then
                SetReadOnlyForTextBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is System.Windows.Forms.ComboBox Then
                SetReadOnlyForComboBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is ButtonCalendar Then
                SetReadOnlyForCalendarButton(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is System.Windows.Forms.CheckBox Then
                SetReadOnlyForCheckBox(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is System.Windows.Forms.RadioButton Then
                SetReadOnlyForRadioButton(ctl, bolReadOnly)
            ElseIf TypeOf ctl Is System.Windows.Forms.CheckedListBox Then
                SetReadOnlyForCheckedListBox(ctl, bolReadOnly)
            End If
        Next
        pContainer.ResumeLayout()
    End Sub

#End Region

#End Region

End Class
