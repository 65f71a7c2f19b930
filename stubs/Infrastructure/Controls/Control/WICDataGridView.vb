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
        Private _cellEntered As Boolean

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

        ''' <summary>
        ''' Mono's grid in EditOnEnter mode opens the editor of every cell made current, also while
        ''' another control has the focus (a bound list trimmed or replaced on saving); like the host's
        ''' grid, it then opens one only while it has the focus. A screen's own BeginEdit still opens it.
        ''' </summary>
        Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
            Dim entered As Boolean = Me._cellEntered
            Me._cellEntered = False
            If entered AndAlso Me.EditMode = DataGridViewEditMode.EditOnEnter AndAlso Not Me.ContainsFocus Then
                Return False
            End If
            Return MyBase.BeginEdit(selectAll)
        End Function

#End Region

#Region " Events "

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As System.EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Me._cellEntered = True
        End Sub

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

        ''' <summary>
        ''' Mono's grid matches its columns to the list's properties only when its own source is set,
        ''' and when a parent source moves and the bound source's list is replaced, it moves to the old
        ''' row position, which fails past the end of a shorter list. So the columns still unbound are
        ''' bound when the bound source gets its data (the screens chain the sources in BindData), and
        ''' the first row is made current before a parent source (or its parent) moves.
        ''' </summary>
        Protected Overrides Sub OnDataSourceChanged(ByVal e As System.EventArgs)
            MyBase.OnDataSourceChanged(e)
            If TypeOf Me.DataSource Is BindingSource Then
                AddHandler CType(Me.DataSource, BindingSource).DataSourceChanged, AddressOf Me.OnBoundSourceChanged
            End If
        End Sub

        Private Sub OnBoundSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim aParent As BindingSource = TryCast(CType(sender, BindingSource).DataSource, BindingSource)
            While aParent IsNot Nothing
                RemoveHandler aParent.CurrentChanged, AddressOf Me.OnParentSourceCurrentChanged
                AddHandler aParent.CurrentChanged, AddressOf Me.OnParentSourceCurrentChanged
                aParent = TryCast(aParent.DataSource, BindingSource)
            End While
            For Each aColumn As DataGridViewColumn In Me.Columns
                If aColumn.DataPropertyName <> String.Empty AndAlso Not aColumn.IsDataBound Then
                    Me.OnBindingContextChanged(e)
                    Exit For
                End If
            Next
        End Sub

        Private Sub OnParentSourceCurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            CType(Me.DataSource, BindingSource).Position = 0
        End Sub

#End Region

    End Class

End Namespace
