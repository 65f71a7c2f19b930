' Stand-in for the host's TALMEBEX.Infrastructure.Control: the combo box the screens can lock.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A combo box the user cannot change while ReadOnly (it is then disabled).
    ''' </summary>
    Public Class WICComboBox
        Inherits ComboBox

#Region " Properties "

        Public Property AllowNull() As Boolean
        Public Property MyActiveList() As Object
        Public Property MyList() As Object
        Public Property [Type]() As AcceptedType

        Public Property [ReadOnly]() As Boolean
            Get
                Return Not Me.Enabled
            End Get
            Set(ByVal value As Boolean)
                Me.Enabled = Not value
            End Set
        End Property

#End Region

    End Class

End Namespace
