''' <summary>
''' TabMainMenu の1ページ。メニューボタンを載せる。選択中のページだけが表示される。
''' ButtonXxx プロパティは TabMainMenu が描くこのページのタブボタンの見た目。
''' </summary>
Public Class TabMainMenuPage
    Inherits System.Windows.Forms.Panel

    Private mSelected As Boolean = False
    Private mTabText As String = String.Empty
    Private mAreaLocation As Point = Point.Empty
    Private mButtonAlign As TabMainMenu.ButtonAlignment = TabMainMenu.ButtonAlignment.LeftTop
    Private mButtonMargin As Integer = 0
    Private mButtonCheckedBackImage As Image = Nothing
    Private mButtonUnCheckedBackImage As Image = Nothing

    Public Sub New()
        ' Transparent back colours are allowed so the page can show its parent's background.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    ''' <summary>タブボタンの表示文字</summary>
    Public Property TabText() As String
        Get
            Return mTabText
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as empty, so ButtonText can check Length safely.
            mTabText = If(value, String.Empty)
            ' The parent draws this page's button, so the parent is the one repainted.
            Me.invalidateParent()
        End Set
    End Property

    ''' <summary>
    ''' タブボタンに描く文字。TabTextが空のとき(文字入りのボタン画像を使う場合)は
    ''' ページ名から先頭の「TabPage」を除いたものを描く。
    ''' </summary>
    Friend ReadOnly Property ButtonText() As String
        Get
            If mTabText.Length > 0 Then Return mTabText
            ' Substring(7) removes the seven-character "TabPage" prefix. Example: "TabPageMenu"
            ' becomes "Menu".
            If Me.Name.StartsWith("TabPage") Then Return Me.Name.Substring(7)
            Return Me.Name
        End Get
    End Property

    ''' <summary>タブボタンを並べる領域の左上位置</summary>
    Public Property AreaLocation() As Point
        Get
            Return mAreaLocation
        End Get
        Set(ByVal value As Point)
            mAreaLocation = value
            Me.invalidateParent()
        End Set
    End Property

    Public Property ButtonAlign() As TabMainMenu.ButtonAlignment
        Get
            Return mButtonAlign
        End Get
        Set(ByVal value As TabMainMenu.ButtonAlignment)
            mButtonAlign = value
            Me.invalidateParent()
        End Set
    End Property

    ''' <summary>タブボタンの間隔</summary>
    Public Property ButtonMargin() As Integer
        Get
            Return mButtonMargin
        End Get
        Set(ByVal value As Integer)
            mButtonMargin = value
            Me.invalidateParent()
        End Set
    End Property

    Public Property ButtonCheckedBackImage() As Image
        Get
            Return mButtonCheckedBackImage
        End Get
        Set(ByVal value As Image)
            mButtonCheckedBackImage = value
            Me.invalidateParent()
        End Set
    End Property

    Public Property ButtonCheckedBackImageLayout() As ImageLayout = ImageLayout.Stretch

    Public Property ButtonUnCheckedBackImage() As Image
        Get
            Return mButtonUnCheckedBackImage
        End Get
        Set(ByVal value As Image)
            mButtonUnCheckedBackImage = value
            Me.invalidateParent()
        End Set
    End Property

    Public Property ButtonUnCheckedBackImageLayout() As ImageLayout = ImageLayout.Stretch

    ''' <summary>選択状態。Trueを設定すると親のタブでこのページを選択する(表示切替は親が行う)。</summary>
    Public Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal value As Boolean)
            ' Without a TabMainMenu parent, the state is set directly. Inside one, only True has
            ' an effect; setting False is ignored, and deselection happens through the parent's
            ' SelectedIndex.
            Dim tab As TabMainMenu = TryCast(Me.Parent, TabMainMenu)
            If tab Is Nothing Then
                Me.SetSelectedState(value)
            ElseIf value Then
                ' The parent then calls SetSelectedState on every page, which also hides the
                ' others.
                tab.SelectedIndex = tab.IndexOfPage(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Friend, so only the tab sets the state directly. Visible follows the selection.
    ''' </summary>
    Friend Sub SetSelectedState(ByVal value As Boolean)
        mSelected = value
        Me.Visible = value
    End Sub

    Private Sub invalidateParent()
        ' Does nothing while the page has no parent.
        If Me.Parent IsNot Nothing Then Me.Parent.Invalidate()
    End Sub

End Class
