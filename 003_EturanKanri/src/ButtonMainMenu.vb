''' <summary>
''' メインメニューのボタン。有効・無効の切り替えに合わせて背景画像を
''' BackEnabledImage / BackDisabledImage に切り替える。
''' </summary>
Public Class ButtonMainMenu
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' Nothing means no image for that state; setBackImage then leaves the current BackgroundImage
    ''' in place, so a button given only an enabled image keeps showing it when disabled.
    ''' </summary>
    Private mBackEnabledImage As Image = Nothing
    Private mBackDisabledImage As Image = Nothing
    Private mBackEnabledImageLayout As ImageLayout = ImageLayout.Tile
    Private mBackDisabledImageLayout As ImageLayout = ImageLayout.Tile

    ''' <summary>有効時の背景画像</summary>
    Public Property BackEnabledImage() As Image
        Get
            Return mBackEnabledImage
        End Get
        Set(ByVal value As Image)
            mBackEnabledImage = value
            ' Each setter reapplies the background at once, so the images and layouts can be set
            ' in any order.
            Me.setBackImage()
        End Set
    End Property

    ''' <summary>有効時の背景画像レイアウト</summary>
    Public Property BackEnabledImageLayout() As ImageLayout
        Get
            Return mBackEnabledImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            mBackEnabledImageLayout = value
            Me.setBackImage()
        End Set
    End Property

    ''' <summary>無効時の背景画像</summary>
    Public Property BackDisabledImage() As Image
        Get
            Return mBackDisabledImage
        End Get
        Set(ByVal value As Image)
            mBackDisabledImage = value
            Me.setBackImage()
        End Set
    End Property

    ''' <summary>無効時の背景画像レイアウト</summary>
    Public Property BackDisabledImageLayout() As ImageLayout
        Get
            Return mBackDisabledImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            mBackDisabledImageLayout = value
            Me.setBackImage()
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The base call comes first, so EnabledChanged handlers run before the background is
        ' swapped and still see the previous image.
        MyBase.OnEnabledChanged(e)
        Me.setBackImage()
    End Sub

    ' 現在の有効状態の画像が設定されていれば背景に反映する
    Private Sub setBackImage()
        ' A layout is applied only together with its image, so setting a layout for a state that
        ' has no image changes nothing on screen.
        If Me.Enabled Then
            If mBackEnabledImage IsNot Nothing Then
                Me.BackgroundImage = mBackEnabledImage
                Me.BackgroundImageLayout = mBackEnabledImageLayout
            End If
        Else
            If mBackDisabledImage IsNot Nothing Then
                Me.BackgroundImage = mBackDisabledImage
                Me.BackgroundImageLayout = mBackDisabledImageLayout
            End If
        End If
    End Sub

End Class
