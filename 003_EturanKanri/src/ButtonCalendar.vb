''' <summary>
''' カレンダーボタン。SetLinkで結び付けた日付テキストボックスがあれば、押下時にカレンダーを開き、
''' 選択された日付を和暦(gy年M月d日)でテキストボックスに書き込む。
''' </summary>
Public Class ButtonCalendar
    Inherits System.Windows.Forms.Button

    Private mLinkDate As TextBoxDate = Nothing

    ''' <summary>カレンダーの結果を書き込む日付テキストボックスを設定する。</summary>
    Public Sub SetLink(ByVal txtDate As TextBoxDate)
        mLinkDate = txtDate
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        ' Base Click handlers still run first; the calendar opens only when a linked box exists
        ' and the user can edit it.
        If mLinkDate Is Nothing OrElse mLinkDate.Enabled = False OrElse mLinkDate.ReadOnly Then Exit Sub

        Dim datValue As Date
        Dim frmCal As New frmカレンダー
        ' 入力済みの日付が読めれば、その日付でカレンダーを開く
        If C日付.TryParse(mLinkDate.Text.Trim, datValue) Then
            frmCal.選択日付 = datValue
        End If
        ' Only OK writes the chosen date back; cancelling leaves the box text as it was.
        If frmCal.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            mLinkDate.Text = C日付.和暦変換(frmCal.選択日付, "gy年M月d日")
        End If
        frmCal.Dispose()
        ' Focus goes back to the box so the user can keep typing there.
        If mLinkDate.CanFocus Then mLinkDate.Focus()
    End Sub

End Class
