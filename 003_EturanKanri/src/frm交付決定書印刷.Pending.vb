Option Explicit On

' 交付決定書印刷が使うが、まだ本体の無い型とメンバーの宣言(申請書印刷の同名の構造体に、この画面が読み書きする項目を足したもの)。
' issue 8 が中身を入れる。
Partial Public Class frm交付決定書印刷

    Private Structure PRINT_DATA
        Implements IComparable
        Public 世帯人数 As Integer
        Public 給付区分 As String
        Public 審査日 As String
        Public 振込み日 As String
        Public 振込予定日 As String
        Public 金融機関コード As String
        Public 金融機関名 As String
        Public 銀行名 As String
        Public 支店コード As String
        Public 支店名 As String
        Public 口座種別コード As String
        Public 口座種目 As String
        Public 口座番号 As String
        Public 口座名義人 As String
        Public 氏名カナ() As String
        Public 続柄コード() As String
        Public 続柄名() As String
        Public 給付額区分() As Integer
        Public 辞退フラグ() As Integer
        Public 消除フラグ() As Integer
        Public バーコード As String
        Public 照会番号 As String
        Public カスタマーバーコード As String
        Public 郵便番号 As String
        Public 住所コード As String
        Public 住所1 As String
        Public 住所2 As String
        Public 住所3 As String
        Public 住所4 As String
        Public CSV住所１ As String
        Public CSV住所２ As String
        Public 送付氏名1 As String
        Public 送付氏名2 As String
        Public 送付氏名3 As String
        Public CSV送付氏名 As String
        Public 給付額計 As String
        Public 基準額計 As String
        Public 加算額計 As String
        Public 給付対象数 As String
        Public 加算対象数 As String
        Public 発送日 As String
        Public 氏名() As String
        Public カナ氏名() As String
        Public 続柄() As String
        Public 生年月日() As String
        Public 生年月日値() As String
        Public 性別() As String
        Public 給付額() As String
        Public 給付額値() As String
        Public 年齢() As String
        Public 給付対象() As String
        Public 個人国籍区分() As String
        Public 加算フラグ() As String
        Public 加算対象番号() As String
        Public 個人番号() As String
        Public 扶養主フラグ() As String
        Public 被扶養者フラグ() As String
        Public 課税状況() As String
        Public 不備理由内容 As String
        Public 世帯コード As Long
        Public 本世帯コード As String
        Public 送付番号 As Integer
        Public 再送付番号 As Integer
        Public 市内外 As Integer
        Public 代表者番号 As String
        Public 文字数超過 As Integer
        Public cb住所1 As String
        Public cb住所2 As String
        Public 現住所郵便番号 As String
        Public 現住所１ As String
        Public 現住所２ As String
        Public 基準日住所コード As String
        Public 基準日郵便番号 As String
        Public 基準日住所１ As String
        Public 基準日住所２ As String
        Public 外国人含む As String
        Public 未申告含む As String
        Public ソート As String
        Public 重複対象 As String
        Public 国籍区分 As Integer
        Public 審査日時 As Date
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return Me.ソート.CompareTo(DirectCast(obj, frm交付決定書印刷.PRINT_DATA).ソート)
        End Function
    End Structure

    Private Structure JITITAI_DATA
        Public 市区町村名 As String
        Public 市区町村長氏名 As String
        Public 市区町村長役職 As String
        Public 申請期限日 As String
        Public 問合せ先 As String
        Public 問合せ先電話 As String
        Public 市区町村コード As String
    End Structure

    Private Structure KYUUFU_DATA
        Public 種別コード As Integer
        Public 国籍区分 As Integer
        Public 世帯コード As Long
        Public 代表者番号 As Long
        Public バーコード As String
        Public 申請者番号 As Long
        Public 支給番号 As Long
        Public 状態フラグ As Integer
        Public 不備理由 As Integer
        Public 送付番号 As Integer
        Public 再送付番号 As Integer
        Public 本世帯コード As String
        Public 個人番号 As String
        Public 氏名 As String
        Public 氏名カナ As String
        Public 生年月日 As String
        Public 続柄コード As String
        Public 続柄名 As String
        Public 世帯人数 As Integer
        Public 給付額計 As Integer
        Public 給付額区分 As Integer
        Public 加算対象番号 As String
        Public 辞退フラグ As Integer
        Public 消除フラグ As Integer
        Public 郵便番号 As String
        Public 住所コード As String
        Public 住所１ As String
        Public 住所２ As String
        Public 基準日住所１ As String
        Public 基準日住所２ As String
        Public 市内外 As Integer
        Public 受付日 As String
        Public 審査日 As String
        Public 振込み日 As String
        Public 振込予定日 As String
        Public 支給方法区分 As Integer
        Public 金融機関コード As String
        Public 金融機関名 As String
        Public 支店コード As String
        Public 支店名 As String
        Public 口座種類コード As Integer
        Public 口座番号 As String
        Public 口座名義人カナ As String
    End Structure

    Private pKyuufuData() As KYUUFU_DATA
    Private mFontName As String = String.Empty

    Private Shared Function 未実装() As Exception
        Return New NotImplementedException("frm交付決定書印刷 (issue 8)")
    End Function

    Private Function GetPrintData() As Boolean
        Throw 未実装()
    End Function

    Private Function GetPrintDataMeisai() As Boolean
        Throw 未実装()
    End Function

    Private Function MakeCSVFile() As Boolean
        Throw 未実装()
    End Function

    Private Function MakeCSVFileFUNA() As Boolean
        Throw 未実装()
    End Function

End Class
