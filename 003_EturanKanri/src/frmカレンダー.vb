''' <summary>
''' 日付選択ダイアログ。開く前に 選択日付 を設定するとその月・日を選んで開き、
''' OK で閉じた後の 選択日付 が選ばれた日付となる。
''' 月の日付は日曜始まりの 7 列 × 6 行のボタンで表示する。
''' </summary>
Public Class frmカレンダー

    ''' <summary>
    ''' Each header label and day button is one DAY_WIDTH × DAY_HEIGHT cell of a grid inside pnl日付.
    ''' </summary>
    Private Const DAY_WIDTH As Integer = 32
    Private Const DAY_HEIGHT As Integer = 28

    ''' <summary>
    ''' The setter always strips the time part, so comparisons with each button's date work on whole
    ''' days.
    ''' </summary>
    Private mSelected As Date = Date.Today
    ''' <summary>
    ''' There are 42 buttons, 7 columns × 6 rows, with indexes 0 to 41. This is always enough to
    ''' hold any month plus the days before and after it.
    ''' </summary>
    Private mDayButtons(41) As Button

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 曜日の見出しと日付のボタン
        Dim strWeek() As String = {"日", "月", "火", "水", "木", "金", "土"}
        ' Row 0 of the grid holds the weekday headings, with Sunday in red and Saturday in blue.
        For intCol As Integer = 0 To 6
            Dim lblWeek As New Label
            lblWeek.Text = strWeek(intCol)
            lblWeek.TextAlign = ContentAlignment.MiddleCenter
            lblWeek.ForeColor = If(intCol = 0, Color.Red, If(intCol = 6, Color.Blue, Me.ForeColor))
            lblWeek.SetBounds(intCol * DAY_WIDTH, 0, DAY_WIDTH, DAY_HEIGHT)
            Me.pnl日付.Controls.Add(lblWeek)
        Next
        For intIdx As Integer = 0 To mDayButtons.Length - 1
            Dim btnDay As New Button
            btnDay.FlatStyle = FlatStyle.Flat
            btnDay.FlatAppearance.BorderSize = 0
            ' Button i goes to column i Mod 7 and row i \ 7 + 1; row 0 is the headings. For
            ' example, i = 9 is column 2, row 2, at (64, 56).
            btnDay.SetBounds((intIdx Mod 7) * DAY_WIDTH, (intIdx \ 7 + 1) * DAY_HEIGHT, DAY_WIDTH, DAY_HEIGHT)
            AddHandler btnDay.Click, AddressOf dayButton_Click
            mDayButtons(intIdx) = btnDay
            Me.pnl日付.Controls.Add(btnDay)
        Next

        ' 設定が無ければ今日の日付で開く
        Me.選択日付 = Date.Today
    End Sub

    ''' <summary>選択されている日付</summary>
    Public Property 選択日付() As Date
        Get
            Return mSelected
        End Get
        Set(ByVal value As Date)
            ' Every assignment redraws the month, including day clicks and the month buttons, so
            ' the grid always matches mSelected.
            mSelected = value.Date
            Me.showMonth()
        End Set
    End Property

    ' 選択日付の月を表示する(前後の月の日は薄く表示し、押せばその日を選ぶ)
    Private Sub showMonth()
        Me.lbl年月.Text = C日付.和暦変換(mSelected, "gy年M月")
        ' The grid starts on the Sunday on or before the 1st, because Sunday's DayOfWeek value is
        ' 0. If the 1st is a Wednesday (3), the first cell is three days earlier.
        Dim datFirst As New Date(mSelected.Year, mSelected.Month, 1)
        Dim datStart As Date = datFirst.AddDays(-CInt(datFirst.DayOfWeek))
        For intIdx As Integer = 0 To mDayButtons.Length - 1
            Dim datDay As Date = datStart.AddDays(intIdx)
            With mDayButtons(intIdx)
                .Text = datDay.Day.ToString
                ' The button's date is kept in Tag so that dayButton_Click can select it.
                .Tag = datDay
                ' The selected day gets the highlight colours. Otherwise today gets its own
                ' background, days of the next or previous month are silver, and Sundays and
                ' Saturdays are red and blue.
                If datDay = mSelected Then
                    .BackColor = Color.FromArgb(&HFF24559D)
                    .ForeColor = Color.White
                Else
                    .BackColor = If(datDay = Date.Today, Color.FromArgb(&HFFAEEFA9), Color.White)
                    If datDay.Month <> mSelected.Month Then
                        .ForeColor = Color.Silver
                    ElseIf datDay.DayOfWeek = DayOfWeek.Sunday Then
                        .ForeColor = Color.Red
                    ElseIf datDay.DayOfWeek = DayOfWeek.Saturday Then
                        .ForeColor = Color.Blue
                    Else
                        .ForeColor = Me.ForeColor
                    End If
                End If
            End With
        Next
    End Sub

    Private Sub dayButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clicking a silver day from the next or previous month selects that day, so the display
        ' moves to its month.
        Me.選択日付 = CDate(DirectCast(sender, Button).Tag)
    End Sub

    Private Sub btn前月_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn前月.Click
        ' AddMonths limits the day to the end of the month, so March 31 goes to the last day of
        ' February.
        Me.選択日付 = mSelected.AddMonths(-1)
    End Sub

    Private Sub btn翌月_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn翌月.Click
        Me.選択日付 = mSelected.AddMonths(1)
    End Sub

End Class
