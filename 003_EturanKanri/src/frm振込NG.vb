''' <summary>
''' 振込ＮＧ画面。振込データを作成した世帯(または振込済みの世帯)に、振込結果「不能」と振込み障害理由を登録する。
''' 理由欄には v項目名_振込み障害理由 の候補を出す。
''' </summary>
Public Class frm振込NG
    Inherits frm個別受付

    ''' <summary>
    ''' Adds the 振込ＮＧ suffix to the title and label, shows the reason panel, and loads the reason
    ''' combo from the candidate table.
    ''' </summary>
    Protected Overrides Sub InitializeControls()
        Me.Text &= "　振込ＮＧ"
        Me.btnAccept.Text = "振込" & vbLf & "ＮＧ"

        ' 理由欄(先頭は未選択)
        Me.lblH_Reason.Text = "障害理由"
        Me.pnlReason.Visible = True
        Dim arrList As New ArrayList
        ' The empty entry with code ChrW(0) is the unselected placeholder at index 0;
        ' DoSearch_SetControl starts its search at index 1 to skip it.
        arrList.Add(New ComboItemChar(String.Empty, ChrW(0)))
        Dim rs As ADODB.Recordset = Nothing
        ' If the query fails, an error is shown and the combo is still bound with only the
        ' placeholder.
        If gobjDB.RsSelect("SELECT [キー１],[翻訳１] FROM " & Me.TableAccept("v項目名_振込み障害理由") & " ORDER BY [キー１] ASC;", rs, 60) Then
            Try
                Do Until rs.EOF
                    arrList.Add(New ComboItemChar(Me.GetDBString(rs.Fields("翻訳１").Value), Me.GetDBChar(rs.Fields("キー１").Value)))
                    rs.MoveNext()
                Loop
            Catch ex As Exception
                Me.ShowErrorMessageDB("振込み障害理由の候補取得中にエラーが発生しました。", ex.Message)
            Finally
                ' Closing in Finally runs after success or a read error, and any candidates read
                ' before an error stay in the list.
                rs.Close()
            End Try
        Else
            Me.ShowErrorMessageDB("振込み障害理由の候補取得中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        Me.cmbReason.DataSource = arrList
        Me.cmbReason.DisplayMember = "Display"
        Me.cmbReason.ValueMember = "Code"
        ' Binding the DataSource selects the first item, so the index is reset to -1 to leave
        ' nothing chosen.
        Me.cmbReason.SelectedIndex = -1
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        ' 受付日は表示だけ
        Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
        Me.lblAcceptDate.Visible = True
        Me.txtAcceptDate.Visible = False

        ' 登録済みの振込み障害理由を選ぶ
        Me.cmbReason.SelectedIndex = -1
        ' There is no Exit For, so the last matching code wins; with no match, for example no
        ' reason registered yet, the index stays -1.
        For intIdx As Integer = 1 To Me.cmbReason.Items.Count - 1
            If DirectCast(Me.cmbReason.Items(intIdx), ComboItemChar).Code = Me.m振込み障害理由C Then
                Me.cmbReason.SelectedIndex = intIdx
            End If
        Next

        ' 振込データ作成済み、または振込済み(ＯＫ・ＮＧ)の世帯だけ登録できる
        Dim enable As Boolean = (Me.m進捗状況I = ProgressCode.データ作成P Or Me.m進捗状況I = ProgressCode.振込P)
        Me.btnAccept.Enabled = enable And Not Me.IsSearchOnly
    End Sub

    ''' <summary>
    ''' The order is: progress, then reason, then confirmation, then the reason write, then the
    ''' status update. A ChrW(0) reason or a declined confirmation ends the action before anything
    ''' is written.
    ''' </summary>
    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objProgress As ProgressCode = Me.GetValueProgress(ProgressCode.振込P)
        If objProgress = ProgressCode.None Then
            Exit Sub
        End If

        Dim chrReason As Char = Me.GetValueReason()
        If chrReason = ChrW(0) Then
            Exit Sub
        End If

        If Not Me.AskSetProgress(objProgress, False) Then
            Exit Sub
        End If

        ' 振込み障害理由は UpdateDB の更新項目に無いため先に登録する
        If Not Me.updateDBPayNGReason(chrReason) Then
            Exit Sub
        End If

        Dim pUpdate As New UpdateAcceptData
        ' 振込結果 "1" は振込Pを登録するときだけ
        If objProgress = ProgressCode.振込P Then
            pUpdate.振込結果S = ACCEPT_FALSE_VALUE
        End If

        ' When the chosen progress is not 振込P, pUpdate carries no 振込結果S, so UpdateDB receives only
        ' the progress value.
        Me.UpdateDB(objProgress, pUpdate)
    End Sub

    ''' <summary>振込み障害理由を登録し、処理履歴を残す</summary>
    Private Function updateDBPayNGReason(ByVal chrReason As Char) As Boolean
        ' The reason character is stored as a one-character string. The Boolean result lets
        ' ActionAccept stop before UpdateDB when this write fails.
        Return Me.UpdateDBProvisionField("振込み障害理由", chrReason.ToString, True, "振込み障害理由")
    End Function

End Class
