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

#Region " Methods "

        ''' <summary>
        ''' Mono's combo box selects nothing when its bound list is replaced (unless the list holds one
        ''' item), so the source's current item is selected again.
        ''' </summary>
        Protected Overrides Sub SetItemsCore(ByVal value As IList)
            MyBase.SetItemsCore(value)
            If Me.DataManager IsNot Nothing AndAlso Me.DataManager.Position < Me.Items.Count Then
                Me.SelectedIndex = Me.DataManager.Position
            End If
        End Sub

#End Region

    End Class

End Namespace
