Option Explicit On

''' <summary>
''' クリップボードのテキスト(表計算からコピーした、行は改行・項目はタブ区切り)を行と項目に分ける。
''' 作った時点のクリップボードを読む。
''' </summary>
Public Class Cクリップボードテキスト

    Private ReadOnly mlst行 As New List(Of String())

    Public Sub New()
        Dim strText As String = If(Clipboard.ContainsText, Clipboard.GetText, String.Empty)
        ' CRLF becomes LF first, so rows split on LF alone.
        For Each str行 As String In strText.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            mlst行.Add(str行.Split(ControlChars.Tab))
        Next
        ' A copy from a spreadsheet ends with a newline, which Split turns into one last empty
        ' row; only that single row is dropped.
        If mlst行(mlst行.Count - 1).Length = 1 AndAlso mlst行(mlst行.Count - 1)(0) = "" Then mlst行.RemoveAt(mlst行.Count - 1)
    End Sub

    Friend ReadOnly Property データ件数 As Integer
        Get
            Return mlst行.Count
        End Get
    End Property

    ''' <summary>行 int行 の int項目 番目の項目。無い項目は空。</summary>
    Friend ReadOnly Property 項目別データ(ByVal int行 As Integer, ByVal int項目 As Integer) As String
        Get
            ' A short row reads as empty beyond its last item; a row index out of range still
            ' throws.
            If int項目 >= mlst行(int行).Length Then Return String.Empty
            Return mlst行(int行)(int項目)
        End Get
    End Property

End Class
