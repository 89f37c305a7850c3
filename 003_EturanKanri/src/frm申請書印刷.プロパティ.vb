' Partial form class that exposes an update flag and the database name prefixes, and wires up the
' date-picker and return buttons. One click handler serves three calendar buttons: it picks the
' matching date box, seeds the calendar dialog with that box's current date when it parses, and
' writes back the chosen date in Japanese era format.
Imports ADODB
Imports GrapeCity.Win.BaseGrid
Imports EturanKanri.mdl帳票
Imports Microsoft.VisualBasic
Imports GrapeCity.Win.WorkBook

Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー発送日 As System.Windows.Forms.Button
    Public WithEvents job_msg As System.Windows.Forms.Label

#Region "プロパティ"
    Public ReadOnly Property IsUpdated() As Boolean
        Get
            Return mIsUpdated
        End Get
    End Property

    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            ' Appends ".dbo." so callers can prefix table names as database.dbo.table when
            ' building SQL.
            Return mdlメイン.gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property

    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return mdlメイン.gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property
#End Region

    ''' <summary>
    ''' カレンダーボタン クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdカレンダー_Click(sender As Object, e As EventArgs) Handles cmdカレンダー終了.Click, cmdカレンダー開始.Click, cmdカレンダー発送日.Click
        Dim tmp_date As DateTime
        Dim frm As New frmカレンダー
        Dim txt日付 As TextBox
        ' Buttons are told apart by Name, and any other sender falls through to the shipping date
        ' box.
        If DirectCast(sender, Button).Name = cmdカレンダー開始.Name Then '開始
            txt日付 = txt日付開始
        ElseIf DirectCast(sender, Button).Name = cmdカレンダー終了.Name Then '終了
            txt日付 = txt日付終了
        Else
            txt日付 = txt発送日
        End If
        With frm
            ' Only a parseable date seeds the dialog; otherwise it opens at its own default.
            If C日付.TryParse(txt日付.Text, tmp_date) Then .選択日付 = tmp_date
            If .ShowDialog = DialogResult.OK Then
                txt日付.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With
        ' Runs whether or not OK was chosen, so every dialog instance is released.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 戻る クリック時処理
    ''' </summary>
    Private Sub cmd戻る_Click(sender As Object, e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

End Class
