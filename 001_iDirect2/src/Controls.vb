Namespace Controls
    ''' <summary>
    ''' Button that takes BackColorFocusOn while it has the focus and BackColorFocusOff otherwise.
    ''' </summary>
    Public Class ButtonExi
        Inherits System.Windows.Forms.Button
        ''' <summary>
        ''' Both colours start as SystemColors.Control, so until they are set, entering or leaving
        ''' the button does not change its look.
        ''' </summary>
        Private _FocusOff As Color = SystemColors.Control
        Private _FocusOn As Color = SystemColors.Control

        Public Property BackColorFocusOff() As Color
            Get
                Return _FocusOff
            End Get
            Set(ByVal value As Color)
                _FocusOff = value
                ' Setting the off colour while the button has focus only stores it; BackColor
                ' changes at once only when the button is in the matching state.
                If Not Me.Focused Then Me.BackColor = value
            End Set
        End Property

        Public Property BackColorFocusOn() As Color
            Get
                Return _FocusOn
            End Get
            Set(ByVal value As Color)
                _FocusOn = value
                If Me.Focused Then Me.BackColor = value
            End Set
        End Property

        Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
            ' The colour is set before MyBase.OnEnter, so handlers of the Enter event already see
            ' the focused colour.
            Me.BackColor = _FocusOn
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
            Me.BackColor = _FocusOff
            MyBase.OnLeave(e)
        End Sub
    End Class

    ''' <summary>
    ''' Text box of the form's path fields.
    ''' </summary>
    Public Class TextBoxEx
        Inherits System.Windows.Forms.TextBox
    End Class
End Namespace
