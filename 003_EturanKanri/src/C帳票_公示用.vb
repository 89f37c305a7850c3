Option Explicit On

''' <summary>
''' 閲覧状況の公示用帳票。閲覧日の範囲と公示日を見出しに、申出ごとの申請者氏名等・利用目的・閲覧年月日・選挙人の範囲を明細に書く。
''' </summary>
Friend Class C帳票_公示用
    Inherits C帳票_共通部

    Friend Structure st印刷ヘッダーデータ
        Public str閲覧日開始 As String
        Public str閲覧日終了 As String
        Public str公示日 As String
    End Structure

    Friend Structure st印刷明細データ
        Public str閲覧申請日 As String
        Public str閲覧申請連番 As String
        Public str申請者氏名等 As String
        Public str利用目的 As String
        Public str閲覧年月日 As String
        Public str選挙人の範囲 As String
    End Structure

    Friend stt印刷ヘッダーデータ As st印刷ヘッダーデータ
    Friend stt印刷明細データ As st印刷明細データ

    Friend Sub New()
        帳票名 = "公示用帳票"
    End Sub

    Protected Friend Overrides ReadOnly Property 雛型ファイル名() As String
        Get
            Return "公示用帳票.dat"
        End Get
    End Property

    Protected Overrides Sub ヘッダーデータ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator)
        Dim str範囲 As String = stt印刷ヘッダーデータ.str閲覧日開始
        ' When start and end differ the header shows one range, e.g. start A and end B print as "A
        ' ～ B"; equal values print A alone.
        If stt印刷ヘッダーデータ.str閲覧日開始 <> stt印刷ヘッダーデータ.str閲覧日終了 Then str範囲 &= " ～ " & stt印刷ヘッダーデータ.str閲覧日終了
        objXlsC.Cell("**閲覧日範囲", 0, 0).Str = str範囲
        objXlsC.Cell("**公示日", 0, 0).Str = stt印刷ヘッダーデータ.str公示日
    End Sub

    ''' <summary>
    ''' intIndex is the row offset that ファイル作成 passes in: entry number times 明細１件行数, which is 1
    ''' here. Each named cell is then offset that many rows below its template cell.
    ''' </summary>
    Protected Overrides Sub 明細データ設定(ByRef objXlsC As ExcelCreator6.XlsxCreator, ByVal intIndex As Integer, ByRef obj印刷明細データ As Object)
        ' An entry that is not this structure makes CType throw; ファイル作成 catches it and reports the
        ' text in Message.
        Dim st As st印刷明細データ = CType(obj印刷明細データ, st印刷明細データ)
        With objXlsC
            .Cell("**閲覧年月日", 0, intIndex).Str = st.str閲覧年月日
            ' If(..., "") turns Nothing into an empty string before Replace. CR+LF becomes LF so
            ' the text breaks inside the cell, while 閲覧年月日 above is written unchanged.
            .Cell("**申請者氏名等", 0, intIndex).Str = If(st.str申請者氏名等, "").Replace(vbCrLf, vbLf)
            .Cell("**利用目的", 0, intIndex).Str = If(st.str利用目的, "").Replace(vbCrLf, vbLf)
            .Cell("**選挙人の範囲", 0, intIndex).Str = If(st.str選挙人の範囲, "").Replace(vbCrLf, vbLf)
        End With
    End Sub

End Class
