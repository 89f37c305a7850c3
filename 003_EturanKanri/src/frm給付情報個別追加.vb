' A dialog that collects a nationality choice, a household code and a barcode, validates them, and
' hands them back to the caller. The constructor stores the mode and the starting values, and Load
' copies those values into the controls. In the existing-record mode, Load locks the nationality
' buttons and any pre-filled text boxes. The decision button runs checks in a fixed order:
' nationality, household code, barcode, then duplicate lookups. Only when all of these pass does
' it put an object array in Tag and close. Load clears Tag and cancel closes without setting it,
' so the caller reads a Nothing Tag as a cancel.
Option Explicit On

Public Class frm給付情報個別追加
    Inherits frm名簿データ個別更新ベース

    'インスタンス変数宣言
    Private mActionMode As ActionMode = ActionMode.UnInitialized
    ''' <summary>
    ''' Starting states for the two nationality radio buttons; Load assigns them after the panel is
    ''' cleared.
    ''' </summary>
    Private mNationality0 As Boolean = False, mNationality1 As Boolean = False
    Private mFamilyCode As String = String.Empty, mBarcode As String = String.Empty

    '自フォームの列挙型の宣言
    Private Enum ActionMode As Integer
        UnInitialized   '未処理（未初期化）
        Existing        '既存の名簿データを更新する場合(in生成モードの場合)
        AddNew          '新規の名簿データを作成する場合(in生成モードの場合)
    End Enum

    ''' <summary>
    ''' These parameters are only read here and stored in fields for Load to apply. bolPersonAddNew
    ''' chooses whether the household code is checked for duplicates.
    ''' </summary>
    Public Sub New(ByRef bolPersonAddNew As Boolean, _
            ByRef bolNationality0 As Boolean, ByRef bolNationality1 As Boolean, _
            ByRef strFamilyCode As String, ByRef strBarcode As String)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        If bolPersonAddNew Then
            mActionMode = ActionMode.AddNew
        Else
            mActionMode = ActionMode.Existing
        End If

        mNationality0 = bolNationality0 : mNationality1 = bolNationality1
        mFamilyCode = strFamilyCode : mBarcode = strBarcode
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'キャンセル処理
        Me.Close()
    End Sub

    Private Sub btnDecision_Click(sender As Object, e As EventArgs) Handles btnDecision.Click
        '決定処理

        'エラー処理やらチェックやら
        Dim strErrMsg As String = String.Empty
        Dim objControl As System.Windows.Forms.Control = Nothing
        Dim lngChecked As Long = 0

        ' Integer.MinValue is a sentinel meaning neither nationality radio button is checked.
        Dim intNationality As Integer = Integer.MinValue
        If Me.rdoNationality0.Checked Then
            intNationality = 0
        ElseIf Me.rdoNationality1.Checked Then
            intNationality = 1
        End If
        If intNationality = Integer.MinValue Then
            strErrMsg = Me.lblH_Nationality.Text & "を選択してください。" : ShowErrorMessageInput(strErrMsg)
            If Me.rdoNationality0.CanFocus Then
                Me.rdoNationality0.Focus()
            End If
            Exit Sub
        End If

        Dim lngFamilyCode As Long = Long.MinValue
        Dim strFamilyCode As String = Me.txtFamilyCode.Text.Trim
        If strFamilyCode.Length < 1 Then
            '入力された世帯CDが0文字以下の場合
            strErrMsg = Me.lblH_FamilyCode.Text & "を入力してください。" : ShowErrorMessageInput(strErrMsg)
        ElseIf Long.TryParse(strFamilyCode, lngFamilyCode) = False Then
            '入力された世帯CDが数値として使用できない場合
            strErrMsg = Me.lblH_FamilyCode.Text & "に数値として使用できない値が入力されています。" : ShowErrorMessageInput(strErrMsg)
            ' A failed TryParse leaves 0 in the output. Resetting to the sentinel makes the check
            ' below catch it: input "abc" gives 0, is reset, and focus moves to the textbox.
            lngFamilyCode = Long.MinValue
        End If
        If lngFamilyCode = Long.MinValue Then
            If Me.txtFamilyCode.CanSelect Then
                Me.txtFamilyCode.Select()
            End If
            Exit Sub
        End If

        ' The barcode is parsed only to prove it is numeric. The trimmed text is what gets
        ' returned, so leading zeros such as "0012" are kept.
        Dim lngBarcode As Long = Long.MinValue
        Dim strBarcode As String = Me.txtBarcode.Text.Trim
        If strBarcode.Length < 1 Then
            '入力されたバーコードが0文字以下の場合
            strErrMsg = Me.lblH_Barcode.Text & "を入力してください。" : ShowErrorMessageInput(strErrMsg)
        Else
            lngBarcode = Long.MinValue
            If Long.TryParse(strBarcode, lngBarcode) = False Then
                '入力されたバーコードが数値として使用できない場合
                strErrMsg = Me.lblH_Barcode.Text & "に数値として使用できない値が入力されています。" : ShowErrorMessageInput(strErrMsg)
                ' Clearing the string signals failure, so the check below handles both blank and
                ' non-numeric input with one test.
                strBarcode = String.Empty
            End If
        End If
        If strBarcode.Length < 1 Then
            If Me.txtBarcode.CanSelect Then
                Me.txtBarcode.Select()
            End If
            Exit Sub
        End If

        '開始処理
        Me.Enabled = False : Me.Cursor = Cursors.WaitCursor

        ' lngChecked is 0 when a lookup finds no clash and 1 when it finds a duplicate. The
        ' household check runs only in AddNew mode, and the barcode check runs only while the
        ' value is still 0.
        lngChecked = 0 : objControl = Nothing
        If mActionMode = ActionMode.AddNew Then
            lngChecked = Me.GetFamilyCodeNotDuplicate(intNationality, lngFamilyCode)
            If lngChecked = 1 Then
                strErrMsg = Me.lblH_FamilyCode.Text & "に他の情報と重複する値が入力されています。" : ShowErrorMessageInput(strErrMsg)
                objControl = Me.txtFamilyCode
            End If
        End If
        If lngChecked = 0 Then
            lngChecked = Me.GetBarcodeNotDuplicate(strBarcode)
            If lngChecked = 1 Then
                strErrMsg = Me.lblH_Barcode.Text & "に他の給付情報と重複する値が入力されています。" : ShowErrorMessageInput(strErrMsg)
                objControl = Me.txtBarcode
            End If
        End If

        '終了処理
        Me.Enabled = True : Me.Cursor = Cursors.Default
        ' The form is enabled again before this point because a disabled control cannot take the
        ' selection.
        If objControl IsNot Nothing Then
            If objControl.CanSelect Then
                objControl.Select()
            End If
        End If

        ' Any positive lookup result leaves Tag unset and keeps the dialog open.
        If lngChecked > 0 Then Exit Sub

        '処理終了後に返し値を作成してFormを閉じる
        Dim objRet(2) As Object
        ' Tag holds index 0 = nationality as Integer, 1 = household code as Long, and 2 = barcode
        ' as String.
        objRet(0) = intNationality : objRet(1) = lngFamilyCode : objRet(2) = strBarcode
        Me.Tag = objRet

        Me.Close()
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " " & "給付情報追加"
        ' gSystemMode picks the benefit name that replaces the "*" placeholder in the message
        ' label; any other value just removes it.
        Select Case gSystemMode
            Case 0
                '臨時福祉給付金においては「*」を置換
                Me.lblMessage.Text = Me.lblMessage.Text.Replace("*", "臨時福祉給付金の")
            Case 1
                '子育て世帯臨時特例給付金においては「*」を置換
                Me.lblMessage.Text = Me.lblMessage.Text.Replace("*", "子育て世帯臨時特例給付金の")
            Case Else
                '未処理（未初期化）の場合は全て消去
                Me.lblMessage.Text = Me.lblMessage.Text.Replace("*", "")
        End Select

        '入力項目をクリア
        ClearControlOnContainer(Me.pnlInfo)
        ' Values are applied after ClearControlOnContainer so the clear does not wipe them.
        Me.rdoNationality0.Checked = mNationality0 : Me.rdoNationality1.Checked = mNationality1
        Me.txtFamilyCode.Text = mFamilyCode : Me.txtBarcode.Text = mBarcode

        ' Text boxes are locked only when they already hold text, so empty ones can still be
        ' filled in.
        If mActionMode = ActionMode.Existing Then
            SetReadOnlyForRadioButton(Me.rdoNationality0, True) : SetReadOnlyForRadioButton(Me.rdoNationality1, True)
            If Me.txtFamilyCode.Text.Trim.Length > 0 Then SetReadOnlyForTextBox(Me.txtFamilyCode, True)
            If Me.txtBarcode.Text.Trim.Length > 0 Then SetReadOnlyForTextBox(Me.txtBarcode, True)
        End If
        ' Clearing Tag lets a cancel be told apart from a confirmed result.
        Me.Tag = Nothing
    End Sub

End Class
