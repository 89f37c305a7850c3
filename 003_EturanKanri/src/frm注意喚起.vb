''' <summary>
''' On load, labels the shown data as post-scheduled-registration data as of 基準日.
''' </summary>
Public Class frm注意喚起

    Friend 基準日 As String = ""
    Private Sub frm注意喚起_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Expects 基準日 as eight digits yyyyMMdd; Mid returns empty parts if it is shorter.
        Dim P_Dt日付 As String = Mid(基準日, 1, 4) & "年" & Mid(基準日, 5, 2) & "月" & Mid(基準日, 7, 2) & "日"
        Me.lblデータです.Text = P_Dt日付 & "定時登録後のデータです。"

    End Sub
End Class
