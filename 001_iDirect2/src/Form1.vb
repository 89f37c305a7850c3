' Turns CSV data into PDF files laid out by an Excel design workbook, using iTextSharp. The PDF
' buttons read font definitions from the workbook's second sheet into bFont and layout rows from
' its first sheet into bNai, and build base fonts in MK_Font. MK_PDF then runs once per CSV file:
' either the file in TextBoxEx2 or every path listed in the file in TextBoxEx3. MK_PDF reads
' record codes from the CSV and calls MK_1 to draw each page's fixed background and MK_2 to place
' header and detail values, both through SET文字 and CreatePhrase. Data passes between these steps
' only through form fields (csvFile, Pj, SW_PDF, sErr, the font arrays and the content byte
' fields), so the workbook must be loaded and fonts built before MK_PDF runs. When started with
' arguments, the form runs one conversion unattended and then exits.
Imports iClassLibrary.icom_Win
Imports iClassLibrary.idb_Win
Imports System.Threading
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class Form1
    Dim Comd As String
    Dim ret As Integer
    Dim sErr As String
    ''' <summary>
    ''' Font table filled from the workbook's font sheet for up to 21 fonts. Row 0 holds the name
    ''' that layout rows refer to, row 1 the optional collection index, and row 2 the font file
    ''' path.
    ''' </summary>
    Dim bFont(2, 20) As String
    ''' <summary>
    ''' Base fonts built by MK_Font at the same index as their bFont entry, so finding a name in
    ''' bFont gives the slot to use here.
    ''' </summary>
    Dim Nbf(20) As iTextSharp.text.pdf.BaseFont
    ''' <summary>
    ''' Font for private-use characters, created from the bFont entry named 外字 and passed with every
    ''' phrase to CreatePhrase.
    ''' </summary>
    Dim Gbf As iTextSharp.text.pdf.BaseFont
    Dim Gfnt As iTextSharp.text.Font
    Dim sSize As String
    ''' <summary>
    ''' Layout table. The first index is one of 21 attributes (kind, coordinates, spacing, font,
    ''' text, colour and so on) and the second is a layout row. ReDim Preserve grows only this
    ''' second dimension, as Visual Basic allows only the last dimension of a preserved array to
    ''' change.
    ''' </summary>
    Dim bNai(20, 0) As String
    ''' <summary>
    ''' Counter printed wherever a layout text is CNT. ButtonExi2A resets it to 1 on each click and
    ''' SET文字 raises it on each use, so it does not restart for each file in a list.
    ''' </summary>
    Dim CNT頁 As Integer
    ''' <summary>
    ''' MK_PDF sets both pcb and PdfContentByte to the same writer.DirectContent. Lines are drawn
    ''' through pcb, text and images through PdfContentByte.
    ''' </summary>
    Dim pcb As PdfContentByte
    Dim ColumnText As iTextSharp.text.pdf.ColumnText
    Dim PdfContentByte As PdfContentByte
    ''' <summary>
    ''' Page limit for MK_PDF: 0 writes every page, and a positive value stops reading when the page
    ''' count would pass it.
    ''' </summary>
    Dim Pj As Integer
    Dim csvFile As String
    ''' <summary>
    ''' MK_PDF sets this True only after the document closes without an exception; the caller reads
    ''' it after joining the worker thread.
    ''' </summary>
    Dim SW_PDF As Boolean

    ''' <summary>
    ''' Check-character table for MkNGTCC. Indices 0 to 18 give the characters for values 0 to 18,
    ''' and indices 19 and 20 give the brackets that wrap the result.
    ''' </summary>
    Dim CCM() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "-", "A", "B", "C", "D", "E", "F", "G", "H", "(", ")"}

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Comd = Environment.CommandLine.Trim
        ' Environment.CommandLine includes the program path, so only the text after .exe and one
        ' separator is kept. For C:\app\x.exe list.txt,design.xlsx the result is
        ' list.txt,design.xlsx; if nothing follows .exe, Comd becomes empty and Activated does
        ' nothing.
        Dim i As Integer = Comd.IndexOf(".exe")
        If Comd.Length > (i + 5) Then
            Comd = Mid(Comd, i + 6)

        Else
            Comd = ""
        End If

        '　カレントディレクトリを設定する
        App = Application.StartupPath
        If App.EndsWith("\") = False Then App = App & "\"

        ' Registers the assembly as a place where iTextSharp looks for font resources. If the file
        ' is absent, only a message is shown and loading continues.
        If IO.File.Exists("iTextAsian-1.0.dll") Then
            BaseFont.AddToResourceSearch("iTextAsian-1.0.dll")
        Else
            MessageBox.Show("iTextAsian-1.0.dllが存在しません", "エラー")
        End If
        ' Restores the three paths that ButtonExi2A last saved in 設計\設定.inf under the keys 設計_f,
        ' CSV_f and List_f.
        TextBoxEx1.Text = INF_Get2(App & "設計\設定.inf", "設計_f", "=").Trim
        TextBoxEx2.Text = INF_Get2(App & "設計\設定.inf", "CSV_f", "=").Trim
        TextBoxEx3.Text = INF_Get2(App & "設計\設定.inf", "List_f", "=").Trim


    End Sub
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Unattended mode. The first comma-separated argument becomes the list file path and the
        ' optional second one the design workbook path.
        If Comd <> "" Then
            Dim n() As String = Comd.Split(",")
            TextBoxEx3.Text = n(0)
            If n.Length > 1 Then TextBoxEx1.Text = n(1)
            ' Cleared before Show and DoEvents, which can raise Activated again, so the batch runs
            ' only once.
            Comd = ""
            Me.Show()
            Me.Refresh()
            ' The pause and DoEvents let the form paint before the synchronous conversion blocks
            ' the UI thread; End then stops the process after it finishes.
            Thread.Sleep(500)
            Application.DoEvents()
            ' ButtonExi2 runs the full conversion. With a list file every listed CSV is converted;
            ' otherwise the CSV path restored from the settings file is used.
            ButtonExi2.PerformClick()
            Me.Refresh()
            Thread.Sleep(500)
            End
        End If
    End Sub

    Private Sub ButtonExi3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExi3.Click
        Dim sw_Buf As Boolean = False

        ' Requires an existing design workbook, the same check the PDF buttons make.
        If TextBoxEx1.Text = "" OrElse IO.File.Exists(TextBoxEx1.Text) = False Then
            ret = iMsg("設計ファイルが見つかりません。", 10, "手順エラー", "DOK", Col, Me)
            Exit Sub
        End If

        ret = iMsg("工事中", 10, "作ってません。", "DOK", Col, Me)

        If sw_Buf = True Then
            ret = iMsg("「設定ファイル」で修正すべき事項があります。" & vbCrLf & "内容を確認しますか？", 24, "確認メッセージ", "DOK", Col, Me)
            If ret = 6 Then
                GO_exe2(TextBoxEx1.Text)
            End If
        End If

    End Sub

    Private Sub ButtonExi1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExi1.Click
        Me.Close()
        End
    End Sub

    'ファイルOpen
    Private Sub ButtonExiA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExi4.Click, ButtonExi5.Click, ButtonExi6.Click
        ' sender.name is read late-bound, so matching depends on each button's Name text. Each
        ' button fills one path box with the chosen file, starting in App.
        Select Case sender.name
            Case "ButtonExi4"
                TextBoxEx1.Text = iClassLibrary.icom_Win.File_Open(App, "*.xlsx", "Excel2007形式(*.xlsx)|*.xlsx")
            Case "ButtonExi5"
                TextBoxEx2.Text = iClassLibrary.icom_Win.File_Open(App, "*.csv", "CSV形式(*.csv)|*.csv|テキスト形式(*.txt)|*.txt")
            Case "ButtonExi6"
                TextBoxEx3.Text = iClassLibrary.icom_Win.File_Open(App, "*.txt", "テキスト形式(*.txt)|*.txt")
        End Select
    End Sub

    'PDF作成
    Private Sub ButtonExi2A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExi2.Click, ButtonExi7.Click
        sErr = ""
        ' CNT頁 restarts at 1 for each click and is shared by all files converted in this run.
        CNT頁 = 1
        If TextBoxEx1.Text = "" OrElse IO.File.Exists(TextBoxEx1.Text) = False Then
            ret = iMsg("設計ファイルが見つかりません。", 10, "手順エラー", "DOK", Col, Me)
            Exit Sub
        End If
        ' A CSV file is required when the one-page button is used, since it always converts
        ' TextBoxEx2, or when no list file is given. With a list file, the full button ignores
        ' TextBoxEx2.
        If (CType(sender, System.Windows.Forms.Button).Name = "ButtonExi7" Or TextBoxEx3.Text = "") And (TextBoxEx2.Text = "" OrElse IO.File.Exists(TextBoxEx2.Text) = False) Then
            ret = iMsg("ＣＳＶファイルが見つかりません。", 10, "手順エラー", "DOK", Col, Me)
            Exit Sub
        End If
        If TextBoxEx3.Text <> "" AndAlso IO.File.Exists(TextBoxEx3.Text) = False Then
            ret = iMsg("Listファイルが見つかりません。" & vbCrLf & "【" & TextBoxEx3.Text & "】", 10, "手順エラー", "DOK", Col, Me)
            Exit Sub
        End If


        '　設定ファイルの書込み
        INF_Put(App & "設計\設定.inf", "設計_f", TextBoxEx1.Text)
        ' The paths are saved before the workbook is read, so the next start and unattended runs
        ' restore them even if this conversion fails.
        INF_Put(App & "設計\設定.inf", "CSV_f", TextBoxEx2.Text)
        INF_Put(App & "設計\設定.inf", "List_f", TextBoxEx3.Text)

        '　文字位置の読込
        XlsxCreator1.ReadBook(TextBoxEx1.Text)
        ' Sheet 1 lists the fonts. Each row whose first column is Font supplies name, index and
        ' path from columns 1 to 3, and the scan stops at the first row with an empty first
        ' column.
        XlsxCreator1.SheetNo = 1
        Dim i As Integer = 0
        Dim iCnt As Integer = 0
        Do While True
            If XlsxCreator1.Cell("A1", 0, i).Str = "" Then Exit Do
            If XlsxCreator1.Cell("A1", 0, i).Str = "Font" Then
                bFont(0, iCnt) = XlsxCreator1.Cell("A1", 1, i).Str
                bFont(1, iCnt) = XlsxCreator1.Cell("A1", 2, i).Str
                bFont(2, iCnt) = XlsxCreator1.Cell("A1", 3, i).Str
                iCnt = iCnt + 1
            End If
            i = i + 1
        Loop

        ' Sheet 0, row 0, column 1 holds the page size: A4横, A4縦, or width-height numbers such as
        ' 210-297. Size is the page height used to flip Y values; for example 297 * 2.809 =
        ' 834.27, stored as 834.
        XlsxCreator1.SheetNo = 0
        sSize = XlsxCreator1.Cell("A1", 1, 0).Str
        Dim Size As Integer '有効サイズ

        Select Case sSize
            Case "A4横"
                Size = 590
            Case "A4縦"
                Size = 843
            Case Else
                Dim sz() As String = sSize.Split("-")
                Size = sz(1) * 2.809
        End Select

        ' Layout rows start at row 1. An empty column 0 ends the list and a - in column 0 skips
        ' the row. Columns 1 to 21 go to bNai indices 0 to 20, so column 1 holds the kind.
        i = 1
        iCnt = 0
        Do While True
            If XlsxCreator1.Cell("A1", 0, i).Str = "" Then Exit Do
            If XlsxCreator1.Cell("A1", 0, i).Str <> "-" Then
                Dim k As Integer
                Dim s As String
                ReDim Preserve bNai(20, iCnt)
                For k = 1 To bNai.GetLength(0)
                    s = XlsxCreator1.Cell("A1", k, i).Str
                    ' Numeric columns 2 to 6 (bNai 1 to 5: X start, Y start, X end, Y end,
                    ' spacing) are multiplied by 2.809. The Y columns 3 and 5 are then subtracted
                    ' from Size, because the sheet measures downward while PDF coordinates rise
                    ' from the bottom. With Size 843, a Y of 10 becomes 843 - 28.09 = 814.91,
                    ' stored as text.
                    If (k >= 2 And k <= 6) AndAlso IsNumeric(s) Then
                        Dim d As Double
                        d = s * 2.809
                        If k = 3 Or k = 5 Then d = Size - d
                        s = d
                    End If
                    bNai(k - 1, iCnt) = s
                Next k
                iCnt = iCnt + 1
            End If
            i = i + 1
        Loop
        XlsxCreator1.CloseBook(True)
        Lst_Log.Items.Clear()

        ' Fonts must exist before drawing, since MK_1 and MK_2 take fonts from Nbf and
        ' CreatePhrase needs Gbf.
        If MK_Font() = False Then
            GoTo Err_POT
        End If

        ' ButtonExi7 sets Pj to 1, so MK_PDF stops at the first pNEW and writes only one page.
        ' iCnt = 1 also makes the finished PDF open afterwards.
        If CType(sender, System.Windows.Forms.Button).Name = "ButtonExi7" Then
            '１頁のみ
            iCnt = 1
            Lst_Log.Items.Add(TimeNow("S:", 1) & " " & TextBoxEx2.Text & " の変換を開始します。")
            Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
            Lst_Log.Refresh()
            Pj = iCnt
            csvFile = TextBoxEx2.Text
            ' MK_PDF runs on a new thread, but Join waits for it, so the UI thread stays blocked
            ' during conversion. Input and result pass through csvFile, Pj, SW_PDF and sErr.
            Dim th As System.Threading.Thread = New System.Threading.Thread(AddressOf MK_PDF)
            th.Start()
            th.Join()
            If SW_PDF = False Then
                GoTo Err_POT
            End If
            Lst_Log.Items.Add(TimeNow("S:", 1) & " 終了しました。")
            Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
            Lst_Log.Refresh()


        Else
            ' iCnt = 0 means no PDF is opened at the end, and Pj = 0 lets MK_PDF write all pages.
            iCnt = 0
            If TextBoxEx3.Text = "" Then
                '１ファイル
                Lst_Log.Items.Add(TimeNow("S:", 1) & " " & TextBoxEx2.Text & " の変換を開始します。")
                Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
                Lst_Log.Refresh()
                Pj = iCnt
                csvFile = TextBoxEx2.Text
                Dim th As System.Threading.Thread = New System.Threading.Thread(AddressOf MK_PDF)
                th.Start()
                th.Join()
                If SW_PDF = False Then
                    GoTo Err_POT
                End If
                Lst_Log.Items.Add(TimeNow("S:", 1) & " 終了しました。")
                Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
                Lst_Log.Refresh()

            Else
                '複数ファイル

                Dim sr As New IO.StreamReader(TextBoxEx3.Text, System.Text.Encoding.Default) ' 読み込むファイル
                ' Each line of the list file, read with the system default encoding, is one CSV
                ' path. The first file that fails stops the whole list after the reader is closed.
                Do While sr.Peek() > -1 '末尾まで繰り返す
                    csvFile = sr.ReadLine() '１行読み込み
                    Lst_Log.Items.Add(TimeNow("S:", 1) & " " & csvFile & " の変換を開始します。")
                    Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
                    Lst_Log.Refresh()
                    ' DoEvents lets the log list repaint between files.
                    Application.DoEvents()
                    Pj = 0
                    Dim th As System.Threading.Thread = New System.Threading.Thread(AddressOf MK_PDF)
                    th.Start()
                    th.Join()
                    If SW_PDF = False Then
                        sr.Close()
                        GoTo Err_POT
                    End If
                Loop
                sr.Close()

                Lst_Log.Items.Add(TimeNow("S:", 1) & " 終了しました。")
                Lst_Log.SelectedIndex = Lst_Log.Items.Count - 1
                Lst_Log.Refresh()

            End If
        End If
        If iCnt = 1 Then
            ' The name is built by the same steps as in MK_PDF, so it points at the file just
            ' written under App\作成.
            Dim Ff As String = Mid(TextBoxEx2.Text, TextBoxEx2.Text.LastIndexOfAny("\/".ToCharArray) + 2)
            Ff = iLeft(Ff, Ff.Length - 3) & "pdf"
            Process.Start((App & "作成\" & Ff).Replace("\", IO.Path.DirectorySeparatorChar))
        End If
        Exit Sub
' Reached when font building or conversion fails; sErr holds the message set by MK_Font or MK_PDF.
Err_POT:
        ret = iMsg("システムエラー" & vbCrLf & sErr, 40, "システムエラー", "DOK", System.Drawing.Color.Pink, Me)
    End Sub

    ''' <summary>
    ''' Writes a fixed sample, 03_Layout.pdf, that mixes private-use characters with ordinary text
    ''' in several fonts. It draws two lines, puts an image on a second page, and then opens the
    ''' file.
    ''' </summary>
    Private Sub ButtonExi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Gbf = iTextSharp.text.pdf.BaseFont.CreateFont("D:\作業\Visual Studio Projects\iPDF\iPDF\bin\Debug\設計\EUDC.TTF", "Identity-H", True)
        Dim bf As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\windows\fonts\msgothic.ttc,1", "Identity-H", True)
        Dim bf2 As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\windows\fonts\msgothic.ttc,2", "Identity-H", True)
        Dim bf3 As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\windows\fonts\msgothic.ttc,0", "Identity-H", True)
        Dim bf4 As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\Windows\Fonts\msmincho.ttc,0", "Identity-H", True)
        Dim bf5 As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\windows\fonts\msmincho.ttc,1", "Identity-H", True)
        Gfnt = New iTextSharp.text.Font(Gbf, 20)
        Dim fnt2 As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 20)

        Dim fnt22 As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 10)

        Dim fnt3 As iTextSharp.text.Font = New iTextSharp.text.Font(bf2, 20)
        Dim fnt4 As iTextSharp.text.Font = New iTextSharp.text.Font(bf3, 20)
        Dim fnt5 As iTextSharp.text.Font = New iTextSharp.text.Font(bf4, 20)
        Dim fnt6 As iTextSharp.text.Font = New iTextSharp.text.Font(bf5, 20)

        ' iTextSharp.text.Document オブジェクトの生成
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 0, 0, 0, 0)

        '' iTextSharp.text.pdf.PdfWriter オブジェクトの生成
        Dim writer As iTextSharp.text.pdf.PdfWriter = _
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New IO.FileStream(App & "作成\03_Layout.pdf", IO.FileMode.Create))

        ' Document オブジェクトを開く
        doc.Open()

        Dim phrase As Phrase
        ' ChrW(57344) is U+E000, the first private-use code point, so CreatePhrase sends those
        ' characters to Gfnt and the rest to fnt2.
        phrase = Me.CreatePhrase("" & ChrW(57344) & "Ａ外字を含むテキスト" & ChrW(57344) & "" & ChrW(57344) & "かきくけこさしすせそ", fnt2, Gfnt, iTextSharp.text.BaseColor.Black)
        Dim cb As PdfContentByte = writer.DirectContent
        Dim ct As New ColumnText(cb)
        ct.SetSimpleColumn(phrase, 100, 600, 300, 620, 20, Element.ALIGN_LEFT)
        ct.Go()
        ct.ClearChunks()

        phrase = Me.CreatePhrase("" & ChrW(57344) & "Ｂ外字を含むテキスト" & ChrW(57344) & "" & ChrW(57344) & "かきくけこさしすせそ", fnt5, Gfnt, iTextSharp.text.BaseColor.Black)
        ct.SetSimpleColumn(phrase, 100, 540, 300, 560, 10, Element.ALIGN_LEFT)
        ct.Go()
        ct.ClearChunks()

        phrase = Me.CreatePhrase("" & ChrW(57344) & "Ｃ外字を含むテキスト" & ChrW(57344) & "" & ChrW(57344) & "かきくけこさしすせそ", fnt5, Gfnt, iTextSharp.text.BaseColor.Black)
        ct.SetSimpleColumn(phrase, 100, 500, 300, 520, 10, Element.ALIGN_LEFT)
        ct.Go()
        ct.ClearChunks()

        ' Unlike the calls above, SET文字 shrinks the size from 20 until the text fits the 200-point
        ' column.
        SET文字("" & ChrW(57344) & "Ｄ外字を含むテキスト" & ChrW(57344) & "" & ChrW(57344) & "かきくけこさしすせそたちつてと", 20, bf3, iTextSharp.text.BaseColor.Black, ct, 100, 460, 300, 480, Element.ALIGN_LEFT)

        SET文字("ＡＢＣＤＥ", 20, bf3, iTextSharp.text.BaseColor.Black, ct, 100, 420, 500, 440, Element.ALIGN_LEFT)

        cb = writer.DirectContent
        cb.MoveTo(255, 100)
        cb.LineTo(255, 800)
        cb.Stroke()

        cb.SetLineWidth(5)
        cb.MoveTo(50, 800)
        cb.LineTo(600, 800)
        cb.Stroke()

        ' cb is the writer's direct content, so after NewPage the image lands on page 2 with its
        ' lower-left corner at (100, 200).
        doc.NewPage()
        Dim jpg As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(App & "設計\yosi.jpg")
        jpg.SetAbsolutePosition(100, 200)
        cb.AddImage(jpg)


        ' Document オブジェクトを閉じる
        doc.Close()

        Process.Start(App & "作成\03_Layout.pdf")

    End Sub

    ''' <summary>
    ''' Writes pdftest.pdf beside the executable to show where ColumnText and Document.Add place
    ''' text. It draws positioned phrases in two faces of one font collection and the page bounds,
    ''' then flowing paragraphs and 25 repeated chunks, with vertical lines at x 250 and 255.
    ''' </summary>
    Private Sub ButtonExi8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ドキュメントのインスタンスを作成
        Dim document As iTextSharp.text.Document = New iTextSharp.text.Document()

        ' PDF書き込みオブジェクトのインスタンスを作成
        Dim pdfFilePath As String = My.Application.Info.DirectoryPath + "\pdftest.pdf"
        Dim writer As iTextSharp.text.pdf.PdfWriter = _
            iTextSharp.text.pdf.PdfWriter.GetInstance(document, _
            New System.IO.FileStream(pdfFilePath, _
                System.IO.FileMode.Create))

        ' ドキュメントオブジェクトを開く
        document.Open()

        ' ウィンドウズにインストールされたフォトのディレクトリを取得
        Dim winDir As String = System.Environment.GetEnvironmentVariable("windir")
        Dim font As iTextSharp.text.Font = _
            New iTextSharp.text.Font( _
                iTextSharp.text.pdf.BaseFont.CreateFont(winDir + "\Fonts\MSGOTHIC.TTC,0", _
                                                        iTextSharp.text.pdf.BaseFont.IDENTITY_H, True))
        Dim font2 As iTextSharp.text.Font = _
            New iTextSharp.text.Font( _
                iTextSharp.text.pdf.BaseFont.CreateFont(winDir + "\Fonts\MSGOTHIC.TTC,1", _
                                                        iTextSharp.text.pdf.BaseFont.IDENTITY_H, True))

        ' PDFに線を挿入
        Dim cb As iTextSharp.text.pdf.PdfContentByte = writer.DirectContent
        cb.MoveTo(250, 10)
        cb.LineTo(250, 800)
        cb.Stroke()

        Dim ot As New ColumnText(cb)
        Dim wp As Phrase = Nothing
        wp = New Phrase("ABCDEFGHIJKLMN", font)
        ot.SetSimpleColumn(wp, 100, 0, 300, 820, 0, Element.ALIGN_LEFT)
        ot.Go()
        wp = New Phrase("漢字表示", font)
        ot.SetSimpleColumn(wp, 100, 0, 300, 810, 0, Element.ALIGN_LEFT)
        ot.Go()

        wp = New Phrase("ABCDEFGHIJKLMN", font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, 800, 0, Element.ALIGN_LEFT)
        ot.Go()
        wp = New Phrase("漢字表示", font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, 790, 0, Element.ALIGN_LEFT)
        ot.Go()

        ' W starts at 750 and steps down 10 points for each of the four page bound values.
        Dim W As Integer = 750
        wp = New Phrase("left:" & document.PageSize.Left.ToString(), font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, W, 0, Element.ALIGN_LEFT)
        ot.Go()
        W -= 10
        wp = New Phrase("right:" & document.PageSize.Right.ToString(), font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, W, 0, Element.ALIGN_LEFT)
        ot.Go()
        W -= 10
        wp = New Phrase("top:" & document.PageSize.Top.ToString(), font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, W, 0, Element.ALIGN_LEFT)
        ot.Go()
        W -= 10
        wp = New Phrase("bottom:" & document.PageSize.Bottom.ToString(), font2)
        ot.SetSimpleColumn(wp, 100, 0, 300, W, 0, Element.ALIGN_LEFT)
        ot.Go()


        Dim para As New iTextSharp.text.Paragraph("標準", font)

        document.Add(para)

        document.Add(para)
        document.Add(para)
        document.Add(para)
        document.Add(para)

        para = New iTextSharp.text.Paragraph(" ")
        document.Add(para)
        document.Add(para)


        Dim IDX As New Paragraph()
        Dim i As Object
        For i = 0 To 24
            ' ChrW(12288) is U+3000, the ideographic space, so each chunk holds three texts
            ' separated by three wide spaces.
            IDX.Add(New Chunk("一般テキスト" & ChrW(12288) & ChrW(12288) & ChrW(12288) & "一般テキスト" & ChrW(12288) & ChrW(12288) & ChrW(12288) & "一般テキスト", font))
        Next
        document.Add(IDX)

        ' PDFに線を挿入
        cb.MoveTo(255, 10)
        cb.LineTo(255, 800)
        cb.Stroke()

        ' ドキュメントオブジェクトを閉じる
        document.Close()

        Process.Start(pdfFilePath)


    End Sub
    '-----------------------------------------------------
    'Sub      ： SET文字
    'Description : 表記入
    '       : ０：ブランク
    '       : ０：左寄せ
    '-----------------------------------------------------
    Private Sub SET文字(ByVal BUF As String, ByVal iFt As Integer, ByVal BF As BaseFont, ByVal iCol As BaseColor, ByVal ColumnText As ColumnText, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, Optional ByVal i寄せ As Integer = 0)
        Dim phrase As Phrase
        ' A text of CNT, in any letter case, becomes the current CNT頁 value, which then increases,
        ' so each use prints the next number.
        If BUF.ToUpper = "CNT" Then
            BUF = CNT頁.ToString : CNT頁 += 1
        End If

        ' Shrinks the size one point at a time until the width of BUF in BF is strictly less than
        ' the column width. Example: size 12 in a 100-point column where the text is 120 points
        ' wide tries 11 (110), then 10 (100, not less), and settles on 9 (90). Widths are measured
        ' with BF only, even for characters later drawn in Gfnt.
        Dim ifont As Single = iFt
        While ifont >= 1
            'フォント取得
            Gfnt = New iTextSharp.text.Font(Gbf, ifont)
            Dim fnt As iTextSharp.text.Font = New iTextSharp.text.Font(BF, ifont)

            Dim fsize As Single = BF.GetWidthPoint(BUF, ifont)
            If fsize < (X2 - X1) Then
                phrase = CreatePhrase(BUF, fnt, Gfnt, iCol)
                Exit While
            End If
            ifont -= 1
        End While
        ' The chosen size also serves as the leading. i寄せ values 0, 1 and 2 are the iTextSharp
        ' left, centre and right alignments. ClearChunks empties the ColumnText, so reusing it
        ' does not draw this text again.
        ColumnText.SetSimpleColumn(phrase, X1, Y1, X2, Y2, ifont, i寄せ)
        ColumnText.Go()
        ColumnText.ClearChunks()

    End Sub
    ''' <summary>
    ''' Places text like SET文字 but at the given size without shrinking, without the CNT replacement,
    ''' and left-aligned.
    ''' </summary>
    Private Sub SET文字N(ByVal BUF As String, ByVal iFt As Integer, ByVal BF As BaseFont, ByVal icol As BaseColor, ByVal ColumnText As ColumnText, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        Dim ifont As Single = iFt

        'フォント取得
        Gfnt = New iTextSharp.text.Font(Gbf, ifont)
        Dim fnt As iTextSharp.text.Font = New iTextSharp.text.Font(BF, ifont)
        Dim fsize As Single = BF.GetWidthPoint(BUF, ifont)

        Dim phrase As Phrase
        phrase = CreatePhrase(BUF, fnt, Gfnt, iTextSharp.text.BaseColor.Black)

        ColumnText.SetSimpleColumn(phrase, X1, Y1, X2, Y2, ifont, 0)
        ColumnText.Go()
        ColumnText.ClearChunks()
        phrase.Clear()

    End Sub

    ''' <summary>
    ''' Builds one chunk per character so each character can use its own font: characters from
    ''' U+E000 up to a limit go to eudcFont and all others to normalFont. For a normalFont family
    ''' name starting with FUJ the limit lies below U+F1F0; otherwise it reaches U+F900 inclusive.
    ''' An empty string gives an empty phrase.
    ''' </summary>
    Function CreatePhrase(ByVal s As String, ByVal normalFont As iTextSharp.text.Font, ByVal eudcFont As iTextSharp.text.Font, ByVal iCol As BaseColor) As _
      iTextSharp.text.Phrase
        'Phraseのインスタンス作成
        Dim pr As New iTextSharp.text.Phrase
        pr.Font.Color = iCol
        Dim c As Char
        Dim i As Integer

        'Stringをひとつずつチェック
        For i = 0 To s.Length - 1

            'i番目の文字を取得
            c = s.Chars(i)
            'デフォルトのフォントでは表示できない文字の範囲は
            'デフォルトにフォントで表示できる文字かどうかは使うフォントによって異なってきます
            '下記のデフォルトフォントで表示できる文字の範囲は目分量で調べました。
            '他のフォントを使ったり、デフォルトフォント選択しなければ考慮する必要はありません。
            If iLeft(normalFont.Familyname, 3) = "FUJ" Then
                'デフォルトのフォントでは表示できない
                If (c >= ChrW(57344) And c < ChrW(&HF1F0)) Then
                    pr.Add(New iTextSharp.text.Chunk(c, eudcFont))
                Else
                    pr.Add(New iTextSharp.text.Chunk(c, normalFont))
                End If

            Else

                'デフォルトのフォントでは表示できない
                If (c >= ChrW(57344) And c <= ChrW(&HF900)) Then
                    pr.Add(New iTextSharp.text.Chunk(c, eudcFont))
                Else
                    pr.Add(New iTextSharp.text.Chunk(c, normalFont))

                End If

            End If
        Next

        Return pr

    End Function

    ''' <summary>
    ''' Walks bFont until the first empty name. The entry named 外字 becomes Gbf; every other entry
    ''' fills Nbf at its own index, with path,index when an index is given (for example fonts.ttc,1
    ''' picks one face of a collection). Any failure names the current entry in sErr and returns
    ''' False.
    ''' </summary>
    Private Function MK_Font() As Boolean
        Dim I As Integer
        MK_Font = True
        Try
            For I = 0 To 20

                If bFont(0, I) = "" Then Exit For
                If bFont(0, I) = "外字" Then
                    Gbf = iTextSharp.text.pdf.BaseFont.CreateFont(bFont(2, I), BaseFont.IDENTITY_H, True)
                Else
                    Nbf(I) = iTextSharp.text.pdf.BaseFont.CreateFont(bFont(2, I) & IIf(bFont(1, I) = "", "", "," & bFont(1, I)), BaseFont.IDENTITY_H, True)
                End If
            Next
        Catch ex As Exception
            sErr = "フォント型作成時にエラーが発生しました。" & vbCrLf & "【" & bFont(0, I) & "】記載に異常があります。"
            MK_Font = False
        End Try
    End Function
    ''' <summary>
    ''' Runs on the worker thread started by ButtonExi2A. The page is rotated A4, upright A4, or the
    ''' width-height numbers times 2.848, so 210-297 gives 598.08 by 845.86. Output goes to App\作成
    ''' under the CSV file's name with a pdf extension.
    ''' </summary>
    Private Sub MK_PDF()
        SW_PDF = False
        ' This local counter counts pages for the Pj limit; the field with the same name, used for
        ' CNT text, is a separate variable.
        Dim CNT頁 As Integer = 1
        Dim Ff As String
        Dim n() As String
        Dim Rec() As String
        Dim iSPCNT As Integer
        Dim doc As iTextSharp.text.Document
        Dim writer As iTextSharp.text.pdf.PdfWriter
        Dim Rect As Rectangle

        Dim sr As IO.StreamReader
        Dim Line As String
        Dim fs As IO.FileStream = Nothing
        Try

        Select Case sSize
            Case "A4横"
                Rect = PageSize.A4.Rotate
            Case "A4縦"
                Rect = PageSize.A4
            Case Else
                Dim sz() As String = sSize.Split("-")
                Rect = New Rectangle(sz(0) * 2.848, sz(1) * 2.848)
        End Select
        ' iTextSharp.text.Document オブジェクトの生成
        doc = New iTextSharp.text.Document(Rect, 0, 0, 0, 0)

        ' iTextSharp.text.pdf.PdfWriter オブジェクトの生成

        Ff = Mid(csvFile, csvFile.LastIndexOfAny("\/".ToCharArray) + 2)
        Ff = iLeft(Ff, Ff.Length - 3) & "pdf"
        fs = New IO.FileStream(App & "作成\" & Ff, IO.FileMode.Create)
        writer = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)

        ' Document オブジェクトを開く
        doc.Open()
        ' Both fields point at the same direct content layer, which MK_1 and MK_2 draw on.
        PdfContentByte = writer.DirectContent

        '　明細の出力
        pcb = writer.DirectContent
        Line = 0

        ' The CSV is read as UTF-8, and each line is split on every comma.
        sr = New IO.StreamReader(csvFile, System.Text.Encoding.UTF8) ' 読み込むファイル
        While sr.Peek() > -1 '末尾まで繰り返す
            Const CNTメイン As Integer = 1
            Dim LH As String

            LH = sr.ReadLine 'ReadLineメソッドは１行読み込み
            n = LH.Split(",")
            ' Record codes: pOPEN draws the first page's background, and pNEW starts a new page
            ' with its background and resets the detail line. pEND stops reading, C draws header
            ' fields, and Z draws the next detail line. Other codes are ignored.
            Select Case n(0)
                Case "pOPEN"
                    MK_1()
                Case "pNEW"
                    ' With Pj = 1, the first pNEW makes the count 2, so reading stops before a
                    ' second page is started.
                    CNT頁 += 1
                    '１頁のみ
                    If Pj > 0 AndAlso CNT頁 > Pj Then Exit While

                    doc.NewPage()   '　改ページ
                    MK_1()          '　背景PDFの出力
                    Line = 0        '   ０からのスタート
                Case "pEND"
                    Exit While
                Case "C"
                    MK_2(n, 0)      '　背景以外の出力
                Case "Z"
                    ' Line counts Z records on the current page, and MK_2 moves each detail down
                    ' by that many spacings.
                    MK_2(n, Line)   '　背景以外の出力
                    Line += 1
            End Select

        End While
        sr.Close()

        ' Document オブジェクトを閉じる
        doc.Close()
        SW_PDF = True
        Catch ex As Exception
            ' On failure the message goes to sErr and SW_PDF stays False. The streams are closed
            ' so the output file is released.
            sErr = ex.Message
            If sr IsNot Nothing Then sr.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Draws every layout row of kind 線, 固定文字 or 絵 on each page; rows of other kinds are left to
    ''' MK_2. The constants are bNai attribute indices, each one less than the workbook column.
    ''' </summary>
    Private Sub MK_1()     '　背景PDFの出力

        Const X始 As Integer = 1
        Const X終 As Integer = 3
        Const Y始 As Integer = 2
        Const Y終 As Integer = 4
        Const 間隔 As Integer = 5
        Const 行数 As Integer = 6
        Const 線幅 As Integer = 7
        Const フォント名 As Integer = 8
        Const 文字サイズ As Integer = 9
        Const ファイル名 As Integer = 11
        Const 固定文字 As Integer = 12
        Const 色 As Integer = 13
        Const A位置 As Integer = 14
        Const 罫線パターン As Integer = 15
        Dim i As Integer
        Dim B As Integer
        Dim B2 As Integer
        Dim P1 As Integer
        Dim 文字 As String
        Dim img As iTextSharp.text.Image

        For i = 0 To bNai.GetLength(1) - 1

            P1 = 0
            Select Case bNai(0, i)
                Case "線"
                    Dim Y_Gap As Integer
                    Y_Gap = bNai(間隔, i)
                    pcb.SetLineWidth(CInt(bNai(線幅, i)))
                    ' Draws 行数 + 1 lines, each one 間隔 lower; Y 800 with spacing 20 and 行数 2 gives
                    ' lines at 800, 780 and 760. A 色 value other than empty or 0 uses the fixed
                    ' CMYK stroke. A 罫線パターン value other than empty or 0 gives a 3-on, 3-off dash,
                    ' and SetLineDash(1000, 0) gives an unbroken line.
                    For B2 = 0 To bNai(行数, i)
                        If bNai(色, i) <> "0" And bNai(色, i) <> "" Then
                            pcb.SetCMYKColorStroke(0, 100, 0, 0)
                        Else
                            pcb.ResetCMYKColorStroke()
                        End If
                        If bNai(罫線パターン, i) <> "0" And bNai(罫線パターン, i) <> "" Then
                            pcb.SetLineDash(3, 3)
                        Else
                            pcb.SetLineDash(1000, 0)
                        End If
                        pcb.MoveTo(CInt(bNai(X始, i)), CInt(bNai(Y始, i)) - Y_Gap * B2)
                        pcb.LineTo(CInt(bNai(X終, i)), CInt(bNai(Y終, i)) - Y_Gap * B2)
                        pcb.Stroke()
                    Next
                Case "固定文字"
                    ' Finds the font slot by name: the first match in bFont gives the Nbf index.
                    For B = 0 To 20
                        If bNai(フォント名, i) = bFont(0, B) Then Exit For
                    Next

                    ' 右 and 中 map to right (2) and centre (1) alignment; anything else means left.
                    Select Case bNai(A位置, i)
                        Case "右"
                            P1 = 2
                        Case "中"
                            P1 = 1
                        Case Else
                            P1 = 0
                    End Select
                    For B2 = 0 To bNai(行数, i)
                        文字 = bNai(固定文字, i)
                        ColumnText = New ColumnText(PdfContentByte)
                        ' The 0 prefix lets an empty size or spacing convert to 0. A 色 value other
                        ' than empty or 0 gives red text, otherwise black.
                        SET文字(文字, "0" & bNai(文字サイズ, i), Nbf(B), IIf(bNai(色, i) <> "" And bNai(色, i) <> "0", iTextSharp.text.BaseColor.Red, iTextSharp.text.BaseColor.Black), ColumnText, bNai(X始, i), CInt(bNai(Y始, i)) - CInt("0" & bNai(間隔, i)) * B2, bNai(X終, i), CInt(bNai(Y終, i)) - CInt("0" & bNai(間隔, i)) * B2, P1)
                    Next
                Case "絵"    '　絵の処理
                    ' The image is scaled to fit the box. The height is negated because the
                    ' flipped Y end lies below the Y start. The image's lower-left corner goes at
                    ' (X start, Y start).
                    img = iTextSharp.text.Image.GetInstance(IO.Path.GetFullPath(bNai(ファイル名, i)))
                    img.ScaleToFit(CInt(bNai(X終, i)) - CInt(bNai(X始, i)), (CInt(bNai(Y終, i)) - CInt(bNai(Y始, i))) * -1)
                    img.SetAbsolutePosition(CInt(bNai(X始, i)), CInt(bNai(Y始, i)))
                    PdfContentByte.AddImage(img)
            End Select

        Next
    End Sub

    ''' <summary>
    ''' Draws one CSV record B: for C records every CSV-C row, for Z records every CSV-Z, CSV-ZB,
    ''' CSV-ZC, CSV-Z絵 and CSV-Z線 row. The value is B at the index in bNai(CSV位置), counted from 0 so
    ''' that index 0 is the record code. Z output moves down by 間隔 times Y, the detail line number
    ''' from MK_PDF.
    ''' </summary>
    Private Sub MK_2(ByVal B() As String, ByVal Y As Integer)     '　背景以外の出力

        Const X始 As Integer = 1
        Const X終 As Integer = 3
        Const Y始 As Integer = 2
        Const Y終 As Integer = 4
        Const 間隔 As Integer = 5
        Const 線幅 As Integer = 7
        Const フォント名 As Integer = 8
        Const 文字サイズ As Integer = 9
        Const CSV位置 As Integer = 10
        Const 固定文字 As Integer = 12
        Const 色 As Integer = 13
        Const A位置 As Integer = 14
        Const 罫線パターン As Integer = 15
        Const 記号前 As Integer = 16
        Const 記号後 As Integer = 17

        Dim i As Integer
        Dim B2 As Integer
        Dim P1 As Integer
        Dim 文字 As String
        Dim img As iTextSharp.text.Image

        For i = 0 To bNai.GetLength(1) - 1
            If B(0) = "C" AndAlso bNai(0, i) = "CSV-C" Then
                For B2 = 0 To 20
                    If bNai(フォント名, i) = bFont(0, B2) Then Exit For
                Next
                Select Case bNai(A位置, i)
                    Case "右"
                        P1 = 2
                    Case "中"
                        P1 = 1
                    Case Else
                        P1 = 0
                End Select
                ColumnText = New ColumnText(PdfContentByte)
                文字 = B(CInt(bNai(CSV位置, i)))

                ' The prefix and suffix are added only when the value is not blank.
                If 文字.Trim <> "" And (bNai(記号前, i) <> "" Or bNai(記号後, i) <> "") Then
                    文字 = bNai(記号前, i) & 文字 & bNai(記号後, i)
                End If

                SET文字(文字, "0" & bNai(文字サイズ, i), Nbf(B2), IIf(bNai(色, i) <> "" And bNai(色, i) <> "0", iTextSharp.text.BaseColor.Red, iTextSharp.text.BaseColor.Black), ColumnText, bNai(X始, i), bNai(Y始, i), bNai(X終, i), bNai(Y終, i), P1)
            ElseIf B(0) = "Z" AndAlso (bNai(0, i) = "CSV-Z" Or bNai(0, i) = "CSV-ZB" Or bNai(0, i) = "CSV-ZC") Then
                For B2 = 0 To 20
                    If bNai(フォント名, i) = bFont(0, B2) Then Exit For
                Next
                Select Case bNai(A位置, i)
                    Case "右"
                        P1 = 2
                    Case "中"
                        P1 = 1
                    Case Else
                        P1 = 0
                End Select
                ColumnText = New ColumnText(PdfContentByte)
                文字 = B(CInt(bNai(CSV位置, i)))

                ' For CSV-ZB, values shorter than 12 characters get up to five zeros appended (a
                ' 7-character value becomes exactly 12), and JANCode's DisplayString is drawn.
                ' CSV-ZC values go through MkNGTCC. Otherwise a blank value falls back to the
                ' fixed text, and a non-blank one gets the prefix and suffix.
                If bNai(0, i) = "CSV-ZB" Then
                    'JANコード処理
                    If 文字.Length < 12 Then
                        文字 = iLeft(文字 & "00000", 12)
                    End If
                    Dim J As New JANCode(文字)
                    文字 = J.DisplayString
                ElseIf bNai(0, i) = "CSV-ZC" Then
                    '(CCM)処理
                    文字 = MkNGTCC(文字)
                ElseIf 文字.Trim = "" And bNai(固定文字, i) <> "" Then
                    文字 = bNai(固定文字, i)
                ElseIf 文字.Trim <> "" And (bNai(記号前, i) <> "" Or bNai(記号後, i) <> "") Then
                    文字 = bNai(記号前, i) & 文字 & bNai(記号後, i)
                End If

                SET文字(文字, "0" & bNai(文字サイズ, i), Nbf(B2), IIf(bNai(色, i) <> "" And bNai(色, i) <> "0", iTextSharp.text.BaseColor.Red, iTextSharp.text.BaseColor.Black), ColumnText, bNai(X始, i), CInt(bNai(Y始, i)) - CInt("0" & bNai(間隔, i)) * Y, bNai(X終, i), CInt(bNai(Y終, i)) - CInt("0" & bNai(間隔, i)) * Y, P1)
            ElseIf B(0) = "Z" AndAlso bNai(0, i) = "CSV-Z絵" Then
                '   絵処理
                文字 = B(CInt(bNai(CSV位置, i)))
                ' Empty or missing image paths are skipped without an error.
                If 文字 = "" Then
                ElseIf Not IO.File.Exists(文字) Then
                Else
                    img = iTextSharp.text.Image.GetInstance(IO.Path.GetFullPath(文字))
                    img.ScaleToFit(CInt(bNai(X終, i)) - CInt(bNai(X始, i)), (CInt(bNai(Y終, i)) - CInt(bNai(Y始, i))) * -1)
                    img.SetAbsolutePosition(CInt(bNai(X始, i)), CInt(bNai(Y始, i)) - CInt("0" & bNai(間隔, i)) * Y)
                    PdfContentByte.AddImage(img)
                    img = Nothing
                End If
            ElseIf B(0) = "Z" AndAlso bNai(0, i) = "CSV-Z線" Then
                pcb.SetLineWidth(CInt(bNai(線幅, i)))

                ' Here a 色 of 2 sets CMYK (0,0,0,0), 0 resets the stroke, and any other value,
                ' empty included, uses the fixed CMYK colour. MK_1 lines treat an empty 色 like 0.
                If bNai(色, i) = "2" Then
                    pcb.SetCMYKColorStroke(0, 0, 0, 0)
                ElseIf bNai(色, i) = "0" Then
                    pcb.ResetCMYKColorStroke()
                Else
                    pcb.SetCMYKColorStroke(0, 100, 0, 0)
                End If
                If bNai(罫線パターン, i) <> "0" And bNai(罫線パターン, i) <> "" Then
                    pcb.SetLineDash(3, 3)
                Else
                    pcb.SetLineDash(1000, 0)
                End If
                pcb.MoveTo(CInt(bNai(X始, i)), CInt(bNai(Y始, i)) - CInt("0" & bNai(間隔, i)) * Y)
                pcb.LineTo(CInt(bNai(X終, i)), CInt(bNai(Y終, i)) - CInt("0" & bNai(間隔, i)) * Y)
                pcb.Stroke()

            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts line feeds in a UTF-8 file. Splitting on LF gives one more part than there are LFs,
    ''' so the text a, LF, b, LF gives 2.
    ''' </summary>
    Private Function MaxPBar(ByVal sFile As String) As Integer
        MaxPBar = 0
        Dim sr As New IO.StreamReader(sFile, System.Text.Encoding.UTF8) ' 読み込むファイル
        Dim b As String = sr.ReadToEnd()
        MaxPBar = b.Split(vbLf).Length - 1
        sr.Close()
        b = Nothing
    End Function

    ''' <summary>
    ''' Builds a bracketed code with a check character. Each input character becomes one or two
    ''' entries, with row 0 holding a weight and row 1 the output character. Digits weigh their own
    ''' value and - weighs 10. An empty input returns an empty string.
    ''' </summary>
    Private Function MkNGTCC(ByVal wk As String) As String
        MkNGTCC = ""
        If wk = "" Then Exit Function

        Dim i As Integer
        Dim B(1, 50) As String
        Dim iCnt As Integer
        Dim KS As Integer
        Dim M As String
        Dim X As Integer
        Dim Y As String


        iCnt = 0
        KS = 0
        For i = 1 To wk.Length
            M = Mid(wk, i, 1)
            If M = "0" OrElse _
               M = "1" OrElse _
               M = "2" OrElse _
               M = "3" OrElse _
               M = "4" OrElse _
               M = "5" OrElse _
               M = "6" OrElse _
               M = "7" OrElse _
               M = "8" OrElse _
               M = "9" Then
                iCnt += 1 : B(0, iCnt) = Mid(wk, i, 1) : B(1, iCnt) = Mid(wk, i, 1)
            ElseIf M = "-" Then
                iCnt += 1 : B(0, iCnt) = "10" : B(1, iCnt) = "-"
            ElseIf M = "A" Then
                ' Each letter takes two entries. The first is "A" for A–J, "B" for K–T or "C" for
                ' U–Z, weighted 11, 12 or 13. The second is the letter's place within that group,
                ' weighted by that digit. Characters not listed here, such as lower case or spaces,
                ' are skipped.
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "0" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "0"
            ElseIf M = "B" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "1" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "1"
            ElseIf M = "C" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "2" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "2"
            ElseIf M = "D" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "3" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "3"
            ElseIf M = "E" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "4" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "4"
            ElseIf M = "F" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "5" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "5"
            ElseIf M = "G" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "6" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "6"
            ElseIf M = "H" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "7" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "7"
            ElseIf M = "I" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "8" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "8"
            ElseIf M = "J" Then
                iCnt += 2 : B(1, iCnt - 1) = "A" : B(1, iCnt) = "9" : B(0, iCnt - 1) = "11" : B(0, iCnt) = "9"
            ElseIf M = "K" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "0" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "0"
            ElseIf M = "L" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "1" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "1"
            ElseIf M = "M" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "2" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "2"
            ElseIf M = "N" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "3" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "3"
            ElseIf M = "O" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "4" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "4"
            ElseIf M = "P" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "5" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "5"
            ElseIf M = "Q" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "6" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "6"
            ElseIf M = "R" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "7" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "7"
            ElseIf M = "S" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "8" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "8"
            ElseIf M = "T" Then
                iCnt += 2 : B(1, iCnt - 1) = "B" : B(1, iCnt) = "9" : B(0, iCnt - 1) = "12" : B(0, iCnt) = "9"
            ElseIf M = "U" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "0" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "0"
            ElseIf M = "V" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "1" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "1"
            ElseIf M = "W" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "2" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "2"
            ElseIf M = "X" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "3" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "3"
            ElseIf M = "Y" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "4" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "4"
            ElseIf M = "Z" Then
                iCnt += 2 : B(1, iCnt - 1) = "C" : B(1, iCnt) = "5" : B(0, iCnt - 1) = "13" : B(0, iCnt) = "5"
            End If
        Next

        ' Pads the list to 20 entries with D, weight 14. Only entries 1 to 20 are output and
        ' summed, so entries past 20 are dropped.
        If iCnt < 20 Then
            For X = iCnt + 1 To 20
                B(0, X) = "14" : B(1, X) = "D"
            Next
        End If

        X = 1
        While X <= 20
            Y += B(1, X)
            KS += CInt(B(0, X))
            X += 1
        End While

        ' The check value is 19 minus the sum mod 19, with 19 turned into 0. For 1-2 the weights
        ' are 1, 10 and 2 plus 17 × 14 = 238, giving a sum of 251. 251 mod 19 = 4, so the check
        ' value is 15, E, and the result is (1-2DDDDDDDDDDDDDDDDDE).
        X = 19 - (KS Mod 19)


        If X = 19 Then X = 0
        Y += CCM(X)
        Y = CCM(19) + Y + CCM(20)
        Return Y

    End Function

End Class
