Option Explicit On

''' <summary>
''' ファンクションキー1つ分のボタンと見出し。通常表示と、Ctrl を押している間の隠し表示
''' (TextSecret が設定されているときだけ)で、文字と使用可否を切り替える。
''' </summary>
Public Class FunctionObject

    Private ReadOnly mLabel As Label
    Private ReadOnly mButton As Button
    Private mTextNormal As String
    Private mTextSecret As String = String.Empty
    Private mEnabledNormal As Boolean
    Private mEnabledSecret As Boolean = False
    Private mIsSecretView As Boolean = False

    ''' <summary>
    ''' The button's text and Enabled at construction become the normal state. The secret view
    ''' starts with no text and disabled.
    ''' </summary>
    Public Sub New(ByVal lblFunction As Label, ByVal btnFunction As Button)
        mLabel = lblFunction
        mButton = btnFunction
        mTextNormal = btnFunction.Text
        mEnabledNormal = btnFunction.Enabled
        Refresh()
    End Sub

    Public Property TextNormal As String
        Get
            Return mTextNormal
        End Get
        Set(value As String)
            mTextNormal = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Alias of TextNormal.
    ''' </summary>
    Public Property Text As String
        Get
            Return TextNormal
        End Get
        Set(value As String)
            TextNormal = value
        End Set
    End Property

    Public Property TextSecret As String
        Get
            Return mTextSecret
        End Get
        Set(value As String)
            mTextSecret = value
            Refresh()
        End Set
    End Property

    Public Property EnabledNormal As Boolean
        Get
            Return mEnabledNormal
        End Get
        Set(value As Boolean)
            mEnabledNormal = value
            Refresh()
        End Set
    End Property

    Public Property EnabledSecret As Boolean
        Get
            Return mEnabledSecret
        End Get
        Set(value As Boolean)
            mEnabledSecret = value
            Refresh()
        End Set
    End Property

    ''' <summary>通常表示で機能が割り当てられているか</summary>
    Public ReadOnly Property UsableNormal As Boolean
        Get
            ' Normal text that is empty or Nothing means no function is assigned, and Refresh then
            ' keeps the button disabled.
            Return Not String.IsNullOrEmpty(mTextNormal)
        End Get
    End Property

    ''' <summary>隠し表示で機能が割り当てられているか</summary>
    Public ReadOnly Property HasSecretView As Boolean
        Get
            Return Not String.IsNullOrEmpty(mTextSecret)
        End Get
    End Property

    ''' <summary>
    ''' Turning this on has no visible effect unless TextSecret is non-empty.
    ''' </summary>
    Public Property IsSecretView As Boolean
        Get
            Return mIsSecretView
        End Get
        Set(value As Boolean)
            mIsSecretView = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Every setter calls this method, so the button always reflects the current state.
    ''' </summary>
    Private Sub Refresh()
        ' Example: IsSecretView True with TextSecret "" shows the normal text and state.
        Dim blnSecret As Boolean = mIsSecretView AndAlso HasSecretView
        mButton.Text = If(blnSecret, mTextSecret, mTextNormal)
        ' The normal view needs both EnabledNormal and a non-empty text, while the secret view
        ' depends only on EnabledSecret. The label is enabled whenever the button is.
        mButton.Enabled = If(blnSecret, mEnabledSecret, mEnabledNormal AndAlso UsableNormal)
        mLabel.Enabled = mButton.Enabled
    End Sub

End Class
