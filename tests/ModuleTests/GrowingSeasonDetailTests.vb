' Growing Season Detail as the host opens it: browsing the seasons, adding one while this year's are
' deactivated and the user may add, and editing, deactivating, reactivating and saving this year's.
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

''' <summary>
''' xUnit makes a new instance for each test, so each test opens its own shell and screen, and
''' Dispose closes that shell.
''' </summary>
Public Class GrowingSeasonDetailTests
    Implements IDisposable

    ''' <summary>
    ''' Expected dates are built from the current year because the server's seasons sit last year
    ''' and this year.
    ''' </summary>
    Private Shared ReadOnly ThisYear As Integer = DateTime.Today.Year

    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()
    ''' <summary>
    ''' Opens the screen right after the shell starts; it relies on _shell being initialized first.
    ''' </summary>
    Private ReadOnly _view As GrowingSeasonDetailView = TestHost.OpenScreen(Of GrowingSeasonDetailView)(Me._shell, "Growing Season Detail")

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._shell.Dispose()
    End Sub

#Region " What the user does "

    ''' <summary>
    ''' Types into a field and leaves it, which writes the text to the season.
    ''' </summary>
    Friend Shared Sub Type(ByVal view As GrowingSeasonDetailView, ByVal name As String, ByVal text As String)
        ' Searches nested controls by name. Indexing (0) throws when no control has that name.
        Dim box As Control = view.Controls.Find(name, True)(0)
        box.Focus()
        box.Text = text
        ' Moving focus back to the view is the "leave" that writes the text to the season. Pump
        ' then lets the queued messages run.
        view.SetFocus()
        TestHost.Pump()
    End Sub

    Friend Shared Function Server(ByVal shell As Shell.ShellForm) As FMGrowingSeason()
        ' Reads straight from the server to see what the save stored. In these tests index 0 is
        ' last year's season, 1 is this year's and 2 is a newly added one.
        Return shell.RootWorkItem.Services.Get(Of ISystemAdminClinicService)(True).GetFMGrowingSeason("ZZ").FMGrowingSeasonList
    End Function

    Private Function Field(ByVal name As String) As Control
        Return Me._view.Controls.Find(name, True)(0)
    End Function

    Private Sub Deactivate(ByVal value As Boolean)
        ' Setting Checked raises the same change handling a user's click would.
        CType(Me.Field("chkDeactivate"), CheckBox).Checked = value
        TestHost.Pump()
    End Sub

    Private Function Shows(ByVal text As String) As Boolean
        ' Controls.OfType looks only at the view's direct children, so labels inside nested
        ' containers are not seen.
        Return Me._view.Controls.OfType(Of Label)().Any(Function(label As Label) label.Text = text)
    End Function

