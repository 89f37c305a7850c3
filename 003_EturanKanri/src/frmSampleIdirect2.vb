' Shows the IDirect2 CSV-to-PDF flow inside a Using block. It sets the tool folder and the CSV
' output folder, then calls OpenCsv. Next it writes header/footer rows and detail rows, calls
' CloseCsv, and finally calls CreatePDF with an Excel design workbook and an output folder. 使用例
' writes fixed placeholder text into two CSV files. Test1 reads voter register rows from
' mobj選挙人台帳管理 and starts a new header block every 20 detail rows. Both report failures through
' メッセージ表示_エラー.
Imports iClassLibrary.icom_Win
Public Class frmSampleIdirect2

    ''' <summary>
    ''' Register manager that Test1 searches and reads from; it must be assigned before Test1 runs.
    ''' </summary>
    Private mobj選挙人台帳管理 As C選挙人台帳管理

    Private Sub 使用例()

        Try
            Using objDirect2 As New IDirect2
                ' The tool folder is taken relative to the application's startup folder, while the
                ' CSV and design paths below are absolute.
                objDirect2.PathIDirect2 = IO.Path.Combine(Application.StartupPath, "iDirect2")

                objDirect2.PathToCreateCsv = "C:\Pdf作成2019\aaa"
                objDirect2.OpenCsv("選挙人名簿閲覧001.CSV", "")

                'ヘッダー
                Dim aryHeader As New List(Of String)
                aryHeader.Add("町丁名です")
                aryHeader.Add("行政区です")
                aryHeader.Add("執行日です")
                aryHeader.Add("選挙名です")
                aryHeader.Add("投票区です")
                aryHeader.Add("簿冊です")
                aryHeader.Add("頁です")
                aryHeader.Add("頁番号１")
                ' The flag is False for the first header row and True for later ones such as the
                ' footer below, the same pattern Test1 produces with intRowNo <> 1.
                objDirect2.OutputCsvHeaderFooter(aryHeader, False)

                'ボディ１
                aryHeader.Clear()
                aryHeader.Add("住所１－１です")
                aryHeader.Add("方書です")
                aryHeader.Add("投票区です")
                aryHeader.Add("簿冊です")
                aryHeader.Add("カナです")
                aryHeader.Add("氏名です")
                aryHeader.Add("性別です")
                aryHeader.Add("生年月日です")
                aryHeader.Add("年齢です")
                aryHeader.Add("世帯コードです")
                aryHeader.Add("続柄です")
                aryHeader.Add("異動先住所１です")
                aryHeader.Add("異動先住所２です")
                aryHeader.Add("異動日です")
                aryHeader.Add("異動事由です")
                aryHeader.Add("個人番号です")
                aryHeader.Add("属性です")
                aryHeader.Add("頁です")
                aryHeader.Add("行です")
                objDirect2.OutputCsvDetail(aryHeader, False)

                'ボディ２
                aryHeader.Clear()
                aryHeader.Add("住所１－２です")
                aryHeader.Add("方書です")
                aryHeader.Add("投票区です")
                aryHeader.Add("簿冊です")
                aryHeader.Add("カナです")
                aryHeader.Add("氏名です")
                aryHeader.Add("性別です")
                aryHeader.Add("生年月日です")
                aryHeader.Add("年齢です")
                aryHeader.Add("世帯コードです")
                aryHeader.Add("続柄です")
                aryHeader.Add("異動先住所１です")
                aryHeader.Add("異動先住所２です")
                aryHeader.Add("異動日です")
                aryHeader.Add("異動事由です")
                aryHeader.Add("個人番号です")
                aryHeader.Add("属性です")
                aryHeader.Add("頁です")
                aryHeader.Add("行です")
                objDirect2.OutputCsvDetail(aryHeader, False)

                'フッター
                aryHeader.Clear()
                aryHeader.Add("町丁名です")
                aryHeader.Add("行政区です")
                aryHeader.Add("執行日です")
                aryHeader.Add("選挙名です")
                aryHeader.Add("投票区です")
                aryHeader.Add("簿冊です")
                aryHeader.Add("頁です")
                aryHeader.Add("頁番号２")
                objDirect2.OutputCsvHeaderFooter(aryHeader, True)

                'ボディ３
                aryHeader.Clear()
                aryHeader.Add("住所２－１です")
                aryHeader.Add("方書です")
                aryHeader.Add("投票区です")
                aryHeader.Add("簿冊です")
                aryHeader.Add("カナです")
                aryHeader.Add("氏名です")
                aryHeader.Add("性別です")
                aryHeader.Add("生年月日です")
                aryHeader.Add("年齢です")
                aryHeader.Add("世帯コードです")
                aryHeader.Add("続柄です")
                aryHeader.Add("異動先住所１です")
                aryHeader.Add("異動先住所２です")
                aryHeader.Add("異動日です")
                aryHeader.Add("異動事由です")
                aryHeader.Add("個人番号です")
                aryHeader.Add("属性です")
                aryHeader.Add("頁です")
                aryHeader.Add("行です")
                objDirect2.OutputCsvDetail(aryHeader, False)

                objDirect2.CloseCsv()

                'ファイルをオープン
                objDirect2.OpenCsv("選挙人名簿抄本002.CSV", "")
                objDirect2.CloseCsv()

                'IDirect2を起動しPDF作成
                objDirect2.CreatePDF("C:\Pdf作成2019\iDirect2\設計\設計_閲覧.xlsx", "C:\Pdf作成2019", False)

            End Using

        Catch ex As Exception
            ' Inside a Catch block, VB fills the Err object from the caught exception, so
            ' Err.Description holds that exception's message.
            Debug.WriteLine(Err.Description)

            Dim strMsg As String = "IDirect2の実行でエラーが発生しました。"
            strMsg = strMsg & vbCrLf & Err.Description
            メッセージ表示_エラー(strMsg, "")
        End Try
    End Sub

    Private Sub Test1(ByVal int台帳ＤＢ番号 As Integer, _
                          ByVal str名簿登録日 As String, _
                          ByVal int開始行 As Integer, _
                          ByVal int件数 As Integer)

        Dim data As New C選挙人台帳管理.st選挙人台帳
        With mobj選挙人台帳管理
            ' On a failed search the method shows the message and returns before any CSV is
            ' opened.
            If Not .台帳データ検索(int台帳ＤＢ番号, int開始行, int件数) Then
                Dim strMsg As String = "名簿データの取得でエラーが発生しました。"

                strMsg = メッセージ編集(strMsg, .エラー内容)
                メッセージ表示_エラー(strMsg, "")
                Exit Sub
            End If

            Using objDirect2 As New IDirect2

            objDirect2.PathIDirect2 = "C:\Pdf作成\iDirect2"
            objDirect2.PathToCreateCsv = "C:\Pdf作成\iDirect2\作成"
            objDirect2.OpenCsv("選挙人名簿閲覧001.CSV", "")
            Dim aryField As New List(Of String)
            Dim intRowNo As Integer
            Dim str生年月日 As String = ""
            Dim str年齢 As String = ""
            Dim str処理時間 As String = ""
            Dim str頁番号 As String = ""
            ' Do Until ends once 台帳検索データ取得 returns True, and data is read only after calls that
            ' return False.
            Do Until .台帳検索データ取得(data, False)
                intRowNo = intRowNo + 1
                ' A header row is written before rows 1, 21, 41 and so on. The page value is
                ' (intRowNo - 1) \ 20 + 1, so row 21 gives 20 \ 20 + 1 = 2.
                If intRowNo Mod 20 = 1 Then
                    aryField.Clear()
                    aryField.Add(data.町丁字名)
                    aryField.Add("行政区です")
                    aryField.Add("執行日です")
                    aryField.Add("選挙名です")
                    aryField.Add(data.投票区)
                    aryField.Add(data.簿冊番号)
                    aryField.Add(data.頁番号)
                    aryField.Add(((intRowNo - 1) \ 20 + 1).ToString)
                    objDirect2.OutputCsvHeaderFooter(aryField, intRowNo <> 1)
                End If
                aryField.Clear()
                aryField.Add(data.現住所１)
                aryField.Add(data.現住所２)
                aryField.Add(data.投票区)
                aryField.Add(data.簿冊番号)
                aryField.Add(data.カナ氏名)
                aryField.Add(data.漢字氏名)
                aryField.Add(data.性別名)
                aryField.Add(data.生年月日)
                ' The stored yyyyMMdd birth date, for example 19620820, becomes 1962/08/20 for
                ' 年齢計算, while the raw value is the one written to the CSV.
                str生年月日 = C日付.日付変換(data.生年月日, "yyyyMMdd", "yyyy/MM/dd")
                aryField.Add(年齢計算(str名簿登録日, str生年月日).ToString)
                aryField.Add(data.世帯コード)
                aryField.Add(data.続柄名)
                aryField.Add(data.異動先住所１)
                aryField.Add(data.異動先住所２)
                aryField.Add(data.住基異動日)
                aryField.Add(data.住基異動事由)
                aryField.Add(data.個人番号)
                aryField.Add(data.属性)
                aryField.Add(data.頁番号)
                aryField.Add(data.行番号)
                objDirect2.OutputCsvDetail(aryField, False)
            Loop
            ' The CSV is closed before CreatePDF reads it.
            objDirect2.CloseCsv()

            objDirect2.CreatePDF("C:\Pdf作成\iDirect2\設計\設計_閲覧.xlsx", "C:\Pdf作成", False)
            End Using

        End With
    End Sub

    Private Sub Test2(ByVal int台帳ＤＢ番号 As Integer, _
                      ByVal str名簿登録日 As String, _
                      ByVal int開始行 As Integer, _
                      ByVal int件数 As Integer)

    End Sub

    Private Sub frmSampleIdirect2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
