' Stand-in for the host's TALMEBEX.Infrastructure.Control: the check box the screens can lock.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A check box the user cannot toggle while ReadOnly. IsReadOnly is the same flag.
    ''' </summary>
    Public Class ToggleCheckBox
        Inherits CheckBox

#Region " Properties "

        Public Property ActiveControl() As Boolean
        Public Property AllowNull() As Boolean
        Public Property ChildControl() As System.Windows.Forms.Control
        Public Property ControlName() As String
        Public Property Reverse() As Boolean

        Public Property [ReadOnly]() As Boolean
            Get
                Return Not Me.AutoCheck
            End Get
            Set(ByVal value As Boolean)
                Me.AutoCheck = Not value
            End Set
        End Property

        Public Property IsReadOnly() As Boolean
            Get
                Return Me.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                Me.ReadOnly = value
            End Set
        End Property

#End Region

    End Class

End Namespace
