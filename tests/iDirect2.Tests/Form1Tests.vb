Imports System.Text.RegularExpressions
Imports iTextSharp.text.pdf
Imports NPOI.XSSF.UserModel

''' <summary>
''' Drives Form1 as a user does (paths in the boxes, a click on 作成) and as 003 does (the exe
''' started with "list,design"), then reads the PDFs back with iTextSharp's PdfReader.
''' </summary>
Public Class Form1Tests
    Implements IDisposable
    Private Const Gothic As String = "/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf"
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "iDirect2Tests_" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
    End Sub

    ''' <summary>Form1 started without a command line (the test host's own must not start a run).</summary>
    Private Class GuiForm
        Inherits iDirect2.Form1
        Protected Overrides Sub OnActivated(e As EventArgs)
        End Sub
    End Class

    <Fact>
    Public Sub Create_OneCsv_WritesOnePageForEachPNEW()
        Dim design = MakeDesign(Gothic)
        Dim csv = MakeCsv("one.csv", "pOPEN", "C,山田", "Z,りんご", "Z,みかん", "pNEW", "C,鈴木", "Z,ぶどう", "pEND")
        Using f = ShowForm()
            SetPaths(f, design, csv, "")
            Assert.Null(ClickAndReadMessage(f, "ButtonExi2"))
        End Using

        Assert.Equal({"1山田りんごみかん", "2鈴木ぶどう"}, PageTexts(Path.Combine(Work, "作成", "one.pdf")))
    End Sub

    <Fact>
    Public Sub CommandLine_ListAndDesign_MakesEachPdfAndExits()
        Dim design = MakeDesign(Gothic)
        Dim list = Path.Combine(Work, "list.txt")
        File.WriteAllLines(list, {MakeCsv("a.csv", "pOPEN", "C,山田", "pNEW", "C,鈴木", "pEND"), MakeCsv("b.csv", "pOPEN", "C,佐藤", "pEND")})
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(Path.Combine(dir, "設計"))
        Directory.CreateDirectory(Path.Combine(dir, "作成"))
        File.Delete(Path.Combine(dir, "作成", "a.pdf"))
        File.Delete(Path.Combine(dir, "作成", "b.pdf"))

        ' The run starts on Form.Activated, which needs a window manager on the display (Xvfb has none).
        ' Both get an X server of their own, so that the other test hosts' windows can't take the activation.
        Using x = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -nolisten tcp") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim display = ":" & x.StandardOutput.ReadLine()
            Dim wmInfo = New ProcessStartInfo("matchbox-window-manager") With {.UseShellExecute = False}
            wmInfo.EnvironmentVariables("DISPLAY") = display
            Using wm = Process.Start(wmInfo)
                ' Started with the argument 003's IDirect2.CreatePDF gives it.
                Dim info = New ProcessStartInfo(Path.Combine(dir, "iDirect2.exe"), list & "," & design) With {.WorkingDirectory = dir, .UseShellExecute = False}
                info.EnvironmentVariables("DISPLAY") = display
                Using p = Process.Start(info)
                    Dim exited = p.WaitForExit(120000)
                    If Not exited Then p.Kill()
                    If Not wm.HasExited Then wm.Kill()
                    x.Kill()
                    Assert.True(exited, "iDirect2.exe did not exit")
                End Using
            End Using
        End Using
        Assert.Equal(2, PageTexts(Path.Combine(dir, "作成", "a.pdf")).Length)
        Assert.Equal({"3佐藤"}, PageTexts(Path.Combine(dir, "作成", "b.pdf")))
    End Sub

    <Fact>
    Public Sub Create_FontFileMissing_ReportsTheFontRowAndWritesNoPdf()
        Dim design = MakeDesign(Path.Combine(Work, "none.ttf"))
        Dim csv = MakeCsv("nofont.csv", "pOPEN", "C,山田", "pEND")
        Using f = ShowForm()
            SetPaths(f, design, csv, "")
            Dim msg = ClickAndReadMessage(f, "ButtonExi2")
            Assert.Contains("フォント型作成時にエラーが発生しました。", msg)
            Assert.Contains("【G】", msg)
        End Using
        Assert.False(File.Exists(Path.Combine(Work, "作成", "nofont.pdf")))
    End Sub

    ''' <summary>
    ''' A4縦; field 1 of C rows at the top, field 1 of each Z row below it, 10 apart, and the page
    ''' number at the foot; one font row G.
    ''' </summary>
    Private Function MakeDesign(fontFile As String) As String
        Dim wb As New XSSFWorkbook
        Dim sheets = {
            {New Object() {"用紙", "A4縦"},
             New Object() {"1", "CSV-C", 10, 10, 200, 20, Nothing, Nothing, Nothing, "G", 12, 1},
             New Object() {"2", "CSV-Z", 10, 30, 200, 40, 10, Nothing, Nothing, "G", 12, 1},
             New Object() {"3", "固定文字", 10, 280, 200, 290, Nothing, 0, Nothing, "G", 10, Nothing, Nothing, "CNT"}},
            {New Object() {"Font", "G", Nothing, fontFile}, Nothing, Nothing, Nothing}}
        For s = 0 To 1
            Dim sheet = wb.CreateSheet("s" & s)
            For r = 0 To 3
                If sheets(s, r) Is Nothing Then Continue For
                Dim row = sheet.CreateRow(r)
                For c = 0 To sheets(s, r).Length - 1
                    If TypeOf sheets(s, r)(c) Is String Then row.CreateCell(c).SetCellValue(CStr(sheets(s, r)(c)))
                    If TypeOf sheets(s, r)(c) Is Integer Then row.CreateCell(c).SetCellValue(CDbl(sheets(s, r)(c)))
                Next
            Next
        Next
        Directory.CreateDirectory(Work)
        Dim file = Path.Combine(Work, "design.xlsx")
        Using fs As New FileStream(file, FileMode.Create)
            wb.Write(fs)
        End Using
        Return file
    End Function

    Private Function MakeCsv(name As String, ParamArray lines As String()) As String
        Directory.CreateDirectory(Work)
        Dim file = Path.Combine(Work, name)
        IO.File.WriteAllLines(file, lines, Text.Encoding.UTF8)
        Return file
    End Function

    ''' <summary>Form1 after its Load, with its folder (App: 設計, 作成) moved from the test host's to Work.</summary>
    Private Function ShowForm() As Form
        Dim f As New GuiForm
        f.Show()
        Application.DoEvents()
        iClassLibrary.idb_Win.App = Work & "\"
        Directory.CreateDirectory(Path.Combine(Work, "設計"))
        Directory.CreateDirectory(Path.Combine(Work, "作成"))
        Return f
    End Function

    Private Sub SetPaths(f As Form, design As String, csv As String, list As String)
        f.Controls("TextBoxEx1").Text = design
        f.Controls("TextBoxEx2").Text = csv
        f.Controls("TextBoxEx3").Text = list
    End Sub

    ''' <summary>Clicks the button; returns the text of the message box it opened (closing it), else Nothing.</summary>
    Private Function ClickAndReadMessage(f As Form, button As String) As String
        Dim msg As String = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot f).ToList()
                                       msg = String.Join(vbLf, d.Controls.OfType(Of Label).Select(Function(l) l.Text))
                                       d.Close()
                                   Next
                               End Sub
            t.Start()
            CType(f.Controls(button), Button).PerformClick()
        End Using
        Return msg
    End Function

    ''' <summary>
    ''' Each page's text: the 2-byte codes of its Tj strings mapped through the fonts' ToUnicode tables.
    ''' </summary>
    Private Function PageTexts(pdf As String) As String()
        Dim reader As New PdfReader(pdf)
        Dim pages As New List(Of String)
        For n = 1 To reader.NumberOfPages
            Dim map As New Dictionary(Of Integer, Char)
            Dim fonts = reader.GetPageN(n).GetAsDict(PdfName.Resources).GetAsDict(PdfName.Font)
            For Each k In fonts.Keys
                Dim cmap = Text.Encoding.ASCII.GetString(PdfReader.GetStreamBytes(PdfReader.GetPdfObject(fonts.GetAsDict(k).Get(PdfName.Tounicode))))
                For Each m As Match In Regex.Matches(cmap, "<(\w{4})><\w{4}><(\w{4})>")
                    map(Convert.ToInt32(m.Groups(1).Value, 16)) = ChrW(Convert.ToInt32(m.Groups(2).Value, 16))
                Next
            Next
            Dim page As New Text.StringBuilder
            Dim parser As New PdfContentParser(New PrTokeniser(reader.GetPageContent(n)))
            Dim ops As New List(Of PdfObject)
            While parser.Parse(ops).Count > 0
                If ops.Last.ToString = "Tj" Then
                    Dim b = CType(ops(0), PdfString).GetOriginalBytes
                    For i = 0 To b.Length - 2 Step 2
                        page.Append(map(b(i) * 256 + b(i + 1)))
                    Next
                End If
            End While
            pages.Add(page.ToString)
        Next
        reader.Close()
        Return pages.ToArray
    End Function
End Class
