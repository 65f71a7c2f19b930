' Stand-in for the host's TALMEBEX.Infrastructure.Control: the grid with its add-row and remove-row
' buttons.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A grid that keeps its row buttons in step: Add Row is enabled while the grid is editable,
    ''' its rows are valid and adding is allowed; Remove Row while the grid is editable, has a row
    ''' and deleting is allowed.
    ''' </summary>
    Public Class WICDataGridView
        Inherits DataGridView

#Region " Members "

        Private _addRowButton As Button
        Private _removeRowButton As Button
        Private _rowEditing As Integer = -1
        Private _rowValid As Boolean = True
        Private _canAdd As Boolean = True
        Private _canDelete As Boolean = True

#End Region

#Region " Properties "

        Public Property AddRowButton() As Button
            Get
                Return Me._addRowButton
            End Get
            Set(ByVal value As Button)
                Me._addRowButton = value
                Me.UpdateRowButtons()
            End Set
        End Property

        Public Property RemoveRowButton() As Button
            Get
                Return Me._removeRowButton
            End Get
            Set(ByVal value As Button)
                Me._removeRowButton = value
                Me.UpdateRowButtons()
            End Set
        End Property

        ''' <summary>
        ''' The row whose cell was last opened for editing since the grid was bound, else -1.
        ''' </summary>
        Public Property RowEditing() As Integer
            Get
                Return Me._rowEditing
            End Get
            Set(ByVal value As Integer)
                Me._rowEditing = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the screen after it checks the rows.
        ''' </summary>
        Public Property RowValid() As Boolean
            Get
                Return Me._rowValid
            End Get
            Set(ByVal value As Boolean)
                Me._rowValid = value
                Me.UpdateRowButtons()
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' The common look: flat headers, one cell selected at a time, rows added only through the
        ''' row buttons.
        ''' </summary>
        Public Sub SetGridStyle()
            Me.EnableHeadersVisualStyles = False
            Me.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.MultiSelect = False
            Me.AllowUserToAddRows = False
            Me.AllowUserToDeleteRows = False
        End Sub

        ''' <summary>
        ''' Without edit rights the grid turns read-only.
        ''' </summary>
        Public Sub SetSecurity(ByVal canAdd As Boolean, ByVal canEdit As Boolean, ByVal canDelete As Boolean)
            Me._canAdd = canAdd
            Me._canDelete = canDelete
            If Not canEdit Then
                Me.ReadOnly = True
            End If
            Me.UpdateRowButtons()
        End Sub

        Private Sub UpdateRowButtons()
            If Me._addRowButton IsNot Nothing Then
                Me._addRowButton.Enabled = Not Me.ReadOnly AndAlso Me._rowValid AndAlso Me._canAdd
            End If
            If Me._removeRowButton IsNot Nothing Then
                Me._removeRowButton.Enabled = Not Me.ReadOnly AndAlso Me._canDelete AndAlso Me.Rows.Count > 0
            End If
        End Sub

#End Region

#Region " Events "

        Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
            MyBase.OnReadOnlyChanged(e)
            Me.UpdateRowButtons()
        End Sub

        Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
            MyBase.OnRowsAdded(e)
            Me.UpdateRowButtons()
        End Sub

        Protected Overrides Sub OnRowsRemoved(ByVal e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            Me.UpdateRowButtons()
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            Me._rowEditing = e.RowIndex
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            Me._rowEditing = -1
            MyBase.OnDataBindingComplete(e)
            Me.UpdateRowButtons()
        End Sub

#End Region

    End Class

End Namespace
