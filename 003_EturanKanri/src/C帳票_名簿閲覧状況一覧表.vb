Option Explicit On

''' <summary>
''' 名簿閲覧状況一覧表。閲覧日の範囲と件数を見出しに、申出ごとの閲覧年月日・申出者・代表者・利用目的・選挙人の範囲・閲覧者を明細に書く。
''' </summary>
Friend Class C帳票_名簿閲覧状況一覧表
    Inherits C帳票_共通部

    ''' <summary>
    ''' ヘッダーデータ設定 writes 公表件数 as given and joins the two dates into one range cell.
    ''' </summary>
    Friend Structure st印刷ヘッダーデータ
        Public str閲覧日開始 As String
        Public str閲覧日終了 As String
        Public str公表件数 As String
    End Structure

    ''' <summary>
    ''' One value per 印刷明細データ追加 call; 明細データ設定 writes one sheet row per value.
    ''' </summary>
    Friend Structure st印刷明細データ
        Public str閲覧申請日 As String
        Public str閲覧申請連番 As String
        Public str閲覧年月日 As String
        Public str閲覧申出者 As String
        Public str代表者 As String
        Public str利用目的 As String
        Public str選挙人の範囲 As String
        Public str閲覧者 As String
    End Structure

    Friend stt印刷ヘッダーデータ As st印刷ヘッダーデータ
    Friend stt印刷明細データ As st印刷明細データ

    ''' <summary>
    ''' 帳票名 also names the output file through the base default, "名簿閲覧状況一覧表.xls".
    ''' </summary>
    Friend Sub New()
        帳票名 = "名簿閲覧状況一覧表"
    End Sub

    Protected Friend Overrides ReadOnly Property 雛型ファイル名() As String
        Get
            Return "名簿閲覧状況一覧表.dat"
        End Get
    End Property

    Protected Overrides Sub ヘッダーデータ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator)
        Dim str範囲 As String = stt印刷ヘッダーデータ.str閲覧日開始
        ' Differing dates A and B print as "A ～ B"; equal dates print once.
        If stt印刷ヘッダーデータ.str閲覧日開始 <> stt印刷ヘッダーデータ.str閲覧日終了 Then str範囲 &= " ～ " & stt印刷ヘッダーデータ.str閲覧日終了
        objXlsC.Cell("**閲覧日範囲", 0, 0).Str = str範囲
        objXlsC.Cell("**公表件数", 0, 0).Str = stt印刷ヘッダーデータ.str公表件数
    End Sub

    Protected Overrides Sub 明細データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, ByVal intIndex As Integer, ByRef obj印刷明細データ As Object)
        ' CType throws if the entry is another type, such as the 公示用 structure, and ファイル作成 reports
        ' it.
        Dim st As st印刷明細データ = CType(obj印刷明細データ, st印刷明細データ)
        With objXlsC
            .Cell("**閲覧年月日", 0, intIndex).Str = st.str閲覧年月日
            ' 閲覧年月日 and 閲覧申出者 are written without the Nothing-to-empty or line-break conversion
            ' that the fields below get.
            .Cell("**閲覧申出者", 0, intIndex).Str = st.str閲覧申出者
            ' Nothing becomes an empty string, and CR+LF is reduced to LF so the text breaks
            ' inside the cell.
            .Cell("**代表者", 0, intIndex).Str = If(st.str代表者, "").Replace(vbCrLf, vbLf)
            .Cell("**利用目的", 0, intIndex).Str = If(st.str利用目的, "").Replace(vbCrLf, vbLf)
            .Cell("**選挙人の範囲", 0, intIndex).Str = If(st.str選挙人の範囲, "").Replace(vbCrLf, vbLf)
            .Cell("**閲覧者", 0, intIndex).Str = If(st.str閲覧者, "").Replace(vbCrLf, vbLf)
        End With
    End Sub

End Class
