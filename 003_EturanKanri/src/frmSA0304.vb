Option Strict Off
Option Explicit On


''' <summary>
''' 交付決定書印刷画面
''' </summary>
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

#Region " 変数定義 "

    Protected mstrエラー内容 As String

    Private dKyuufuData() As KYUUFU_DATA

#End Region

    ''' <summary>
    ''' プリントデータを取得する
    ''' </summary>
    ''' <returns>取得結果(False:取得失敗、True:取得成功)</returns>
    Private Function GetPrintData2() As Boolean
        Dim ipPoint As Integer '現在のポインタを格納
        GetPrintData2 = False
        mstrエラー内容 = ""
        ipPoint = -1
        '##################################################################################################
        ' モジュールを複写
        '##################################################################################################
        ReDim dKyuufuData(UBound(pKyuufuData))
        ' The ReDim above gives this array the same upper bound as pKyuufuData, so indexes match
        ' one to one. An empty source gives an empty copy, and the loop never runs.
        For i As Integer = 0 To UBound(pKyuufuData)
            ' Fields are copied one at a time, so a field added to KYUUFU_DATA stays unset here
            ' unless a line is added for it.
            dKyuufuData(i).種別コード = pKyuufuData(i).種別コード
            dKyuufuData(i).国籍区分 = pKyuufuData(i).国籍区分
            dKyuufuData(i).世帯コード = pKyuufuData(i).世帯コード
            dKyuufuData(i).代表者番号 = pKyuufuData(i).代表者番号
            dKyuufuData(i).支給番号 = pKyuufuData(i).支給番号
            dKyuufuData(i).給付額計 = pKyuufuData(i).給付額計
            dKyuufuData(i).振込み日 = pKyuufuData(i).振込み日
            dKyuufuData(i).振込予定日 = pKyuufuData(i).振込予定日
            dKyuufuData(i).審査日 = pKyuufuData(i).審査日
            dKyuufuData(i).支給方法区分 = pKyuufuData(i).支給方法区分
            dKyuufuData(i).金融機関名 = pKyuufuData(i).金融機関名
            dKyuufuData(i).支店名 = pKyuufuData(i).支店名
            dKyuufuData(i).口座種類コード = pKyuufuData(i).口座種類コード
            dKyuufuData(i).口座番号 = pKyuufuData(i).口座番号
            dKyuufuData(i).口座名義人カナ = pKyuufuData(i).口座名義人カナ
            dKyuufuData(i).氏名 = pKyuufuData(i).氏名
            dKyuufuData(i).生年月日 = pKyuufuData(i).生年月日
            dKyuufuData(i).続柄コード = pKyuufuData(i).続柄コード
            dKyuufuData(i).続柄名 = pKyuufuData(i).続柄名
            dKyuufuData(i).郵便番号 = pKyuufuData(i).郵便番号
            dKyuufuData(i).住所１ = pKyuufuData(i).住所１
            dKyuufuData(i).住所２ = pKyuufuData(i).住所２
            dKyuufuData(i).給付額区分 = pKyuufuData(i).給付額区分
            dKyuufuData(i).辞退フラグ = pKyuufuData(i).辞退フラグ
        Next i

        ' Returns True whenever copying finishes. An error while copying propagates instead of
        ' returning False.
        Return True
    End Function

End Class
