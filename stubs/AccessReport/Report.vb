' Stands in for Microsoft Access's report printing: the program handed the print database (給付金印刷.mdb)
' and a report name to Access, which printed or previewed the report over the database's rows. Here the
' report's rows are written as plain text, one page per row, to <exe folder>\印刷出力\, and preview mode
' also shows that text in a window.

''' <summary>印刷用データベースの帳票を、テキストとして 印刷出力 フォルダに書く(プレビューでは画面にも出す)。</summary>
Public NotInheritable Class Report

    ''' <summary>帳票のデータを持つ表。行のある表を、この順に印刷する。</summary>
    Private Shared ReadOnly DataTables() As String = {"申請書", "交付通知書", "一覧", "通知書"}

    Private Sub New()
    End Sub

    ''' <summary>印刷した帳票を書くフォルダ(実行ファイルのフォルダの 印刷出力)</summary>
    Public Shared ReadOnly Property OutputFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "印刷出力")
        End Get
    End Property

    ''' <summary>
    ''' 印刷用データベース strMdb の帳票 strReport を印刷する。データの1行を1頁とし、空でない列を「列名：値」で書く。
    ''' blnPreview なら画面にも出す。書いたファイルのパスを返す。
    ''' </summary>
    Public Shared Function Output(ByVal strMdb As String, ByVal strReport As String, ByVal blnPreview As Boolean, Optional ByVal strPrinter As String = "") As String
        Dim sbPages As New Text.StringBuilder
        Dim intPage As Integer = 0
        Dim con As New ADODB.Connection
        con.Open("Data Source=" & strMdb)
        Try
            For Each strTable As String In DataTables
                Dim rs As ADODB.Recordset = con.Execute("SELECT * FROM [" & strTable & "]")
                Do Until rs.EOF
                    intPage += 1
                    sbPages.AppendLine("---- " & intPage & " ----")
                    For Each fld As ADODB.Field In rs.Fields
                        Dim strValue As String = If(IsDBNull(fld.Value), "", Convert.ToString(fld.Value))
                        If strValue.Trim.Length > 0 Then sbPages.AppendLine(fld.Name & "：" & strValue)
                    Next
                    rs.MoveNext()
                Loop
                rs.Close()
            Next
        Finally
            con.Close()
        End Try

        Dim strText As String = "帳票：" & strReport & Environment.NewLine &
            "出力先：" & If(blnPreview, "プレビュー", If(String.IsNullOrEmpty(strPrinter), "既定のプリンタ", strPrinter)) & Environment.NewLine &
            "頁数：" & intPage & Environment.NewLine & sbPages.ToString
        Directory.CreateDirectory(OutputFolder)
        Dim strBase As String = Path.Combine(OutputFolder, DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") & "_" & strReport)
        Dim strFile As String = strBase & ".txt"
        Dim intNo As Integer = 1
        Do While File.Exists(strFile)
            intNo += 1
            strFile = strBase & "_" & intNo & ".txt"
        Loop
        File.WriteAllText(strFile, strText, New Text.UTF8Encoding(False))

        If blnPreview Then
            Dim frm As New Form With {.Text = strReport & " - 印刷プレビュー", .Width = 640, .Height = 720, .ShowInTaskbar = True}
            Dim txt As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                         .Dock = DockStyle.Fill, .Text = strText.Replace(Environment.NewLine, vbCrLf)}
            frm.Controls.Add(txt)
            frm.Show()
            txt.Select(0, 0)
        End If
        Return strFile
    End Function

End Class
