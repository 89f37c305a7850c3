Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows.Forms

Public Class icom_Win
    '共通処理（メッセージ・設定ファイル・ファイル選択・日付変換）

    ''' <summary>
    ''' Set by idb_Win.db_open from DB.txt (Mbo_Pro, Elm_Pro, Mbo2).
    ''' </summary>
    Public Shared Mbo As String = ""
    Public Shared Elm As Boolean
    Public Shared Mbo2 As Boolean

    ''' <summary>
    ''' Back colour of the iMsg dialog.
    ''' </summary>
    Public Shared Col As Color = SystemColors.Control

    ''' <summary>
    ''' Connections and texts handed from one screen to the next. cmd1 and cmd2 run on con1 and con2.
    ''' </summary>
    Public Class メモ
        Public Shared con1 As New SqlConnection
        Public Shared con2 As New SqlConnection
        Public Shared cmd1 As New SqlCommand("", con1)
        Public Shared cmd2 As New SqlCommand("", con2)
        Public Shared fBUF1 As String = ""
        Public Shared fBUF2 As String = ""
    End Class

    Private Shared ReadOnly SJIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")

    '============メッセージ============
    ''' <summary>
    ''' Modal message. Tens of Kind pick the icon (1 warning, 2 question, 3 information, 4 error),
    ''' units the buttons as MsgBoxStyle (4 Yes/No, otherwise OK). "DOK" makes the first button the
    ''' default. Returns the MsgBoxResult code (1 OK, 6 Yes, 7 No, 2 when closed).
    ''' </summary>
    Public Shared Function iMsg(ByVal Msg As String, ByVal Kind As Integer, ByVal Title As String, ByVal Btn As String, ByVal BkCol As Color, ByVal Own As IWin32Window) As Integer
        Dim icons() As Icon = {Nothing, SystemIcons.Exclamation, SystemIcons.Question, SystemIcons.Information, SystemIcons.Hand}
        Dim res() As DialogResult = {DialogResult.OK}
        Dim cap() As String = {"OK"}
        If Kind Mod 10 = 4 Then
            res = {DialogResult.Yes, DialogResult.No}
            cap = {"はい", "いいえ"}
        End If

        Dim f As New Form
        f.Text = Title
        f.BackColor = BkCol
        f.FormBorderStyle = FormBorderStyle.FixedDialog
        f.MaximizeBox = False
        f.MinimizeBox = False
        f.ShowInTaskbar = False
        f.StartPosition = FormStartPosition.CenterParent

        Dim pic As New PictureBox
        pic.SetBounds(12, 12, 32, 32)
        If Kind \ 10 >= 1 AndAlso Kind \ 10 <= 4 Then pic.Image = icons(Kind \ 10).ToBitmap
        Dim lbl As New Label
        lbl.AutoSize = True
        lbl.Location = New Point(56, 16)
        lbl.Text = Msg
        f.Controls.Add(pic)
        f.Controls.Add(lbl)

        Dim x As Integer = 56
        Dim y As Integer = Math.Max(pic.Bottom, lbl.Top + lbl.PreferredSize.Height) + 16
        Dim b As Button = Nothing
        For i As Integer = 0 To res.Length - 1
            b = New Button
            b.Text = cap(i)
            b.DialogResult = res(i)
            b.SetBounds(x, y, 88, 28)
            b.BackColor = SystemColors.Control
            f.Controls.Add(b)
            If i = 0 AndAlso Btn = "DOK" Then f.AcceptButton = b
            x += 96
        Next
        f.CancelButton = b
        f.ClientSize = New Size(Math.Max(lbl.Left + lbl.PreferredSize.Width, x) + 12, y + 28 + 12)

        Dim ret As DialogResult = f.ShowDialog(Own)
        f.Dispose()
        Return ret
    End Function

    '============設定ファイル（キー＝値）============
    ''' <summary>
    ''' Value after Sep on the line whose key is Key; "" when the file or the key is missing.
    ''' </summary>
    Public Shared Function INF_Get2(ByVal File As String, ByVal Key As String, ByVal Sep As String) As String
        If IO.File.Exists(File) = False Then Return ""
        For Each bff As String In IO.File.ReadAllLines(File, SJIS)
            If INF_Key(bff, Key, Sep) Then Return Mid(bff, bff.IndexOf(Sep) + Sep.Length + 1)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Writes Key=Dat, replacing the key's line or adding it at the end.
    ''' </summary>
    Public Shared Sub INF_Put(ByVal File As String, ByVal Key As String, ByVal Dat As String)
        Dim Lst As New List(Of String)
        If IO.File.Exists(File) Then Lst.AddRange(IO.File.ReadAllLines(File, SJIS))
        Dim i As Integer = Lst.FindIndex(Function(s) INF_Key(s, Key, "="))
        If i < 0 Then
            Lst.Add(Key & "=" & Dat)
        Else
            Lst(i) = Key & "=" & Dat
        End If
        IO.File.WriteAllLines(File, Lst, SJIS)
    End Sub

    Private Shared Function INF_Key(ByVal bff As String, ByVal Key As String, ByVal Sep As String) As Boolean
        Return bff.IndexOf(Sep) > 0 AndAlso Trim(Left(bff, bff.IndexOf(Sep))) = Key
    End Function

    '============ファイル選択・起動============
    ''' <summary>
    ''' Path chosen in an open dialog; "" when cancelled.
    ''' </summary>
    Public Shared Function File_Open(ByVal Dir As String, ByVal Pat As String, ByVal Filter As String) As String
        Using dlg As New OpenFileDialog
            dlg.InitialDirectory = Dir
            dlg.DefaultExt = IO.Path.GetExtension(Pat).TrimStart("."c)
            dlg.Filter = Filter
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function

    ''' <summary>
    ''' Path chosen in a save dialog; "" when cancelled.
    ''' </summary>
    Public Shared Function File_Save(ByVal Dir As String, ByVal Name As String, ByVal Filter As String, ByVal Title As String) As String
        Using dlg As New SaveFileDialog
            dlg.InitialDirectory = Dir
            dlg.FileName = Name
            dlg.Filter = Filter
            dlg.Title = Title
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function

    ''' <summary>
    ''' Opens a file or folder with its associated program.
    ''' </summary>
    Public Shared Sub GO_exe2(ByVal Path As String)
        Process.Start(Path)
    End Sub

    '============文字列・時刻============
    ''' <summary>
    ''' Prefix and the time of day, for log lines. Callers pass Mode 1.
    ''' </summary>
    Public Shared Function TimeNow(ByVal Hed As String, ByVal Mode As Integer) As String
        Return Hed & Now.ToString("HH:mm:ss")
    End Function

    ''' <summary>
    ''' The first n characters; "" when n is 0 or less, the whole text when n is beyond its length.
    ''' </summary>
    Public Shared Function iLeft(ByVal Str As String, ByVal n As Integer) As String
        If n <= 0 Then Return ""
        Return Left(Str, n)
    End Function

    '============日付変換============
    Private Shared ReadOnly Era_N() As String = {"明治", "大正", "昭和", "平成", "令和"}
    Private Shared ReadOnly Era_G() As String = {"M", "T", "S", "H", "R"}
    Private Shared ReadOnly Era_D() As Date = {#9/8/1868#, #7/30/1912#, #12/25/1926#, #1/8/1989#, #5/1/2019#}

    ''' <summary>
    ''' Takes a Date or text (yyyyMMdd, yyyy/M/d, era forms such as 令和6年2月21日 or R6.2.21, full-width
    ''' digits allowed) and returns it as
    ''' "S" 20240221, "S/" 2024/02/21, "W" 令和6年2月21日, "WZ" 令和６年２月２１日,
    ''' "WS" 令和　６年　２月２１日, "Ws" 令和 6年 2月21日, "W." 令和6.2.21, "G." (or "G" and another separator) R6.2.21.
    ''' Nothing, DBNull and blank give ""; text that is not a date comes back trimmed and unchanged.
    ''' </summary>
    Public Shared Function Day_Conv(ByVal Dat As Object, ByVal Fmt As String) As String
        Dim d As Date
        If Dat Is Nothing OrElse IsDBNull(Dat) Then Return ""
        Dim s As String = Trim(CStr(Dat))
        If TypeOf Dat Is Date Then
            d = Dat
        ElseIf s = "" Then
            Return ""
        ElseIf Day_Parse(s, d) = False Then
            Return s
        End If

        Select Case Fmt
            Case "S"
                Return d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
            Case "S/"
                Return d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        End Select

        Dim e As Integer = Era_D.Length - 1
        Do While e >= 0 AndAlso d < Era_D(e)
            e -= 1
        Loop
        If e < 0 Then Return s
        Dim y As Integer = d.Year - Era_D(e).Year + 1

        Select Case Fmt
            Case "W"
                Return Era_N(e) & y & "年" & d.Month & "月" & d.Day & "日"
            Case "WZ"
                Return Zen(Era_N(e) & y & "年" & d.Month & "月" & d.Day & "日")
            Case "WS"
                Return Zen(Era_N(e) & Pad2(y) & "年" & Pad2(d.Month) & "月" & Pad2(d.Day) & "日")
            Case "Ws"
                Return Era_N(e) & Pad2(y) & "年" & Pad2(d.Month) & "月" & Pad2(d.Day) & "日"
            Case Else
                '"W." → 令和6.2.21、"G." → R6.2.21
                Dim sep As String = Mid(Fmt, 2)
                Return IIf(Left(Fmt, 1) = "G", Era_G(e), Era_N(e)) & y & sep & d.Month & sep & d.Day
        End Select
    End Function

    Private Shared Function Day_Parse(ByVal s As String, ByRef d As Date) As Boolean
        Dim w As New System.Text.StringBuilder
        For Each c As Char In s
            If c >= ChrW(&HFF01) AndAlso c <= ChrW(&HFF5E) Then c = ChrW(AscW(c) - &HFEE0)
            If c <> " "c AndAlso c <> "　"c Then w.Append(c)
        Next
        s = w.ToString

        Dim y, m, dd As Integer
        Dim r As Text.RegularExpressions.Match
        r = Text.RegularExpressions.Regex.Match(s, "^(\d{4})(\d{2})(\d{2})$|^(\d{4})[/.\-年](\d{1,2})[/.\-月](\d{1,2})日?$")
        If r.Success Then
            For i As Integer = 1 To 4 Step 3
                If r.Groups(i).Success Then
                    y = r.Groups(i).Value
                    m = r.Groups(i + 1).Value
                    dd = r.Groups(i + 2).Value
                End If
            Next
        Else
            r = Text.RegularExpressions.Regex.Match(s, "^(明治|大正|昭和|平成|令和|[MTSHRmtshr])(\d{1,2}|元)[/.\-年](\d{1,2})[/.\-月](\d{1,2})日?$")
            If r.Success = False Then Return False
            Dim e As Integer = Array.IndexOf(Era_N, r.Groups(1).Value)
            If e < 0 Then e = Array.IndexOf(Era_G, UCase(r.Groups(1).Value))
            y = Era_D(e).Year + IIf(r.Groups(2).Value = "元", 1, Val(r.Groups(2).Value)) - 1
            m = r.Groups(3).Value
            dd = r.Groups(4).Value
        End If
        If y < 1 OrElse m < 1 OrElse m > 12 OrElse dd < 1 OrElse dd > Date.DaysInMonth(y, m) Then Return False
        d = New Date(y, m, dd)
        Return True
    End Function

    Private Shared Function Pad2(ByVal n As Integer) As String
        Return n.ToString.PadLeft(2, " "c)
    End Function

    ''' <summary>
    ''' Digits and spaces to full width.
    ''' </summary>
    Private Shared Function Zen(ByVal s As String) As String
        Dim w As New System.Text.StringBuilder
        For Each c As Char In s
            If c = " "c Then
                w.Append("　"c)
            ElseIf Char.IsDigit(c) AndAlso c < ChrW(128) Then
                w.Append(ChrW(AscW(c) + &HFEE0))
            Else
                w.Append(c)
            End If
        Next
        Return w.ToString
    End Function

End Class
