' Stand-in for the host's TALMEBEX.Infrastructure.Layout: the navigator bar of the navigator form.

Imports System.ComponentModel

Namespace TALMEBEX.Infrastructure.Layout

    ''' <summary>
    ''' Shows a label, the current item's DisplayMember text and its position ("2 of 5"), moves
    ''' through the BindingSource with Previous / Next, and offers Add / Edit / Delete. The buttons
    ''' only raise events; the form acts on them.
    ''' </summary>
    Public Class NavigatorUserControl
        Inherits UserControl

        Public Event MovePreviousItemClick As EventHandler
        Public Event MoveNextItemClick As EventHandler
        Public Event AddItemClick As EventHandler
        Public Event EditItemClick As EventHandler

#Region " Members "

        Private WithEvents _bindingSource As BindingSource
        Private _displayMember As String = String.Empty
        Private _valueMember As String = String.Empty
        Private _enableNavigation As Boolean = True
        Private _currentlyEditing As Boolean
        Private _addIsUsed As Boolean = True
        Private _addIsEnabled As Boolean
        Private _editIsUsed As Boolean = True
        Private _editIsEnabled As Boolean
        Private _deleteIsUsed As Boolean
        Private _deleteIsEnabled As Boolean

        Private ReadOnly flpBar As New FlowLayoutPanel()
        Private ReadOnly lblNavigator As New Label()
        Private WithEvents btnPrevious As New Button()
        Private ReadOnly lblCurrent As New Label()
        Private WithEvents btnNext As New Button()
        Private ReadOnly lblPosition As New Label()
        Private WithEvents btnAdd As New Button()
        Private WithEvents btnEdit As New Button()
        Private ReadOnly btnDelete As New Button()

#End Region

        Public Sub New()
            Me.lblNavigator.AutoSize = True
            Me.lblNavigator.Margin = New Padding(3, 8, 3, 0)
            Me.lblNavigator.Font = New Font(Me.Font, FontStyle.Bold)
            Me.btnPrevious.Text = "< Previous"
            Me.btnPrevious.Width = 75
            Me.lblCurrent.AutoSize = False
            Me.lblCurrent.Size = New Size(190, 20)
            Me.lblCurrent.Margin = New Padding(3, 4, 3, 0)
            Me.lblCurrent.BorderStyle = BorderStyle.FixedSingle
            Me.lblCurrent.TextAlign = ContentAlignment.MiddleLeft
            Me.lblCurrent.UseMnemonic = False
            Me.btnNext.Text = "Next >"
            Me.btnNext.Width = 75
            Me.lblPosition.AutoSize = False
            Me.lblPosition.Size = New Size(70, 20)
            Me.lblPosition.Margin = New Padding(3, 4, 20, 0)
            Me.lblPosition.TextAlign = ContentAlignment.MiddleCenter
            Me.btnAdd.Text = "&Add"
            Me.btnEdit.Text = "&Edit"
            Me.btnDelete.Text = "&Delete"
            Me.flpBar.Dock = DockStyle.Fill
            Me.flpBar.WrapContents = False
            Me.flpBar.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNavigator, Me.btnPrevious, Me.lblCurrent, Me.btnNext, Me.lblPosition, Me.btnAdd, Me.btnEdit, Me.btnDelete})
            Me.Controls.Add(Me.flpBar)
            Me.Size = New Size(800, 30)
            Me.RefreshBar()
        End Sub

#Region " Properties "

        Public Property NavigatorLabelText() As String
            Get
                Return Me.lblNavigator.Text
            End Get
            Set(ByVal value As String)
                Me.lblNavigator.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a source (the screens rebind after saving) also ends the editing state.
        ''' </summary>
        Public Property BindingSource() As BindingSource
            Get
                Return Me._bindingSource
            End Get
            Set(ByVal value As BindingSource)
                Me._bindingSource = value
                Me._currentlyEditing = False
                Me.RefreshBar()
            End Set
        End Property

        ''' <summary>
        ''' The property of the current item shown in the bar; without one the item's text shows.
        ''' </summary>
        Public Property DisplayMember() As String
            Get
                Return Me._displayMember
            End Get
            Set(ByVal value As String)
                Me._displayMember = value
                Me.RefreshBar()
            End Set
        End Property

        Public Property ValueMember() As String
            Get
                Return Me._valueMember
            End Get
            Set(ByVal value As String)
                Me._valueMember = value
            End Set
        End Property

        ''' <summary>
        ''' False disables Previous and Next.
        ''' </summary>
        Public Property EnableNavigation() As Boolean
            Get
                Return Me._enableNavigation
            End Get
            Set(ByVal value As Boolean)
                Me._enableNavigation = value
                Me.RefreshBar()
            End Set
        End Property

        ''' <summary>
        ''' True from an Edit or Add click until the form is made read-only or rebound.
        ''' </summary>
        Public Property CurrentlyEditing() As Boolean
            Get
                Return Me._currentlyEditing
            End Get
            Friend Set(ByVal value As Boolean)
                Me._currentlyEditing = value
            End Set
        End Property

        Public Property NavigatorAddIsUsed() As Boolean
            Get
                Return Me._addIsUsed
            End Get
            Set(ByVal value As Boolean)
                Me._addIsUsed = value
                Me.RefreshBar()
            End Set
        End Property

        Public Property NavigatorAddIsEnabled() As Boolean
            Get
                Return Me._addIsEnabled
            End Get
            Set(ByVal value As Boolean)
                Me._addIsEnabled = value
                Me.RefreshBar()
            End Set
        End Property

        Public Property NavigatorEditIsUsed() As Boolean
            Get
                Return Me._editIsUsed
            End Get
            Set(ByVal value As Boolean)
                Me._editIsUsed = value
                Me.RefreshBar()
            End Set
        End Property

        ''' <summary>
        ''' Edit is enabled when this is True and there is a current item.
        ''' </summary>
        Public Property NavigatorEditIsEnabled() As Boolean
            Get
                Return Me._editIsEnabled
            End Get
            Set(ByVal value As Boolean)
                Me._editIsEnabled = value
                Me.RefreshBar()
            End Set
        End Property

        ''' <summary>
        ''' No screen uses Delete, so the button has no action.
        ''' </summary>
        Public Property NavigatorDeleteIsUsed() As Boolean
            Get
                Return Me._deleteIsUsed
            End Get
            Set(ByVal value As Boolean)
                Me._deleteIsUsed = value
                Me.RefreshBar()
            End Set
        End Property

        Public Property NavigatorDeleteIsEnabled() As Boolean
            Get
                Return Me._deleteIsEnabled
            End Get
            Set(ByVal value As Boolean)
                Me._deleteIsEnabled = value
                Me.RefreshBar()
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Shows the current item again.
        ''' </summary>
        Public Sub ResetCurrent()
            Me.RefreshBar()
        End Sub

        Private Sub RefreshBar()
            Dim aCount As Integer = 0
            Dim aPosition As Integer = -1
            Dim aCurrent As Object = Nothing
            If Me._bindingSource IsNot Nothing Then
                aCount = Me._bindingSource.Count
                aPosition = Me._bindingSource.Position
                ' Read through the list: Mono's Current throws while a reset is under way.
                If aPosition >= 0 AndAlso aPosition < aCount Then
                    aCurrent = Me._bindingSource.Item(aPosition)
                End If
            End If
            Me.lblCurrent.Text = Me.GetDisplayText(aCurrent)
            Me.lblPosition.Text = String.Format("{0} of {1}", aPosition + 1, aCount)
            Me.btnPrevious.Enabled = Me._enableNavigation AndAlso aPosition > 0
            Me.btnNext.Enabled = Me._enableNavigation AndAlso aPosition < aCount - 1
            Me.btnAdd.Visible = Me._addIsUsed
            Me.btnAdd.Enabled = Me._addIsEnabled
            Me.btnEdit.Visible = Me._editIsUsed
            Me.btnEdit.Enabled = Me._editIsEnabled AndAlso aCurrent IsNot Nothing
            Me.btnDelete.Visible = Me._deleteIsUsed
            Me.btnDelete.Enabled = Me._deleteIsEnabled
        End Sub

        Private Function GetDisplayText(ByVal item As Object) As String
            If item Is Nothing Then
                Return String.Empty
            End If
            Dim aProperty As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(Me._displayMember, True)
            If aProperty Is Nothing Then
                Return item.ToString()
            End If
            Return Convert.ToString(aProperty.GetValue(item))
        End Function

#End Region

#Region " Events "

        Private Sub OnSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _bindingSource.PositionChanged, _bindingSource.DataSourceChanged, _bindingSource.DataMemberChanged
            Me.RefreshBar()
        End Sub

        Private Sub OnSourceListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles _bindingSource.ListChanged
            Me.RefreshBar()
        End Sub

        Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
            RaiseEvent MovePreviousItemClick(Me, System.EventArgs.Empty)
        End Sub

        Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
            RaiseEvent MoveNextItemClick(Me, System.EventArgs.Empty)
        End Sub

        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
            RaiseEvent AddItemClick(Me, System.EventArgs.Empty)
        End Sub

        Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
            RaiseEvent EditItemClick(Me, System.EventArgs.Empty)
        End Sub

#End Region

    End Class

End Namespace
