' Stand-in for the host's TALMEBEX.Infrastructure.Layout: the form the navigator screens inherit.

Namespace TALMEBEX.Infrastructure.Layout

    ''' <summary>
    ''' A form with a header line (title, modified date and user) and the navigator bar across the
    ''' top, a hidden focus target, and the rights the screen sets in its SetSecurity. The host
    ''' sets ViewName after showing the screen, which applies security.
    ''' </summary>
    Public Class BaseClass_Navigator_Form
        Inherits Form

#Region " Members "

        Protected _canAdd As Boolean
        Protected _canEdit As Boolean
        Protected _canDelete As Boolean
        Protected _enableValidate As Boolean

        Protected WithEvents baseNavigatorUserControl As NavigatorUserControl
        Protected txtFocus As TextBox
        Protected lblmodifiedDate As Label
        Protected lblModifiedUser As Label
        Private lblHeader As Label

        Private _viewName As String = Nothing

#End Region

        Public Sub New()
            Me.InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            Me.baseNavigatorUserControl = New NavigatorUserControl()
            Me.txtFocus = New TextBox()
            Me.lblmodifiedDate = New Label()
            Me.lblModifiedUser = New Label()
            Me.lblHeader = New Label()
            Me.SuspendLayout()
            Me.ClientSize = New Size(800, 500)
            '
            'lblHeader
            '
            Me.lblHeader.AutoSize = True
            Me.lblHeader.Font = New Font(Me.Font.FontFamily, 11.0!, FontStyle.Bold)
            Me.lblHeader.Location = New Point(8, 4)
            Me.lblHeader.UseMnemonic = False
            '
            'lblmodifiedDate
            '
            Me.lblmodifiedDate.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.lblmodifiedDate.Location = New Point(520, 6)
            Me.lblmodifiedDate.Size = New Size(140, 16)
            Me.lblmodifiedDate.TextAlign = ContentAlignment.MiddleRight
            '
            'lblModifiedUser
            '
            Me.lblModifiedUser.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.lblModifiedUser.Location = New Point(664, 6)
            Me.lblModifiedUser.Size = New Size(130, 16)
            Me.lblModifiedUser.TextAlign = ContentAlignment.MiddleLeft
            '
            'baseNavigatorUserControl
            '
            Me.baseNavigatorUserControl.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Me.baseNavigatorUserControl.Location = New Point(0, 26)
            Me.baseNavigatorUserControl.Size = New Size(800, 30)
            '
            'txtFocus: off the visible area, so it can take focus without being seen.
            '
            Me.txtFocus.Location = New Point(-100, -100)
            Me.txtFocus.Size = New Size(10, 20)
            Me.txtFocus.TabStop = False
            '
            'BaseClass_Navigator_Form
            '
            Me.Controls.Add(Me.baseNavigatorUserControl)
            Me.Controls.Add(Me.lblHeader)
            Me.Controls.Add(Me.lblmodifiedDate)
            Me.Controls.Add(Me.lblModifiedUser)
            Me.Controls.Add(Me.txtFocus)
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

#Region " Properties "

        ''' <summary>
        ''' The screen's title, shown in the header line and as the form's text.
        ''' </summary>
        Public Property HeaderText() As String
            Get
                Return Me.lblHeader.Text
            End Get
            Set(ByVal value As String)
                Me.lblHeader.Text = value
                Me.Text = value
            End Set
        End Property

        ''' <summary>
        ''' The unit name the security service knows; setting it applies security.
        ''' </summary>
        Public Property ViewName() As String
            Get
                Return Me._viewName
            End Get
            Set(ByVal value As String)
                Me._viewName = value
                Me.SetSecurity()
            End Set
        End Property

        ''' <summary>
        ''' The navigator bar; the same control as baseNavigatorUserControl.
        ''' </summary>
        Protected ReadOnly Property NavigatorControl() As NavigatorUserControl
            Get
                Return Me.baseNavigatorUserControl
            End Get
        End Property

#End Region

#Region " Overridables "

        ''' <summary>
        ''' The screen sets _canAdd, _canEdit and _canDelete first; this enables Add, Edit and
        ''' Delete from them and ends the editing state.
        ''' </summary>
        Protected Overridable Sub SetSecurity()
            Me.baseNavigatorUserControl.NavigatorAddIsEnabled = Me._canAdd
            Me.baseNavigatorUserControl.NavigatorEditIsEnabled = Me._canEdit
            Me.baseNavigatorUserControl.NavigatorDeleteIsEnabled = Me._canDelete
            Me.baseNavigatorUserControl.CurrentlyEditing = False
        End Sub

        ''' <summary>
        ''' The screens lock and unlock their own fields; making the form read-only ends editing.
        ''' </summary>
        Protected Overridable Sub MakeReadOnly(ByVal value As Boolean)
            If value Then
                Me.baseNavigatorUserControl.CurrentlyEditing = False
            End If
        End Sub

        Protected Overridable Sub OnEditItemClick()
        End Sub

        Protected Overridable Sub OnMoveNextItemClick()
            If Me.baseNavigatorUserControl.BindingSource IsNot Nothing Then
                Me.baseNavigatorUserControl.BindingSource.MoveNext()
            End If
        End Sub

        Protected Overridable Sub OnMovePreviousItemClick()
            If Me.baseNavigatorUserControl.BindingSource IsNot Nothing Then
                Me.baseNavigatorUserControl.BindingSource.MovePrevious()
            End If
        End Sub

#End Region

#Region " Navigator Events "

        Private Sub baseNavigatorUserControl_EditItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles baseNavigatorUserControl.EditItemClick
            Me.baseNavigatorUserControl.CurrentlyEditing = True
            Me.OnEditItemClick()
        End Sub

        ''' <summary>
        ''' The screen's AddingNew handler creates the item, which becomes current and is edited
        ''' like an Edit click. An enabled Add button allows adding to the source.
        ''' </summary>
        Private Sub baseNavigatorUserControl_AddItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles baseNavigatorUserControl.AddItemClick
            Dim aSource As BindingSource = Me.baseNavigatorUserControl.BindingSource
            If aSource Is Nothing Then
                Return
            End If
            aSource.AllowNew = True
            Dim aNewItem As Object = aSource.AddNew()
            aSource.EndEdit()
            ' Mono's AddNew leaves the position where it was.
            aSource.Position = aSource.IndexOf(aNewItem)
            Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
            Me.baseNavigatorUserControl.CurrentlyEditing = True
            Me.OnEditItemClick()
        End Sub

        Private Sub baseNavigatorUserControl_MoveNextItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles baseNavigatorUserControl.MoveNextItemClick
            Me.OnMoveNextItemClick()
        End Sub

        Private Sub baseNavigatorUserControl_MovePreviousItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles baseNavigatorUserControl.MovePreviousItemClick
            Me.OnMovePreviousItemClick()
        End Sub

#End Region

    End Class

End Namespace