#End Region

    <Fact()>
    Public Sub BrowsesTheSeasonsWithTheirModifiedDateAndUser()
        ' The screen opens on last year's season (1 June start), where Edit stays disabled.
        Assert.Equal(New Date(ThisYear - 1, 6, 1), CType(Me.Field("dtSeasonStart"), WICDateTimePicker).Value.Date)
        Assert.Equal("$20,000.00", Me.Field("txtBudgetAmount").Text)
        Assert.True(Me.Shows("Sam Clerk"))
        Assert.True(Me.Shows(New Date(ThisYear - 1, 3, 1).ToString("MM/dd/yyyy")))
        Assert.False(TestHost.Button(Me._view, "Edit").Enabled)

        ' Next moves to this year's season. It is the last one, so Next disables and Edit enables.
        TestHost.Click(Me._view, "Next >")
        Assert.Equal(New Date(ThisYear, 10, 31), CType(Me.Field("dtSeasonEnd"), WICDateTimePicker).Value.Date)
        Assert.Equal("$25,000.00", Me.Field("txtBudgetAmount").Text)
        Assert.True(Me.Shows("Pat Tester"))
        Assert.True(TestHost.Button(Me._view, "Edit").Enabled)
        Assert.False(TestHost.Button(Me._view, "Next >").Enabled)

        TestHost.Click(Me._view, "< Previous")
        Assert.Equal("$20,000.00", Me.Field("txtBudgetAmount").Text)
    End Sub

    <Fact()>
    Public Sub AddsASeasonOnlyWhileThisYearsAreDeactivated()
        TestHost.Click(Me._view, "Next >")
        ' Add is off while this year's season is active. It enables only after the deactivation is
        ' saved as "D".
        Assert.False(TestHost.Button(Me._view, "Add").Enabled)
        TestHost.Click(Me._view, "Edit")
        Me.Deactivate(True)
        Me._shell.SaveScreen()
        Assert.Equal("D", Server(Me._shell)(1).Status)
        Assert.True(TestHost.Button(Me._view, "Add").Enabled)

        ' Saving the blank new season shows one Information box, answered OK, and lists 5
        ' required-field messages. The server still holds 2 seasons, so nothing was stored.
        TestHost.Click(Me._view, "Add")
        Using dialogs As New Dialogs("OK")
            Me._shell.SaveScreen()
            Assert.Equal(New String() {"Information"}, dialogs.Captions.ToArray())
        End Using
        Assert.Equal(5, Me._shell.Messages.Items.Count)
        Assert.Contains("Season Starts is required.", Me._shell.Messages.Items.Cast(Of String)())
        Assert.Equal(2, Server(Me._shell).Length)

        ' Date pickers take Value directly; the text boxes need Type so that leaving them commits
        ' the text.
        CType(Me.Field("dtSeasonStart"), WICDateTimePicker).Value = New Date(ThisYear, 7, 1)
        CType(Me.Field("dtSeasonEnd"), WICDateTimePicker).Value = New Date(ThisYear, 9, 30)
        Type(Me._view, "txtNoofBooks", "8")
        Type(Me._view, "txtNoofchecks", "4")
        Type(Me._view, "txtPricepercheck", "6.5")
        Type(Me._view, "txtBudgetAmount", "30000")
        Type(Me._view, "txtredemptionRate", "75")
        Type(Me._view, "txtRefusalRate", "5")
        ' Filling every field clears all the messages before the save.
        Assert.Empty(Me._shell.Messages.Items)
        Me._shell.SaveScreen()

        Dim added As FMGrowingSeason = Server(Me._shell)(2)
        Assert.Equal(New Date(ThisYear, 7, 1), added.SeasonStartDt.Date)
        Assert.Equal(New Date(ThisYear, 9, 30), added.SeasonEndDt.Date)
        ' Typed text is stored as numbers (8 and 4 as integers, the rest as decimals), and a new
        ' season is saved with status "A".
        Assert.Equal(New Object() {8, 4, 6.5D, 30000D, 75D, 5D, "A"}, New Object() {added.BooksPerBoxNr, added.ChecksPerBookNr, added.PricePerCheckAmt, added.BudgetAmt, added.RedemptionPercent, added.DeclinePercent, added.Status})
        ' After the save the view is bound to the stored record: it is no longer new, shows the
        ' modifying user, and turns Add off again now that this year has an active season.
        Assert.Equal(added.ID, Me._view.CurrentBoundItem.ID)
        Assert.False(Me._view.CurrentBoundItem.isNew)
        Assert.True(Me.Shows("Pat Tester"))
        Assert.False(TestHost.Button(Me._view, "Add").Enabled)
    End Sub

    <Fact()>
    Public Sub AddStaysOffForAUserWhoMayEditButNotAdd()
        ' The default screen is closed first so that the reopened one reads the security service
        ' registered next.
        Assert.True(Me._shell.CloseScreen())
        ' Because Access is set, LevelSecurity returns EditOnly for every view.
        Me._shell.RootWorkItem.Services.Add(Of ISecurityService)(New LevelSecurity() With {.Access = New EditOnly()})
        Dim view As GrowingSeasonDetailView = TestHost.OpenScreen(Of GrowingSeasonDetailView)(Me._shell, "Growing Season Detail")
        TestHost.Click(view, "Next >")
        TestHost.Click(view, "Edit")
        CType(view.Controls.Find("chkDeactivate", True)(0), CheckBox).Checked = True
        TestHost.Pump()
        Me._shell.SaveScreen()
        Assert.Equal("D", Server(Me._shell)(1).Status)
        ' Even with this year's season saved as "D", Add stays off because CanAdd is False.
        Assert.False(TestHost.Button(view, "Add").Enabled)
    End Sub

    ''' <summary>
    ''' A user who may edit but not add.
    ''' </summary>
    Private Class EditOnly
        Implements IUnitAccess

        ''' <summary>
        ''' Keeps Add disabled whatever the season's status.
        ''' </summary>
        Public ReadOnly Property CanAdd As Boolean Implements IUnitAccess.CanAdd
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Lets the test press Edit and change the Deactivate box.
        ''' </summary>
        Public ReadOnly Property CanEdit As Boolean Implements IUnitAccess.CanEdit
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Deletion is not allowed for this user.
        ''' </summary>
        Public ReadOnly Property CanDelete As Boolean Implements IUnitAccess.CanDelete
            Get
                Return False
            End Get
        End Property
    End Class

    <Fact()>
    Public Sub EditsDeactivatesAndReactivatesThisYearsSeason()
        TestHost.Click(Me._view, "Next >")
        TestHost.Click(Me._view, "Edit")
        ' The 12 is typed before deactivating. It survives the lock and the unlock and is what
        ' gets saved.
        Type(Me._view, "txtNoofBooks", "12")
        Me.Deactivate(True)
        Assert.Equal("D", Me._view.CurrentBoundItem.Status)
        ' While the status is "D" both text boxes and date pickers are read-only. Clearing the box
        ' makes them editable again.
        Assert.True(CType(Me.Field("txtNoofBooks"), TextBox).ReadOnly)
        Assert.True(CType(Me.Field("dtSeasonStart"), WICDateTimePicker).ReadOnly)
        Me.Deactivate(False)
        Assert.False(CType(Me.Field("txtNoofBooks"), TextBox).ReadOnly)
        Me._shell.SaveScreen()

        Dim saved As FMGrowingSeason = Server(Me._shell)(1)
        Assert.Equal(12, saved.BooksPerBoxNr)
        Assert.Equal("A", saved.Status)
        Assert.Equal("12", Me.Field("txtNoofBooks").Text)
        ' After the save the season is unchanged and the fields are read-only again until Edit is
        ' pressed.
        Assert.False(Me._view.CurrentBoundItem.isChanged)
        Assert.True(CType(Me.Field("txtNoofBooks"), TextBox).ReadOnly)
    End Sub

End Class
