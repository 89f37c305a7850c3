''' <summary>
''' メインメニューのタブ。子に置いた TabMainMenuPage ごとにタブボタンを左側(ページの左端まで)に
''' 縦に並べて描画し、押されたボタンのページだけを表示する。
''' ページの並び順は Controls に追加された順(SelectedIndex の番号)。
''' </summary>
Public Class TabMainMenu
    Inherits System.Windows.Forms.Panel

    ''' <summary>タブボタンの配置</summary>
    Public Enum ButtonAlignment
        LeftTop
    End Enum

    ''' <summary>
    ''' Height in pixels of each tab button, used for painting and for click hit-testing.
    ''' </summary>
    Private Const BUTTON_HEIGHT As Integer = 60

    ''' <summary>
    ''' Pages in the order they were added. The list index is the SelectedIndex value.
    ''' </summary>
    Private mPages As New List(Of TabMainMenuPage)
    Private mSelectedIndex As Integer = -1
    Private mTabButtonAlign As ButtonAlignment = ButtonAlignment.LeftTop

    Public Event SelectedIndexChanged As EventHandler

    Public Sub New()
        ' ResizeRedraw repaints the buttons when the panel is resized, and double buffering
        ' reduces flicker.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property TabButtonAlign() As ButtonAlignment
        Get
            Return mTabButtonAlign
        End Get
        Set(ByVal value As ButtonAlignment)
            mTabButtonAlign = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>表示中ページの番号。範囲外なら -1</summary>
    Public Property SelectedIndex() As Integer
        Get
            Return mSelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values become -1, which hides every page instead of throwing. Example:
            ' with 3 pages, 5 becomes -1.
            If value < -1 OrElse value >= mPages.Count Then value = -1
            Dim blnChanged As Boolean = (value <> mSelectedIndex)
            mSelectedIndex = value
            ' Page visibility is resynced even when the index is unchanged, but the event fires
            ' only on a change.
            Me.showSelectedPage()
            If blnChanged Then RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public ReadOnly Property SelectedPage() As TabMainMenuPage
        Get
            If mSelectedIndex < 0 Then Return Nothing
            Return mPages(mSelectedIndex)
        End Get
    End Property

    Friend Function IndexOfPage(ByVal page As TabMainMenuPage) As Integer
        Return mPages.IndexOf(page)
    End Function

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If TypeOf e.Control Is TabMainMenuPage Then
            mPages.Add(DirectCast(e.Control, TabMainMenuPage))
            ' 最初のページを選択状態にする(後から SelectedIndex が設定されればそちらに従う)
            If mSelectedIndex < 0 Then
                ' The first page added becomes selected and raises SelectedIndexChanged. Pages
                ' added later are hidden by showSelectedPage unless they are the selected index.
                Me.SelectedIndex = 0
            Else
                Me.showSelectedPage()
            End If
        End If
    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        MyBase.OnControlRemoved(e)
        If TypeOf e.Control Is TabMainMenuPage Then
            mPages.Remove(DirectCast(e.Control, TabMainMenuPage))
            ' The index is pulled back into range with no event raised. Example: with 3 pages and
            ' index 1 selected, removing page 1 leaves index 1 pointing at the former page 2.
            ' Removing the only page gives -1.
            If mSelectedIndex >= mPages.Count Then mSelectedIndex = mPages.Count - 1
            Me.showSelectedPage()
        End If
    End Sub

    Private Sub showSelectedPage()
        For intIdx As Integer = 0 To mPages.Count - 1
            ' The pages handle their own visibility. Invalidate redraws the buttons in the new
            ' selected colours.
            mPages(intIdx).SetSelectedState(intIdx = mSelectedIndex)
        Next
        Me.Invalidate()
    End Sub

    ''' <summary>タブボタンの位置(左上から縦に、ページの左端までの幅で並べる)</summary>
    Private Function getButtonRectangle(ByVal intIndex As Integer) As Rectangle
        Dim page As TabMainMenuPage = mPages(intIndex)
        Dim intMargin As Integer = page.ButtonMargin
        ' The width is page.Left, or 40 if larger, minus both margins. Example: Left 200 and
        ' margin 5 give width 190. Index 2 then sits at Y + 5 + 2 * 65 = Y + 135.
        Dim intWidth As Integer = Math.Max(page.Left, 40) - intMargin * 2
        Return New Rectangle(page.AreaLocation.X + intMargin, _
                             page.AreaLocation.Y + intMargin + intIndex * (BUTTON_HEIGHT + intMargin), _
                             intWidth, BUTTON_HEIGHT)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For intIdx As Integer = 0 To mPages.Count - 1
            Dim page As TabMainMenuPage = mPages(intIdx)
            Dim rect As Rectangle = Me.getButtonRectangle(intIdx)
            Dim blnSelected As Boolean = (intIdx = mSelectedIndex)
            Dim imgBack As Image = If(blnSelected, page.ButtonCheckedBackImage, page.ButtonUnCheckedBackImage)

            ' Drawing order is the fill colour, then the optional image stretched over it, then a
            ' gray border.
            Using brBack As New SolidBrush(If(blnSelected, Color.FromArgb(&HFF24559D), Color.White))
                e.Graphics.FillRectangle(brBack, rect)
            End Using
            If imgBack IsNot Nothing Then
                e.Graphics.DrawImage(imgBack, rect)
            End If
            e.Graphics.DrawRectangle(Pens.Gray, rect)

            Dim colText As Color = If(blnSelected, Color.White, Color.FromArgb(&HFF333333))
            ' A bold 14.25 pt font in the panel's family is created and disposed for each button
            ' on every paint.
            Using fnt As New Font(Me.Font.FontFamily, 14.25!, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, page.ButtonText, fnt, rect, colText, _
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
            End Using
        Next
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        For intIdx As Integer = 0 To mPages.Count - 1
            ' Clicks use the same rectangles as painting. The first button containing the point
            ' wins.
            If Me.getButtonRectangle(intIdx).Contains(e.Location) Then
                Me.SelectedIndex = intIdx
                Exit For
            End If
        Next
    End Sub

End Class
