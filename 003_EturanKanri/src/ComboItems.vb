Option Explicit On

''' <summary>
''' コンボボックスの1項目(表示文字とコード)。DisplayMember="Display"、ValueMember="Code" で使う。
''' </summary>
Public Class ComboItemChar

    ''' <summary>
    ''' Both fields are set only in the constructor, so an item never changes after it is built.
    ''' </summary>
    Private ReadOnly mDisplay As String
    Private ReadOnly mCode As Char

    Public Sub New(ByVal strDisplay As String, ByVal chrCode As Char)
        mDisplay = strDisplay
        mCode = chrCode
    End Sub

    Public ReadOnly Property Display As String
        Get
            Return mDisplay
        End Get
    End Property

    Public ReadOnly Property Code As Char
        Get
            Return mCode
        End Get
    End Property

    ''' <summary>
    ''' Returning the display text lets a ComboBox show the item even when no DisplayMember is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mDisplay
    End Function

End Class

''' <summary>
''' コンボボックス・リストの1項目(表示文字、コード、値)。項目名の行から作る。
''' </summary>
Public Class ComboItemAttribute

    Private ReadOnly mDisplay As String
    Private ReadOnly mCode As String
    Private ReadOnly mValue As Integer

    ''' <summary>
    ''' Code and Value are kept separately: Code is text and Value is an integer.
    ''' </summary>
    Public Sub New(ByVal strDisplay As String, ByVal strCode As String, ByVal chrAttribute As Char, ByVal intValue As Integer)
        mDisplay = strDisplay
        mCode = strCode
        mValue = intValue
    End Sub

    Public ReadOnly Property Display As String
        Get
            Return mDisplay
        End Get
    End Property

    ''' <summary>
    ''' Returns the same string as Display, so the item can be bound by either name.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return mDisplay
        End Get
    End Property

    Public ReadOnly Property Code As String
        Get
            Return mCode
        End Get
    End Property

    Public ReadOnly Property Value As Integer
        Get
            Return mValue
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mDisplay
    End Function

End Class
