Option Explicit On

''' <summary>
''' 給付金印刷.mdb(印刷用データベース)と帳票の印刷。issue 8 で実装する。ここでは呼出し側の形だけを置く。
''' </summary>
Module mdlACPrin

    ''' <summary>印刷用データベースへの接続(OpenDataBase で開く)</summary>
    Public gConElect As ADODB.Connection
    ''' <summary>宛名ラベルを印刷するプリンタ(項目名 種別61)</summary>
    Public LabelPrinterName As String = String.Empty

    Public Function OpenDataBase() As Boolean
        Throw New NotImplementedException("mdlACPrin.OpenDataBase")
    End Function

    Public Sub CloseDataBase()
        Throw New NotImplementedException("mdlACPrin.CloseDataBase")
    End Sub

    ''' <summary>印刷用データベースの 設定 に従って帳票を印刷・プレビューする。</summary>
    Public Sub ExecProc(ByVal strMdbPath As String, ByVal strTitle As String)
        Throw New NotImplementedException("mdlACPrin.ExecProc")
    End Sub

    ''' <summary>宛名ラベルを印刷する(dPMode "0":印刷 "1":プレビュー)。</summary>
    Public Sub PrintLabel(ByVal dPMode As String, ByVal strMdb As String, ByVal strReport As String, ByVal strTitle As String)
        Throw New NotImplementedException("mdlACPrin.PrintLabel")
    End Sub

    ''' <summary>1世帯分の送付ラベルを印刷する。</summary>
    Public Function PrintSendLabel(ByVal labelData() As String, ByVal strMode As String, ByVal strReport As String) As Boolean
        Throw New NotImplementedException("mdlACPrin.PrintSendLabel")
    End Function

    ''' <summary>郵便番号と住所からカスタマーバーコードの文字列を作る。</summary>
    Public Function CBar処理(ByVal str郵便番号 As String, ByVal str住所1 As String, ByVal str住所2 As String) As String
        Throw New NotImplementedException("mdlACPrin.CBar処理")
    End Function

    ''' <summary>カスタマーバーコード用に住所の町名部分を置き換える。</summary>
    Public Function RepChouNo(ByVal str住所 As String) As String
        Throw New NotImplementedException("mdlACPrin.RepChouNo")
    End Function

End Module
