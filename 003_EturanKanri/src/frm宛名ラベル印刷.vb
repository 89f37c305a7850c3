Option Strict Off
Option Explicit On

''' <summary>
''' 宛名ラベル印刷画面。メインメニューの「宛名ラベル印刷」から開く。
''' 申請書の発送日が期間内の世帯の代表者の宛名(バーコード・氏名・郵便番号・住所・カスタマーバーコード)を、申請書印刷の
''' ラベルと同じく表 申請書 に書いて、ラベル「atena_sheet_s」を mdlACPrin.PrintLabel で印刷する。
''' </summary>
Public Class frm宛名ラベル印刷
    Inherits frm帳票印刷ベース

    ''' <summary>
    ''' MyBase.New builds the shared controls and today's dates before the labels below are
    ''' replaced.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        帳票名 = "atena_sheet_s"
        帳票表名 = "申請書"
        ' Makes the base Print call PrintLabel instead of ExecProc.
        Isラベル = True
        Label1.Text = "宛名ラベル印刷"
        Label4.Text = "発送日"
        Me.Text &= "　" & Label1.Text
    End Sub

    ''' <summary>
    ''' バーコード is read twice, once renamed 照会番号, because the column names become the columns of table
    ''' 申請書; 宛先列SQL adds the empty カスタマーバーコード the base fills in.
    ''' </summary>
    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        Return "SELECT d.[バーコード],d.[バーコード]AS[照会番号],d.[世帯コード]," & 氏名列SQL("送付氏名1") & "," & 宛先列SQL() &
               世帯SQL("d.[発送日]", values) & " ORDER BY d.[世帯コード];"
    End Function

End Class
