' Validates the inputs of the application-form print screen, gathers and sorts the print records,
' then either writes a CSV file or prints reports through a print database. Print checks its
' inputs in a fixed order, calls GetPrintData2 and MakePrintData2, and sorts dPrintData. It then
' runs a household pass (SetPrintData mode 0) and, when MultiRepo is still True, an individual
' pass (mode 1). Before each notice run, SetPrintSetting rewrites the 設定 table, and ExecProc then
' runs against wMDB. The form is disabled while output runs and re-enabled before each return
' after that point.
Option Strict Off
Option Explicit On

Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

#Region "グローバル宣言"

#End Region

#Region "ローカル定数"

    ''' <summary>
    ''' Used as the caption of every message box here and passed to the print helpers as their
    ''' title.
    ''' </summary>
    Private Const cTitle As String = "申請書印刷"
    ''' <summary>帳票のフォント(項目名 種別62)</summary>
    Private mFontName As String = String.Empty

#End Region

#Region "ローカル変数"

    '選択オプションの取得

    '出力件数

#Region "出力時変数"
#Region "ドリームネット"
#End Region


#End Region

#End Region

#Region "申請書出力方式共通"

#End Region


    Private Sub Print()

        ' Reused for two separate checks: first the 支給内容 boxes, then, after a reset, the 住民区分
        ' boxes.
        Dim bln個人判定 As Boolean = False
        Dim bln世帯判定 As Boolean = False
        Dim strFORMNAME As String


        ' The shipment date is required in every mode, including the barcode path, which skips the
        ' other period checks.
        If txt発送日.Text.Trim = "" Then
            Me.ShowErrorMessageCommon("発送日が入力されていません", cTitle, MessageBoxIcon.Hand)
            Return
        End If

        If Not C日付.TryParse(txt発送日.Text, d発送日) Then
            Me.ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
            Return
        End If

        ' Page-number fields are optional: a blank field skips the check, while a value such as
        ' "1a" fails IsNumeric and stops the run.
        If Not txtPNo1.Text.Trim = "" Then
            If Not IsNumeric(txtPNo1.Text.Trim) Then
                Me.ShowErrorMessageCommon("数値以外が入力されています", cTitle, MessageBoxIcon.Hand)
                Return
            End If
        End If
        If Not txtPNo2.Text.Trim = "" Then
            If Not IsNumeric(txtPNo2.Text.Trim) Then
                Me.ShowErrorMessageCommon("数値以外が入力されています", cTitle, MessageBoxIcon.Hand)
                Return
            End If
        End If

        ' With no barcode, every manual selection is validated. With a barcode, only the 支給内容
        ' boxes are set, from p国籍区分.
        If pバーコード = "" Then

            With Me

                If txt日付開始.Text.Trim = "" Then
                    Me.ShowErrorMessageCommon("期間の開始日が入力されていません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                If txt日付終了.Text.Trim = "" Then
                    Me.ShowErrorMessageCommon("期間の終了日が入力されていません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                If Not C日付.TryParse(txt日付開始.Text, d開始日) Then
                    Me.ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                If Not C日付.TryParse(txt日付終了.Text, d終了日) Then
                    Me.ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                ' Only a strictly later start date is rejected, so a start date equal to the end
                ' date passes.
                If d開始日 > d終了日 Then
                    Me.ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                ' A checked chkCSV counts as a reception-status selection, so CSV output passes
                ' the next check even when no chk1_x box is checked.
                If chkCSV.Checked Then
                    bln世帯判定 = True
                End If

                If .chk1_1.Checked Then
                    bln世帯判定 = True
                End If
                If .chk1_2.Checked Then
                    bln世帯判定 = True
                End If
                If .chk1_3.Checked Then
                    bln世帯判定 = True
                End If
                If .chk1_4.Checked Then
                    bln世帯判定 = True
                End If
                If .chk1_5.Checked Then
                    bln世帯判定 = True
                End If

                If bln世帯判定 = False Then
                    Me.ShowErrorMessageCommon("出力対象（受付状況）が選択されていません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                If .chk2_1.Checked Then
                    bln個人判定 = True
                End If
                If .chk2_2.Checked Then
                    bln個人判定 = True
                End If
                If bln個人判定 = False Then
                    Me.ShowErrorMessageCommon("出力対象（支給内容）が選択されていません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                ' Reset so that the 住民区分 check below cannot pass on the result of the 支給内容 check.
                bln個人判定 = False

                If chk3_1.Checked Then
                    bln個人判定 = True
                End If
                If chk3_2.Checked Then
                    bln個人判定 = True
                End If

                If bln個人判定 = False Then
                    Me.ShowErrorMessageCommon("住民区分が選択されていません", cTitle, MessageBoxIcon.Hand)
                    Return
                End If

                ' This is only a confirmation. Answering Yes continues, and statuses chk1_2 and
                ' chk1_3 never trigger it.
                If .chkFubi.Checked Then
                    If (chk1_1.Checked Or chk1_4.Checked Or chk1_5.Checked) Then
                        If MsgBox("不備通知書の対象以外の受付状況が選択されています、このまま出力しますか", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, cTitle) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If

                End If

                ' For one specific municipality, CSV output may use only one of the two 支給内容
                ' boxes. Other municipalities allow both.
                Dim strJititai As String = dJititaiData.市区町村名
                If strJititai = "佐倉市" Then
                    If chkCSV.Checked Then
                        If chk2_1.Checked And chk2_2.Checked Then
                            Me.ShowErrorMessageCommon("CSV出力時は支給対象は１つのみ選択してください", cTitle, MessageBoxIcon.Hand)
                            Return
                        End If
                    End If
                End If

            End With
        Else
            ' "1" checks only chk2_2. Any other value, including blank, checks only chk2_1. This
            ' overwrites whatever the user had checked.
            If p国籍区分 = "1" Then
                chk2_1.Checked = False '一般
                chk2_2.Checked = True  '外国人
            Else
                chk2_1.Checked = True  '一般
                chk2_2.Checked = False  '外国人
            End If
        End If

        ' Applies to both the manual path and the barcode path.
        If chkNotSin.Checked Then
            If chkFubi.Checked = False And chkKumi.Checked = False Then
                MsgBox("「申請書なし」選択時は不備通知書または組み戻し通知書を選択してください", MsgBoxStyle.Exclamation, cTitle)
                Exit Sub
            End If
        End If


        ' Keeps the user from starting a second run while output is in progress.
        Me.Enabled = False

        ' Copied before data gathering so that GetPrintData2 and MakePrintData2 see the current
        ' option.
        bln住所市名付加 = chkCName.Checked

        ' The CSV path always exits inside this branch and never reaches report printing.
        If chkCSV.Checked Then
            '印刷対象データの取得
            If Not GetPrintData2() Then
                ' An empty mstrエラー内容 shows the plain message. Otherwise the detail is shown as
                ' exception text.
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    Me.ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                Else
                    Me.ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                End If
                Me.Enabled = True
                Exit Sub
            Else
                '選択オプションによる出力内容のチェック
                MakePrintData2()
                ' Sorts with the default comparer of dPrintData's element type, so report order
                ' follows that comparison.
                Array.Sort(dPrintData)
                If MakeCSVFile() Then
                    Me.ShowInformationMessage("申請書用CSVファイルを出力しました", cTitle)
                Else
                    Me.ShowErrorMessageCommon("申請書用CSVファイルの出力時にエラーが発生しました", cTitle, MessageBoxIcon.Hand)
                    Me.Enabled = True
                    Exit Sub
                End If

                ' SetSeqNo runs only after a successful CSV write, and only when neither chk60 nor
                ' RePrint is set.
                If chk60.Checked = False And RePrint = False Then
                    'SEQNOの為に出力情報を保存
                    Call SetSeqNo()
                    Me.ShowInformationMessage("申請書出力情報の保存が終了しました", cTitle)
                End If

                Me.Enabled = True
                Exit Sub
            End If
        Else
            ' PDF output turns off MultiRepo, so the individual pass below is skipped.
            If chkPDF.Checked Then
                MultiRepo = False
            End If
            '印刷対象データの取得
            If Not GetPrintData2() Then
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    Me.ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                Else
                    Me.ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                End If
                Me.Enabled = True
                Exit Sub
            Else
                '選択オプションによる出力内容のチェック
                MakePrintData2()
                Array.Sort(dPrintData)
            End If
        End If

        ' Defaults to the household form. gSystemMode 1 switches to 申請書_子育, and any other value
        ' keeps the default.
        strFORMNAME = "申請書_世帯"
        Select Case gSystemMode
            Case 0
            Case 1
                strFORMNAME = "申請書_子育"
        End Select

        ' The third argument selects household data (0) here and individual data (1) in the second
        ' pass. On failure, the run ends without printing.
        If Not SetPrintData(dPMode, strFORMNAME, 0) Then    '世帯用
            Me.Enabled = True
            Exit Sub
        End If

        ' With no household records, this whole block, including notices and labels, is skipped.
        If d複数世帯数 > 0 Then
            ' Prints the application form with the settings that SetPrintData left. Printing is
            ' suppressed for PDF output or when 申請書なし is checked.
            If chkPDF.Checked = False And chkNotSin.Checked = False Then
                Call ExecProc(wMDB & ".mdb", cTitle)
            End If
            ' At most one notice type runs: 不備 takes precedence over 組戻し. 支給通知書 is used only when
            ' neither is checked and both chkSin and chkPDF are off.
            If chkFubi.Checked Then
                ' For two named municipalities, the deficiency-notice form also depends on
                ' gSystemMode. Other municipalities use the single common form.
                If (dJititaiData.市区町村名 = "八潮市") Or (dJititaiData.市区町村名 = "上尾市") Then
                    If gSystemMode = 0 Then
                        Call SetPrintSetting(dPMode, "不備通知書_世帯", cTitle)
                    ElseIf gSystemMode = 1 Then
                        Call SetPrintSetting(dPMode, "不備通知書_子育", cTitle)
                    End If
                Else
                    Call SetPrintSetting(dPMode, "不備通知書", cTitle)
                End If
                Call ExecProc(wMDB & ".mdb", cTitle)
            ElseIf chkKumi.Checked Then
                Call SetPrintSetting(dPMode, "組戻し通知書", cTitle)
                Call ExecProc(wMDB & ".mdb", cTitle)
            Else

                If chkSin.Checked = False And chkPDF.Checked = False Then
                    Call SetPrintSetting(dPMode, "支給通知書", cTitle)
                    Call ExecProc(wMDB & ".mdb", cTitle)
                End If
            End If
            ' Address labels are printed only when LblPut is set, and never for PDF output.
            If LblPut = True Then                                '個人申請のラベルは必要ない
                If chkPDF.Checked = False Then
                    Call PrintLabel(dPMode, wMDB, "atena_sheet_s", cTitle)
                End If
            End If
        End If

        ' Mirrors the household pass, using individual data (mode 1) and the d個人世帯数 count.
        If MultiRepo = True Then

            strFORMNAME = "申請書_個人"
            ' Both cases are empty, so 申請書_個人 is used in every mode.
            Select Case gSystemMode
                Case 0
                Case 1
            End Select

            If Not SetPrintData(dPMode, strFORMNAME, 1) Then
                Me.Enabled = True
                Exit Sub
            End If

            If d個人世帯数 > 0 Then
                If chkPDF.Checked = False And chkNotSin.Checked = False Then
                    Call ExecProc(wMDB & ".mdb", cTitle)
                End If
                If chkFubi.Checked Then
                    If (dJititaiData.市区町村名 = "八潮市") Or (dJititaiData.市区町村名 = "上尾市") Then
                        If gSystemMode = 0 Then
                            Call SetPrintSetting(dPMode, "不備通知書_世帯", cTitle)
                        ElseIf gSystemMode = 1 Then
                            Call SetPrintSetting(dPMode, "不備通知書_子育", cTitle)
                        End If
                    Else
                        Call SetPrintSetting(dPMode, "不備通知書", cTitle)
                    End If
                    Call ExecProc(wMDB & ".mdb", cTitle)
                ElseIf chkKumi.Checked Then
                    Call SetPrintSetting(dPMode, "組戻し通知書", cTitle)
                    Call ExecProc(wMDB & ".mdb", cTitle)
                Else

                    If chkSin.Checked = False And chkPDF.Checked = False Then
                        Call SetPrintSetting(dPMode, "支給通知書", cTitle)
                        Call ExecProc(wMDB & ".mdb", cTitle)
                    End If
                End If

                If LblPut = True Then                                '個人申請のラベルは必要ない
                    If chkPDF.Checked = False Then
                        Call PrintLabel(dPMode, wMDB, "atena_sheet_s", cTitle)
                    End If
                End If
            End If

        End If

        ' PDF output records the SEQNO information. Printed output instead records the sent date.
        ' chk60 suppresses both.
        If chkPDF.Checked Then
            Me.ShowInformationMessage("印刷データの出力が終了しました", cTitle)
            If chk60.Checked = False And RePrint = False Then
                'SEQNOの為に出力情報を保存
                Call SetSeqNo()
                Me.ShowInformationMessage("申請書出力情報の保存が終了しました", cTitle)
            End If
        Else
            ' Unlike the PDF branch, this does not check RePrint, so a reprint still updates the
            ' sent date.
            If chk60.Checked = False Then
                Call SetSentDate()
            End If
        End If

        Me.Enabled = True

    End Sub

    ''' <summary>印刷用データベースの 設定 を、印刷/プレビュー(pFlg)・帳票名(pPrint)・フォントに書き替える。</summary>
    Private Sub SetPrintSetting(ByVal pFlg As String, ByVal pPrint As String, ByVal strTitle As String)
        ' If the print database cannot be opened, the method returns without a message and the 設定
        ' table keeps its previous row.
        If mdlACPrin.OpenDataBase() = False Then Exit Sub
        Try
            ' The delete and the insert share one transaction, so 設定 ends with just the new row,
            ' or is rolled back to its previous contents on error.
            gConElect.BeginTrans()
            gConElect.Execute("DELETE FROM 設定")
            印刷DB実行("INSERT INTO 設定 (Set1,Set2,Set3) VALUES (?,?,?)", pFlg, pPrint, mFontName)
            gConElect.CommitTrans()
        Catch ex As Exception
            ShowErrorMessageException("印刷情報設定時(MDB)にエラーが発生しました", ex.Message, strTitle, MessageBoxIcon.Error)
            gConElect.RollbackTrans()
        End Try
        ' Runs after both commit and rollback, so the connection is closed either way.
        CloseDataBase()
    End Sub

End Class
