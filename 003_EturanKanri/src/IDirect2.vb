' Writes report CSV files line by line, then runs an external executable on them and moves the
' PDFs it produces. PathIDirect2 must be set first: it checks for the executable, creates the 作成
' subfolder and points CSV output there. Each CSV goes through OpenCsv, the Output methods and
' CloseCsv, which frame it with pOPEN and pEND lines and record its path in csvList. CreatePDF
' lists those paths in a file, runs the executable on that list and a design workbook, and waits
' for it to end. It then moves the PDFs either to one folder or, per CSV, to the folder kept in
' csvPdfFolder.
Imports System.IO
Imports System.Text

Public Class IDirect2
    Implements IDisposable
    Dim iDirect2Exe As String = "iDirect2.exe"
    Dim listFileName As String = "ファイルリスト.txt"
    ''' <summary>
    ''' movePdf collects PDFs only from the top level of this subfolder under the executable's
    ''' folder.
    ''' </summary>
    Dim subFolderCreate As String = "作成"

    Private _pathIDirect2 As String
    Private _PathToCreatePdf As String
    Private _pathToCreateCsv As String
    Private csvFile As StreamWriterEx
    ''' <summary>
    ''' Paths of closed CSVs in the order they were closed; CreatePDF writes one per line into the
    ''' list file.
    ''' </summary>
    Private csvList As New List(Of String)
    ''' <summary>
    ''' Keyed by the CSV name without extension; movePdf uses an entry only for a PDF whose name
    ''' without extension is the same.
    ''' </summary>
    Private csvPdfFolder As New Dictionary(Of String, String)
    ''' <summary>
    ''' Reset by each OpenCsv, so OutputCsvHeaderFooterAuto leaves out the page break only before a
    ''' file's first header.
    ''' </summary>
    Private headerWritten As Boolean
    ''' <summary>
    ''' 「設計」フォルダにある設計書(xlsx)の名前。CreatePDF(Boolean) が使う。
    ''' </summary>
    Friend Property FileDesign As String

    ''' <summary>
    ''' A CSV not passed to CloseCsv gets no pEND line and stays out of csvList.
    ''' </summary>
    Friend Sub Dispose() Implements IDisposable.Dispose
        disposeCsvFile()
    End Sub

    Private Sub disposeCsvFile()
        If csvFile IsNot Nothing Then
            csvFile.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' iDirect2.exeが納められているフォルダ。「作成」フォルダを作成します。
    ''' </summary>
    Friend WriteOnly Property PathIDirect2 As String
        Set(value As String)
            If System.IO.File.Exists(Path.Combine(value, iDirect2Exe)) = False Then
                Throw New Exception(value & "にiDirect2.exeが見つかりません。")
            End If

            Dim pathCreate = Path.Combine(value, subFolderCreate)
            Try
                If System.IO.Directory.Exists(pathCreate) = False Then
                    System.IO.Directory.CreateDirectory(pathCreate)
                End If
            Catch ex As Exception
                Throw New Exception(value & "内での「作成」サブフォルダの作成でエラーが発生しました。", ex)
            End Try
            _pathIDirect2 = value
            ' Overwrites any earlier PathToCreateCsv, so a different CSV folder must be set after
            ' this property.
            PathToCreateCsv = pathCreate
        End Set
    End Property
    ''' <summary>
    ''' iDirect2で作成したPDFファイルの移動先フォルダ
    ''' </summary>
    Friend Property PathToCreatePdf As String
        Get
            Return _PathToCreatePdf
        End Get
        Set(value As String)
            _PathToCreatePdf = value
        End Set
    End Property
    ''' <summary>
    ''' iDirect2が読み込むCSVファイルの作成先
    ''' </summary>
    Friend Property PathToCreateCsv As String
        Get
            Return _pathToCreateCsv
        End Get
        Set(value As String)
            _pathToCreateCsv = value
        End Set
    End Property
    ''' <summary>
    ''' CSVファイルのオープン
    ''' </summary>
    ''' <param name="pCsvFilename">CSVファイル名</param>
    Friend Sub OpenCsv(pCsvFilename As String)
        ' A CSV that is still open is disposed without pEND and is not added to csvList.
        disposeCsvFile()
        csvFile = New StreamWriterEx(_pathToCreateCsv, pCsvFilename)
        csvFile.AutoFlush = True
        headerWritten = False
        csvFile.WriteLine("pOPEN")
    End Sub
    ''' <summary>
    ''' CSVファイルのオープン。そのCSVから作るPDFの移動先も覚える(空ならCreatePDFの移動先)。
    ''' </summary>
    Friend Sub OpenCsv(pCsvFilename As String, pPathToPdf As String)
        OpenCsv(pCsvFilename)
        ' For example A001.CSV is stored under A001; an empty or Nothing pPathToPdf makes movePdf
        ' use the common target.
        csvPdfFolder(Path.GetFileNameWithoutExtension(pCsvFilename)) = pPathToPdf
    End Sub
    ''' <summary>
    ''' CSVファイルのクローズ
    ''' </summary>
    Friend Sub CloseCsv()
        If Not IsNothing(csvFile) Then
            csvFile.WriteLine("pEND")
            csvFile.Close()
            csvList.Add(csvFile.FilePath)
            csvFile = Nothing
        End If
    End Sub
    ''' <summary>
    ''' CSVデータの出力 先頭に"C,"を付加
    ''' </summary>
    ''' <param name="pData">出力したいデータ</param>
    ''' <param name="pNewPage">改ページを行う場合True</param>
    Friend Sub OutputCsvHeaderFooter(pData As List(Of String), Optional pNewPage As Boolean = True)
        WiteLineData(pData, pNewPage, "C")
    End Sub
    ''' <summary>
    ''' CSVデータの出力 先頭に"C,"を付加。ファイルの最初のもの以外は改ページする。
    ''' </summary>
    Friend Sub OutputCsvHeaderFooterAuto(pData As List(Of String))
        ' The flag is read before it is set: three calls in one file write no pNEW, then pNEW,
        ' then pNEW.
        OutputCsvHeaderFooter(pData, headerWritten)
        headerWritten = True
    End Sub
    ''' <summary>
    ''' CSVデータの出力 先頭に"Z,"を付加
    ''' </summary>
    ''' <param name="pData">出力したいデータ</param>
    ''' <param name="pNewPage">改ページを行う場合True</param>
    Friend Sub OutputCsvDetail(pData As List(Of String), Optional pNewPage As Boolean = False)
        WiteLineData(pData, pNewPage, "Z")
    End Sub
    ''' <summary>
    ''' Needs an open CSV, otherwise csvFile is Nothing and the write throws; values are joined
    ''' without quoting, so none may contain a comma.
    ''' </summary>
    Private Sub WiteLineData(pData As List(Of String), pNewPage As Boolean, pLineID As String)
        If pNewPage Then
            csvFile.WriteLine("pNEW")
        End If
        csvFile.WriteLine(pLineID & "," & String.Join(",", pData.ToArray))
    End Sub
    ''' <summary>
    ''' PDFの作成
    ''' </summary>
    ''' <param name="pathDesignFile">設計書エクセルのフルパス</param>
    ''' <param name="pathToCreatePdf">作成したPDFの移動先フルパス</param>
    ''' <param name="pToOneFolder">Falseなら、OpenCsvで移動先を渡したCSVのPDFはその移動先へ</param>
    Friend Sub CreatePDF(pathDesignFile As String, pathToCreatePdf As String, Optional pToOneFolder As Boolean = True)
        Dim stp As String = ""
        Dim p As Process = Nothing
        Try
            stp = "iDirect2用のListファイルの作成"
            Dim filename = Path.Combine(_pathToCreateCsv, listFileName)
            ' Rebuilt from csvList on each run; with an empty csvList no list file is written.
            System.IO.File.Delete(filename)
            For Each f In csvList
                My.Computer.FileSystem.WriteAllText(filename, f & vbNewLine, True, System.Text.Encoding.GetEncoding("utf-8"))
            Next

            stp = "iDirect2でのPDFファイル作成"
            p = New Process
            p.StartInfo.FileName = Path.Combine(_pathIDirect2, iDirect2Exe)
            p.StartInfo.Arguments = filename & "," & pathDesignFile
            p.StartInfo.WorkingDirectory = _pathIDirect2
            p.Start()
            ' Blocks until the process exits, so the PDFs are moved only once it has ended.
            p.WaitForExit()

            stp = "作成したPDFファイルの移動"
            movePdf(pathToCreatePdf, pToOneFolder)
        Catch ex As Exception
            ' The wrapped message names the step held in stp, and the original exception is kept
            ' as the inner one.
            Throw New Exception(stp & "でエラーが発生しました。" & vbNewLine & ex.Message, ex)
        Finally
            If Not p Is Nothing Then p.Close()
        End Try
    End Sub
    ''' <summary>
    ''' FileDesignの設計書でPDFを作り、PathToCreatePdfへ(pToOneFolderがFalseならCSVごとの移動先へ)移す。
    ''' </summary>
    Friend Sub CreatePDF(pToOneFolder As Boolean)
        ' The workbook is taken from 設計 under the executable's folder; FileDesign and
        ' PathToCreatePdf must be set first.
        CreatePDF(Path.Combine(_pathIDirect2, "設計", FileDesign), _PathToCreatePdf, pToOneFolder)
    End Sub
    Private Sub movePdf2(pPathTo As String)
        Dim filepath_to As String
        For Each filepath_from In Directory.GetFiles(Path.Combine(_pathIDirect2, subFolderCreate), "*.pdf", System.IO.SearchOption.TopDirectoryOnly)
            filepath_to = Path.Combine(pPathTo, Path.GetFileName(filepath_from))
            ' The old file is deleted first because File.Move throws when the destination exists.
            File.Delete(filepath_to)
            File.Move(filepath_from, filepath_to)
        Next
    End Sub
    Private Sub movePdf(pPathTo As String, pToOneFolder As Boolean)
        Dim filepath_to As String
        Dim folder As String
        For Each filepath_from In Directory.GetFiles(Path.Combine(_pathIDirect2, subFolderCreate), "*.pdf", System.IO.SearchOption.TopDirectoryOnly)
            folder = ""
            ' With pToOneFolder False and A001 mapped to folder X, A001.pdf goes to X, while
            ' B.pdf, which has no entry, goes to pPathTo; a miss leaves folder Nothing, which the
            ' next line treats as empty.
            If Not pToOneFolder Then csvPdfFolder.TryGetValue(Path.GetFileNameWithoutExtension(filepath_from), folder)
            If String.IsNullOrEmpty(folder) Then folder = pPathTo
            ' Creates any missing parent folders too, and does nothing when the folder already
            ' exists.
            Directory.CreateDirectory(folder)
            filepath_to = Path.Combine(folder, Path.GetFileName(filepath_from))
            File.Delete(filepath_to)
            File.Move(filepath_from, filepath_to)
        Next
    End Sub
    ''' <summary>
    ''' 使用例
    ''' </summary>
    Private Sub 使用例()
        Try
            Using iD2 As New IDirect2
                'PDFエクセル_使用例(*.xlsx)を「設計」フォルダに格納しておく
                'iDirect2で作成されたPDFは設計ファイル名＋PDFファイル名で作成されるので
                'なるべくPDFファイル名は短くする
                iD2.PathIDirect2 = "C:\Pdf作成\iDirect2"
                ' Set after PathIDirect2, whose setter would otherwise replace it.
                iD2.PathToCreateCsv = "C:\Pdf作成\iDirect2\作成"
                iD2.OpenCsv("選挙人名簿抄本001.CSV")

                Dim data As New List(Of String)
                data.Add("投票区１")
                data.Add("１ページ")
                ' False keeps a pNEW from coming before the first page.
                iD2.OutputCsvHeaderFooter(data, False)
                data.Clear()
                data.Add("選挙太郎")
                data.Add("センキョ　タロウ")
                data.Add("男")
                iD2.OutputCsvDetail(data)
                data.Clear()
                data.Add("選挙花子")
                data.Add("センキョ　ハナコ")
                data.Add("女")
                iD2.OutputCsvDetail(data)
                data.Clear()
                data.Add("投票区１")
                data.Add("２ページ")
                iD2.OutputCsvHeaderFooter(data)
                iD2.CloseCsv()

                iD2.OpenCsv("選挙人名簿抄本002.CSV")
                ' A CSV holding only pOPEN and pEND is still listed.
                iD2.CloseCsv()

                iD2.CreatePDF("C:\Pdf作成\iDirect2\設計\設計_使用例.xlsx", "C:\Pdf作成")

            End Using

        Catch ex As Exception

        End Try

    End Sub

    Private Class StreamWriterEx
        Inherits StreamWriter
        Sub New(pathFolder As String, fileName As String)
            ' Append False overwrites an existing file; Encoding.UTF8 writes a byte order mark.
            MyBase.New(Path.Combine(pathFolder, fileName), False, Encoding.UTF8)
            _pathFolder = pathFolder
            _fileName = fileName
        End Sub
        Private _pathFolder As String
        Private _fileName As String
        Public ReadOnly Property FilePath As String
            Get
                Return Path.Combine(_pathFolder, _fileName)
            End Get
        End Property
    End Class
End Class
