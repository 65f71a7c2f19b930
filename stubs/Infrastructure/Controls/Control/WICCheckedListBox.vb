' Stand-in for the host's TALMEBEX.Infrastructure.Control: the checked list of items with the
' selected ones ticked.

Imports System.ComponentModel
Imports System.Globalization
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' Lists items by DisplayMember and ticks those whose ValueMember value is the
    ''' ValueMemberOnSelected value of an entry of the selected list. Listing and ticking raise no
    ''' ItemCheck; only the user's clicks do, and none while ReadOnly.
    ''' </summary>
    Public Class WICCheckedListBox
        Inherits CheckedListBox

#Region " Members "

        Private _listing As Boolean

#End Region

#Region " Properties "

        Public Property CheckedMember() As String
        Public Property DisplayMemberOnSelected() As String
        Public Property ValueMemberOnSelected() As String
        Public Property [ReadOnly]() As Boolean

#End Region

#Region " Methods "

        ''' <summary>
        ''' The rows keep the order of items, so a row index is an index into items.
        ''' </summary>
        Public Sub SetBindingSource(Of TItem, TSelected)(ByVal items As ClientList(Of TItem), ByVal selected As ClientList(Of TSelected))
            Me._listing = True
            Me.BeginUpdate()
            Try
                Me.Items.Clear()
                For Each item As TItem In items
                    Dim index As Integer = Me.Items.Add(item)
                    Me.SetItemChecked(index, Me.IsSelected(item, selected))
                Next
            Finally
                Me.EndUpdate()
                Me._listing = False
            End Try
        End Sub

        Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)
            If Me._listing Then
                Return
            End If
            If Me.ReadOnly Then
                ice.NewValue = ice.CurrentValue
                Return
            End If
            MyBase.OnItemCheck(ice)
        End Sub

        Private Function IsSelected(Of TSelected)(ByVal item As Object, ByVal selected As ClientList(Of TSelected)) As Boolean
            Dim itemValue As String = ReadMember(item, Me.ValueMember)
            For Each entry As TSelected In selected
                If ReadMember(entry, Me.ValueMemberOnSelected) = itemValue Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' The member's value as invariant text, so an Integer? and an Integer of the same number
        ''' match.
        ''' </summary>
        Private Shared Function ReadMember(ByVal item As Object, ByVal member As String) As String
            Dim aProperty As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(member, True)
            If aProperty Is Nothing Then
                Return Convert.ToString(item, CultureInfo.InvariantCulture)
            End If
            Return Convert.ToString(aProperty.GetValue(item), CultureInfo.InvariantCulture)
        End Function

#End Region

    End Class

End Namespace
