' Handles the events of an individual reception form: the accept button collects an acceptance
' date, a progress code and bank details and writes them, keys F1 to F12 click matching buttons
' that open memo, search, correction, print, image and reset actions, and the bank and branch code
' boxes open lookup dialogs. The shared mFormState gates the handlers: values below Shown make
' input handlers do nothing, and Edited makes actions ask before discarding changes. Holding Ctrl
' sets IsSecretView on every function object, which F6 and F10 require and which switches F8 to a
' different print dialog; releasing Ctrl clears it. After a dialog reports an update, the form
' reloads by putting the stored barcode back into txtBarcode and calling doSearch. Reset runs its
' database steps in one transaction and rolls back if any step fails.
Option Strict On
Option Explicit On

Imports EturanKanri.mdlUtil
Imports EturanKanri.mdlConst
Imports EturanKanri.mdlSystem
Imports EturanKanri.mdlMaster
Imports EturanKanri.mdlMasterInfo
Imports EturanKanri.mdlBME
Imports EturanKanri.mdlQR
Imports EturanKanri.mdlSearch
Imports EturanKanri.mdlReportSTC
Imports EturanKanri.mdlLib
Imports EturanKanri.mdlDecline
Imports EturanKanri.mdlReport

Partial Public Class frm個別受付

    Inherits EturanKanri.frm受付系画面ベース

    Protected mSupplyWayNecessary As Boolean = False
    Protected mSupplyWaySaved As Boolean = False

    Friend WithEvents lblAcceptDate As New System.Windows.Forms.Label
    Friend WithEvents lblDecline As New EturanKanri.LabelNoClear
    Friend WithEvents lblRepayment As New EturanKanri.LabelNoClear
    Friend WithEvents lblNotReach As New EturanKanri.LabelNoClear

    Friend WithEvents lblBankItem0 As New EturanKanri.LabelNoClear
    Friend WithEvents lblBankItem1 As New EturanKanri.LabelNoClear
    Friend WithEvents lblBankItem4 As New EturanKanri.LabelNoClear

    Friend WithEvents lblBankNameNo As New System.Windows.Forms.Label
    Friend WithEvents lblBranchNameNo As New System.Windows.Forms.Label
    Friend WithEvents lblAccountNo As New System.Windows.Forms.Label
    Friend WithEvents lblAccountName As New System.Windows.Forms.Label
    Friend WithEvents lblBookNo0 As New System.Windows.Forms.Label
    Friend WithEvents lblBookNo1 As New System.Windows.Forms.Label
    Friend WithEvents lblBookAccountName As New System.Windows.Forms.Label

    ''' <summary>
    ''' Starts as UnInitialized. Handlers compare it with Shown using &lt; and &gt;=, so they rely
    ''' on the enum's order, and dialogs that discard data check for Edited.
    ''' </summary>
    Private mFormState As FormState = FormState.UnInitialized
    ''' <summary>
    ''' Starts at Integer.MinValue, which no grid row index can equal.
    ''' </summary>
    Private mIndexActivePerson As Integer = Integer.MinValue

    Public Sub New(ByVal lngPersonNumber As Long)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mPersonNumber = lngPersonNumber

        '機能情報の登録
        'ファンクション数分、機能情報を再作成

        ReDim objFunction(11)

        ' Each entry pairs an F-key header label with its button, and the index is the key number
        ' minus one. So objFunction(5) is F6, objFunction(7) is F8 and objFunction(9) is F10, as
        ' the handlers below use them.
        objFunction(0) = New FunctionObject(lblH_Function1, btnF01)
        objFunction(1) = New FunctionObject(lblH_Function2, btnF02)
        objFunction(2) = New FunctionObject(lblH_Function3, btnF03)
        objFunction(3) = New FunctionObject(lblH_Function4, btnF04)
        objFunction(4) = New FunctionObject(lblH_Function5, btnF05)
        objFunction(5) = New FunctionObject(lblH_Function6, btnF06)
        objFunction(6) = New FunctionObject(lblH_Function7, btnF07)
        objFunction(7) = New FunctionObject(lblH_Function8, btnF08)
        objFunction(8) = New FunctionObject(lblH_Function9, btnF09)
        objFunction(9) = New FunctionObject(lblH_Function10, btnF10)
        objFunction(10) = New FunctionObject(lblH_Function11, btnF11)
        objFunction(11) = New FunctionObject(lblH_Function12, btnF12)

    End Sub

    ''' <summary>
    ''' Each GetValue call returns a sentinel when its input is not usable: a default Date,
    ''' ProgressCode.None or a Nothing array. Any sentinel stops the method before anything is
    ''' written. The user must also confirm in AskSetProgress before UpdateAcceptData is built and
    ''' passed to UpdateDB.
    ''' </summary>
    Protected Overridable Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnAccept.Click

        '受付日、進捗状況(直下辞退)、口座情報、不達チェック、メモを更新

        Dim dteAcceptDate As Date

        dteAcceptDate = Me.GetValueAcceptDate()

        ' Comparing a Date with Nothing tests for the default value (midnight, 1 January of year
        ' 1), which GetValueAcceptDate returns when there is no date.
        If dteAcceptDate = Nothing Then Exit Sub

        Dim pgrsState As ProgressCode = Me.GetValueProgress(ProgressCode.受付P)

        If pgrsState = ProgressCode.None Then Exit Sub

        Dim strBookInfo() As String = GetValueBankInfo(False, False)

        If strBookInfo Is Nothing Then Exit Sub

        If AskSetProgress(pgrsState, True) = False Then Exit Sub

        Dim udtUpdateData As New UpdateAcceptData()

        udtUpdateData.受付日D = dteAcceptDate
        udtUpdateData.口座情報S = strBookInfo

        UpdateDB(pgrsState, udtUpdateData)

    End Sub

    ''' <summary>
    ''' F1 ignores clicks while this is False.
    ''' </summary>
    Private mUseableMemo As Boolean = False

    Private Sub ActionFunction01(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF01.Click

        If mUseableMemo = False Then Exit Sub

        ' The memo dialog hands back its text through Tag. A Nothing Tag leaves mメモS as it was.
        Dim frmForm As New frmメモ機能(m国籍区分I, m世帯コードL, mメモS)
        frmForm.ShowDialog(Me)

        If frmForm.Tag Is Nothing = False Then
            mメモS = CType(frmForm.Tag, String)
        End If

        frmForm.Dispose()
        frmForm = Nothing

    End Sub

    Private Sub ActionFunction02(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF02.Click

        ' The detailed search is refused while the barcode box has text, because a successful
        ' search writes its own barcode into that box and searches by it. Focus is sent back to
        ' the barcode box.
        If Me.txtBarcode.Text.Trim.Length > 0 Then

            Me.ShowErrorMessageInput("バーコードを入力した状態での検索は実行できません。")
            Me.txtBarcode.Select()

            Exit Sub

        End If

        Dim frm検索 As New frm詳細検索

        frm検索.Keyカナ氏名 = txtPersonNameKana.Text.Trim
        frm検索.Key生年月日 = txtPersonBD.Text.Trim

        ' ResultData is read before the dialog is disposed, because it cannot be read afterwards.
        Dim blnPushedOK As Boolean = (frm検索.ShowDialog(Me) = DialogResult.OK)

        Dim strResult As String(,) = frm検索.ResultData

        If blnPushedOK = False Then

            ' On any result other than OK, search keys typed in the dialog are copied back to the
            ' form so they are kept. Only non-empty values overwrite the boxes.
            Dim strPersonName As String = frm検索.Keyカナ氏名
            Dim strBirthDay As String = frm検索.Key生年月日

            If String.IsNullOrEmpty(strPersonName) = False Then txtPersonNameKana.Text = strPersonName
            If String.IsNullOrEmpty(strBirthDay) = False Then txtPersonBD.Text = strBirthDay

        End If

        frm検索.Dispose()
        frm検索 = Nothing

        If blnPushedOK = False Then Exit Sub

        ' SearchDataExtract reduces the result grid to one barcode. An empty result means nothing
        ' is searched.
        Dim バーコードS As String = Me.SearchDataExtract(strResult)

        If String.IsNullOrEmpty(バーコードS) = False Then

            Me.txtBarcode.Text = バーコードS

            Me.doSearch(SearchKind.KeyBarCode, True)

        End If

    End Sub

    Private Sub ActionFunction03(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF03.Click

        ' F3 and F4 both forget the last supply way and clear the controls. They differ only in
        ' where focus lands: the kana name box here, the barcode box in F4.
        mLastSupplyWay = Nothing

        Me.clearControl()

        Me.txtPersonNameKana.Focus()

    End Sub

    Private Sub ActionFunction04(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF04.Click

        mLastSupplyWay = Nothing

        Me.clearControl()

        Me.txtBarcode.Focus()

    End Sub

    Private Sub ActionFunction05(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF05.Click

        ' F5 reloads the current record from its stored barcode. If there are unsaved edits it
        ' asks first, with No as the default button. F10 also calls this after a reset, and it
        ' sets the state to Shown first so that no prompt appears.
        If Me.mFormState = FormState.Edited Then

            If MessageBox.Show(text:="編集後、保存されていない情報があります。" & vbCrLf & _
                          "変更を破棄して最新の情報を表示しますか？", caption:=Me.Text, _
                          buttons:=MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Question, _
                          defaultButton:=MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

        End If

        Me.txtBarcode.Text = mバーコードS

        Me.doSearch(SearchKind.KeyBarCode)

    End Sub


    Private Sub ActionFunction06(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF06.Click

        ' Runs only while Ctrl is held, because OnKeyDown sets the flag only then.
        If objFunction(5).IsSecretView = False Then Exit Sub

        Dim boolCheck As Boolean = True
        Dim boolRefrshed As Boolean = False

        If Me.mFormState = FormState.Edited Then

            If MessageBox.Show(text:="編集後、保存されていない情報があります。" & vbCrLf & _
                          "変更を破棄して申請情報の修正を行いますか？", caption:=Me.Text, _
                          buttons:=MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Question, _
                          defaultButton:=MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then boolCheck = False

        End If

        If boolCheck Then

            ' The correction dialog gets the record's codes and every stored date field, so it can
            ' show and change the whole progress history.
            Dim objModify As New frm申請情報修正

            objModify.種別コードI = gSystemMode
            objModify.国籍区分I = m国籍区分I
            objModify.世帯コードL = m世帯コードL
            objModify.進捗状況I = m進捗状況I
            objModify.発送日D = m発送日D
            objModify.返戻日D = m返戻日D
            objModify.再発送日D = m再発送日D
            objModify.受付日D = m受付日D
            objModify.審査日D = m審査日D
            objModify.審査日時D = m審査日時D
            objModify.口座情報入力日D = m口座情報登録日D
            objModify.支給通知書類発送日D = m支給通知書発送日D
            objModify.振込予定日D = m振込み予定日D
            objModify.振込日D = m振込み日D
            objModify.返金日D = m返金日D
            objModify.辞退日D = m辞退日D
            objModify.勧奨通知送付日D = m勧奨通知送付日D
            objModify.不備通知送付日D = m不備通知送付日D
            objModify.申請書転送日D = m申請書転送日D
            objModify.勧奨通知転送日D = m勧奨通知転送日D
            objModify.返金依頼書発送日D = m返金依頼書発送日D
            objModify.返金受領書発送日D = m返金受領書発送日D
            objModify.組戻し通知発送日D = m組戻し通知発送日D
            objModify.再送付番号I = m再送付番号I
            objModify.返金対象登録日D = m返金対象登録日D
            objModify.返金口座登録日D = m返金口座登録日D
            objModify.返金データ作成日D = m返金データ作成日D

            objModify.ShowDialog(Me)

            boolRefrshed = objModify.IsUpdated()

            objModify.Dispose()
            objModify = Nothing

        End If

        ' The flag is cleared whether or not the dialog was opened, so F6 needs Ctrl again before
        ' it runs once more.
        objFunction(5).IsSecretView = False

        If boolRefrshed Then

            Me.txtBarcode.Text = mバーコードS

            Me.doSearch(SearchKind.KeyBarCode)

        End If

    End Sub

    Private Sub ActionFunction07(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF07.Click

        ' Seven label lines are built from the record's barcode and from the first person (index
        ' 0): kanji name, kana name, birth date in Japanese era format followed by sex, postal
        ' code and two address lines.
        Dim labelData(6) As String

        labelData(0) = mバーコードS
        labelData(1) = m漢字氏名S(0)
        labelData(2) = mカナ氏名S(0)
        ' The format string gives era, year, month and day. A full-width space separates the date
        ' from the sex.
        labelData(3) = C日付.和暦変換(m生年月日D(0), "gy年M月d日") & "　" & m性別S(0)
        labelData(4) = m現住所郵便番号S(0)
        labelData(5) = m現住所0S(0)
        labelData(6) = m現住所1S(0)

        Dim blnPrinted As Boolean = mdlACPrin.PrintSendLabel(labelData, "0", "rpt_label70")

    End Sub

    Private Sub ActionFunction08(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF08.Click

        Dim boolCheck As Boolean = True
        Dim boolRefrshed As Boolean = False

        ' Without Ctrl this opens the application print dialog; with Ctrl it opens frm交付決定書印刷.
        ' Both ask the same unsaved-edit question first.
        If objFunction(7).IsSecretView = False Then

            If Me.mFormState = FormState.Edited Then

                If MessageBox.Show(text:="編集後、保存されていない情報があります。" & vbCrLf & _
                              "変更を破棄して申請書の印刷を行いますか？", caption:=Me.Text, _
                              buttons:=MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Question, _
                              defaultButton:=MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then boolCheck = False

            End If

            If boolCheck Then

                Dim objPrint As New frm申請書印刷

                objPrint.pバーコード = mバーコードS
                ' The supply number is zero-padded on the left to the barcode's length. For
                ' example, number 123 with an 8-character barcode gives "00000123".
                objPrint.p支給番号 = Me.m支給番号L.ToString.PadLeft(mバーコードS.Length, "0"c)
                objPrint.p国籍区分 = Me.m国籍区分I.ToString

                objPrint.ShowDialog(Me)

                boolRefrshed = objPrint.IsUpdated

                objPrint.Dispose()
                objPrint = Nothing

            End If

        Else

            If Me.mFormState = FormState.Edited Then

                If MessageBox.Show(text:="編集後、保存されていない情報があります。" & vbCrLf & _
                              "変更を破棄して申請書の印刷を行いますか？", caption:=Me.Text, _
                              buttons:=MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Question, _
                              defaultButton:=MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then boolCheck = False

            End If

            If boolCheck Then

                Dim objPrint As New frm交付決定書印刷

                objPrint.pバーコード = mバーコードS
                objPrint.p支給番号 = Me.m支給番号L.ToString.PadLeft(mバーコードS.Length, "0"c)
                objPrint.p国籍区分 = Me.m国籍区分I.ToString
                ' m支給方法区分C is turned into a string and then into an Integer. A value that is not
                ' numeric would make CType throw.
                objPrint.p支給区分 = CType(Me.m支給方法区分C.ToString, Integer)

                objPrint.ShowDialog(Me)

                boolRefrshed = objPrint.IsUpdated

                objPrint.Dispose()
                objPrint = Nothing

            End If

        End If

        ' Cleared after either branch, so the next F8 without a fresh Ctrl press opens the
        ' application print dialog.
        objFunction(7).IsSecretView = False

        If boolRefrshed Then

            Me.txtBarcode.Text = mバーコードS

            Me.doSearch(SearchKind.KeyBarCode)

        End If

    End Sub

    Private Sub ActionFunction09(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF09.Click

        Dim strPath As String = String.Empty
        Dim strFile As String = String.Empty

        Dim strDirectry As String = String.Empty

        ' Removes one trailing backslash before the server connection. For example, "X\" becomes
        ' "X", and "X" is left as it is.
        If SAVE_IMAGE_DIRECTRY_PATH.Substring(SAVE_IMAGE_DIRECTRY_PATH.Length - 1, 1) = "\" Then

            strDirectry = SAVE_IMAGE_DIRECTRY_PATH.Substring(0, SAVE_IMAGE_DIRECTRY_PATH.Length - 1)

        Else

            strDirectry = SAVE_IMAGE_DIRECTRY_PATH

        End If

        ' A positive result from ConnectSrv stops the handler without a message.
        If mdlLib.ConnectSrv(strDirectry, gobjユーザー.ユーザーID, gobjユーザー.パスワード) > 0 Then Exit Sub

        ' The stored path and file name of the first entry are tried first. If that file is
        ' missing, a file named after the barcode in the save directory is tried, first .jpg and
        ' then .tif, so .tif wins when both exist.
        If My.Computer.FileSystem.FileExists(m申請書画像パスS(0) & m申請書ファイル名S(0)) = False Then

            strPath = String.Empty
            strFile = String.Empty

            If My.Computer.FileSystem.FileExists(SAVE_IMAGE_DIRECTRY_PATH & mバーコードS & ".jpg") Then

                strPath = SAVE_IMAGE_DIRECTRY_PATH
                strFile = mバーコードS & ".jpg"

            End If

            If My.Computer.FileSystem.FileExists(SAVE_IMAGE_DIRECTRY_PATH & mバーコードS & ".tif") Then

                strPath = SAVE_IMAGE_DIRECTRY_PATH
                strFile = mバーコードS & ".tif"

            End If

            ' The error shows the stored path that failed, not the fallback names.
            If String.IsNullOrEmpty(strFile) Then

                Dim strMessage As String = "申請書の画像ファイルを開けません、ファイルが存在するか確認してください。"
                strMessage &= vbCrLf & "指定されたパス(" & m申請書画像パスS(0) & m申請書ファイル名S(0) & ")"
                strMessage &= vbCrLf & "ファイルがネットワーク上にある場合はアクセス可能かどうか確認してください。"

                Me.ShowErrorMessageCommon(strMessage, "申請書画像表示", MessageBoxIcon.Exclamation)
                Exit Sub

            End If

        Else

            strPath = m申請書画像パスS(0)
            strFile = m申請書ファイル名S(0)

        End If

        Dim objPrint As New frm画像表示(strFile, strPath)

        objPrint.ShowDialog(Me)

        objPrint.Dispose()
        objPrint = Nothing

    End Sub

    Private Sub ActionFunction10(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF10.Click

        ' Reset runs only while Ctrl is held. Declining either confirmation clears the flag and
        ' stops.
        If objFunction(9).IsSecretView = False Then Exit Sub

        Dim strMessage As String

        strMessage = "以下の申し込みを発送済みの状態に戻します。"
        strMessage &= vbCrLf & vbCrLf
        strMessage &= "  " & Me.lblH_SupplyNo.Text & "：" & Me.lblSupplyNo.Text

        ' The representative's name line is added only when the household has at least one person.
        If m世帯人数I > 0 Then strMessage &= vbCrLf & "  代表者氏名：" & m漢字氏名S(0)

        strMessage &= vbCrLf & vbCrLf & "これまでに行われた処理は全て初期化され、"
        strMessage &= vbCrLf & "元に戻すことはできません。"
        strMessage &= vbCrLf & vbCrLf & "初期化を実行しますか？"

        If MessageBox.Show(strMessage, "リセット", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) _
           <> Windows.Forms.DialogResult.Yes Then

            objFunction(9).IsSecretView = False

            Exit Sub

        End If

        ' When IsUnlockPaySum is False for the current progress, a second, stronger confirmation
        ' is required before the reset goes ahead.
        If gobjDBRelate.IsUnlockPaySum(m進捗状況I) = False Then

            strMessage = "この申し込みは振込データが出力済みとなっています。"
            strMessage &= vbCrLf & vbCrLf & _
                          "設定された給付額も含め、全ての処理が初期化され、"
            strMessage &= vbCrLf & "元に戻すことはできません。"
            strMessage &= vbCrLf & vbCrLf & "初期化を実行しますか？"

            If MessageBox.Show(strMessage, "リセット", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) _
               <> Windows.Forms.DialogResult.Yes Then

                objFunction(9).IsSecretView = False

                Exit Sub

            End If

        End If

        ' Pending history targets are cleared before the transaction, so BatchInsertHistory
        ' records only what this reset produces.
        gobjHistory.BatchTargetClear()

        Dim blnExec As Boolean

        ' Each step runs only if every earlier one succeeded: begin, three Format calls, history
        ' insert, commit. Any failure leaves blnExec False and leads to the single rollback below.
        blnExec = gobjDB.DbBeginTrans()

        If blnExec = False Then Me.ShowErrorMessageDB( _
                    "初期化処理の準備中にエラーが発生しました。", _
                    gobjDB.エラー内容)

        If blnExec Then blnExec = Me.FormatProvision(m国籍区分I, m世帯コードL)
        If blnExec Then blnExec = Me.FormatPayInfo(m国籍区分I, m世帯コードL)
        If blnExec Then blnExec = Me.FormatPersonDecline(m国籍区分I, m世帯コードL)

        If blnExec Then

            blnExec = gobjHistory.BatchInsertHistory()

            If blnExec = False Then Me.ShowErrorMessageDB( _
                        "処理履歴の登録中にエラーが発生しました。", _
                        gobjHistory.ErrorMessage)

        End If

        If blnExec Then

            blnExec = gobjDB.DbCommitTrans()

            If blnExec = False Then Me.ShowErrorMessageDB( _
                        "初期化処理中にエラーが発生しました。", _
                        gobjDB.エラー内容)
        End If

        If blnExec = False Then gobjDB.DbRollbackTrans()

        If blnExec Then

            Me.ShowInformationMessage("初期化を実行しました。", "リセット")

            ' The state is set to Shown before F5 is called, so F5 skips its unsaved-edit prompt
            ' and reloads the reset record.
            mFormState = FormState.Shown

            Me.ActionFunction05(sender, e)

        End If

    End Sub

    Private Sub ActionFunction12(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnF12.Click

        ' Closing goes through OnFormClosing, which can cancel it when there are unsaved edits.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills an empty account name box with the first person's kana name, but only when a household
    ''' is loaded and the related account fields are filled. For the bank account this means one of
    ''' three radio buttons plus the bank and branch codes. For the book account it means both book
    ''' numbers. The text is selected so typing replaces it.
    ''' </summary>
    Private Sub AccountName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtAccountName.GotFocus, txtBookAccountName.GotFocus

        Dim txtAccountInfo As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        If txtAccountInfo.Text.Trim.Length > 0 Then Exit Sub

        Dim boolDataExists As Boolean

        boolDataExists = (m世帯人数I > 0)

        If boolDataExists Then

            If txtAccountInfo.Equals(Me.txtAccountName) Then

                boolDataExists = (rdoBankItem0.Checked OrElse rdoBankItem1.Checked OrElse _
                                    rdoBankItem4.Checked)

                If boolDataExists Then boolDataExists = (txtBankNameNo.Text.Trim.Length > 0)
                If boolDataExists Then boolDataExists = (txtBranchNameNo.Text.Trim.Length > 0)

            Else

                boolDataExists = (txtBookNo0.Text.Trim.Length > 0)
                If boolDataExists Then boolDataExists = (txtBookNo1.Text.Trim.Length > 0)

            End If

        End If

        If boolDataExists Then

            txtAccountInfo.Text = mカナ氏名S(0)
            txtAccountInfo.SelectAll()

        End If

    End Sub

    ''' <summary>
    ''' What happens depends on which codes are filled and which box was used. With both codes, the
    ''' names are looked up directly. With only the bank code, from the bank box, only the bank name
    ''' is looked up. With only the branch code, from the branch box, an error asks for the bank.
    ''' Otherwise the dialogs below open.
    ''' </summary>
    Private Sub BankCode_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtBranchNameNo.DoubleClick, txtBankNameNo.DoubleClick

        Dim strBankCode As String = txtBankNameNo.Text.Trim()
        Dim strBranchCode As String = txtBranchNameNo.Text.Trim()

        If strBankCode.Length > 0 And strBranchCode.Length > 0 Then

            setBankName(strBankCode, strBranchCode)

            CType(sender, TextBoxNumber).Select()

            Exit Sub

        End If

        Dim blnPushedOK As Boolean

        If strBankCode.Length > 0 And sender.Equals(txtBankNameNo) Then

            setBankName(strBankCode, Nothing)

            Me.txtBankNameNo.Select()

            Exit Sub

        End If

        If strBranchCode.Length > 0 And sender.Equals(txtBranchNameNo) Then

            Me.ShowErrorMessageInput(lblH_BankName.Text & "の値を入力してください。")

            Me.txtBankNameNo.Select()

            Exit Sub

        End If

        ' This works out to: the bank code is empty and the sender is the bank box. For example, a
        ' double-click on an empty bank box opens the bank search and then, if the branch box is
        ' empty, the branch search.
        If ((strBankCode.Length < 1 And strBranchCode.Length < 1) Or _
        (strBankCode.Length < 1 And sender.Equals(txtBankNameNo))) AndAlso sender.Equals(txtBankNameNo) Then  '支店が入力されていない銀行検索

            Dim frm銀行検索 As New frm銀行検索

            frm銀行検索.ShowDialog(Me)

            blnPushedOK = Not (frm銀行検索.Tag Is Nothing)

            If blnPushedOK Then

                ' The bank search returns Tag as a string array: code at index 0, name at index 1.
                ' A Nothing Tag means nothing was chosen.
                Dim strResult() As String = CType(frm銀行検索.Tag, String())

                txtBankNameNo.Text = strResult(0)
                lblBankName.Text = strResult(1)

                strBankCode = strResult(0).Trim

            End If

            frm銀行検索.Dispose()
            frm銀行検索 = Nothing

            If blnPushedOK = False Then

                Me.txtBankNameNo.Select()

                Exit Sub

            End If

            ' If a branch code was already typed, it is checked against the newly chosen bank
            ' instead of opening the branch search.
            If strBranchCode.Length > 0 Then

                setBankName(strBankCode, strBranchCode, False)

                Me.txtBranchNameNo.Select()

                Exit Sub

            End If

        End If

        ' This point is reached from the branch box when the bank code is filled and the branch
        ' code is empty, from the branch box when both are empty (the bank code passed is then
        ' empty), or after a bank was chosen with no branch. Tag returns bank code, bank name,
        ' branch code and branch name at indexes 0 to 3.
        Dim frm支店検索 As New frm銀行支店検索(strBankCode)

        frm支店検索.ShowDialog(Me)

        blnPushedOK = Not (frm支店検索.Tag Is Nothing)

        If blnPushedOK Then

            Dim strResult() As String = CType(frm支店検索.Tag, String())

            txtBankNameNo.Text = strResult(0)
            lblBankName.Text = strResult(1)
            txtBranchNameNo.Text = strResult(2)
            lblBranchName.Text = strResult(3)

        End If

        frm支店検索.Dispose()
        frm支店検索 = Nothing

        Me.txtBranchNameNo.Select()

    End Sub

    Private Sub BankCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtBranchNameNo.KeyDown, txtBankNameNo.KeyDown

        Select Case e.KeyData

            Case Keys.Enter

                ' Enter in either code box runs the same logic as a double-click.
                BankCode_DoubleClick(sender, e)

        End Select

    End Sub

    Private Sub btnFamilyInfoNarrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnFamilyInfoNarrow.Click

        Me.setFamilyInfoWide(False)
        Me.dgvFamilyInfo.Focus()

    End Sub

    Private Sub btnFamilyInfoWide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnFamilyInfoWide.Click

        Me.setFamilyInfoWide(True)
        Me.dgvFamilyInfo.Focus()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSearch.Click    '検索時

        Me.doSearch(SearchKind.KeyPersonName, True)

    End Sub

    Private Sub chkPersonState_KeyDown(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles chkDecline.KeyDown, chkRepayment.KeyDown

        ' Enter toggles the decline or repayment check box, but only once the form is at Shown or
        ' above.
        If mFormState < FormState.Shown Then Exit Sub

        Dim chkSender As CheckBox

        Select Case e.KeyData

            Case Keys.Enter

                chkSender = CType(sender, CheckBox)

                chkSender.Checked = (chkSender.Checked = False)

        End Select

    End Sub

    Private Sub chkNotReach_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles chkNotReach.CheckedChanged

        ' A change is written to the database at once, but only when the form is at Shown or above
        ' and the check box and its parent are both visible and enabled. Changes made while
        ' loading, or while the box is hidden or disabled, are not written.
        If mFormState < FormState.Shown Then Exit Sub

        If chkNotReach.Parent.Visible = False Then Exit Sub
        If chkNotReach.Visible = False Then Exit Sub
        If chkNotReach.Parent.Enabled = False Then Exit Sub
        If chkNotReach.Enabled = False Then Exit Sub

        m申請勧奨不達B = chkNotReach.Checked
        updateDBNotReachState(True)

    End Sub

    Private Sub chkNotReach_KeyDown(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkNotReach.KeyDown

        ' Enter toggles the check box, which in turn triggers the immediate database write above.
        If mFormState < FormState.Shown Then Exit Sub

        Dim chkSender As CheckBox

        Select Case e.KeyData

            Case Keys.Enter

                chkSender = CType(sender, CheckBox)

                chkSender.Checked = (chkSender.Checked = False)

        End Select

    End Sub

    Private Sub dgvFamilyInfo_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles dgvFamilyInfo.CurrentCellChanged

        If mFormState < FormState.Shown Then Exit Sub

        Dim rowSender As DataGridViewRow = dgvFamilyInfo.CurrentRow

        ' Rows whose Tag is not True are ignored. A Nothing Tag converts to False.
        If rowSender Is Nothing OrElse CType(rowSender.Tag, Boolean) = False Then Exit Sub

        ' The state is Setting while the person's data loads, then set to Shown. Any earlier
        ' Edited state is replaced by Shown.
        mFormState = FormState.Setting
        Me.showPersonData(rowSender.Index)
        mFormState = FormState.Shown

    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)

        MyBase.OnFormClosed(e)

        ' Empties and releases the added-master-items collection when the form has closed.
        If mMasterAddItem Is Nothing = False Then

            mMasterAddItem.Clear()
            mMasterAddItem = Nothing

        End If

    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)

        MyBase.OnFormClosing(e)

        ' Answering anything but Yes cancels the close and keeps the edits.
        If Me.mFormState = FormState.Edited Then

            If MessageBox.Show(text:="編集後、保存されていない情報があります。" & vbCrLf & vbCrLf & _
                          "変更を破棄してこの画面を終了しますか？", caption:=Me.Text, _
                          buttons:=MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Question, _
                          defaultButton:=MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then e.Cancel = True

        End If

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        MyBase.OnKeyDown(e)

        ' With Ctrl held and the form at Shown or above, every function object's flag is set
        ' before the F-key is handled. So Ctrl+F6 sets the flag first, and btnF06's handler then
        ' sees it as True.
        If e.Control AndAlso mFormState >= FormState.Shown Then

            For intIndex As Integer = 0 To objFunction.Length - 1

                objFunction(intIndex).IsSecretView = True

            Next

        End If

        ' Each function key clicks its button through PerformClick, so keyboard and mouse run the
        ' same handler.
        Select Case e.KeyCode

            Case Keys.F1
                btnF01.PerformClick()

            Case Keys.F2
                btnF02.PerformClick()

            Case Keys.F3
                btnF03.PerformClick()

            Case Keys.F4
                btnF04.PerformClick()

            Case Keys.F5
                btnF05.PerformClick()

            Case Keys.F6
                btnF06.PerformClick()

            Case Keys.F7
                btnF07.PerformClick()

            Case Keys.F8
                btnF08.PerformClick()

            Case Keys.F9
                btnF09.PerformClick()

            Case Keys.F10
                btnF10.PerformClick()

            Case Keys.F11
                btnF11.PerformClick()

            Case Keys.F12
                btnF12.PerformClick()

        End Select

    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)

        MyBase.OnKeyUp(e)

        ' Releasing Ctrl clears the flag on every function object.
        If e.KeyCode = Keys.ControlKey Then

            For intIndex As Integer = 0 To objFunction.Length - 1

                objFunction(intIndex).IsSecretView = False

            Next

        End If

    End Sub

End Class
