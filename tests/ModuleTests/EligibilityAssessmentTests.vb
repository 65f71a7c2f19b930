' The Eligibility Assessment screen as the host opens it: picking categories and counties,
' assessing eligibility against the server's counts, saving, and assigning participants.
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

Public Class EligibilityAssessmentTests
    Implements IDisposable

    Private Shared ReadOnly CedarRiver As New Guid("a0000000-0000-0000-0000-000000000002")

    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()
    Private ReadOnly _server As ISystemAdminClinicService = Me._shell.RootWorkItem.Services.Get(Of ISystemAdminClinicService)(True)

    ''' <summary>
    ''' This year's season on the server, after the changes a test makes to it there.
    ''' </summary>
    Private Function StoredSeason() As FMGrowingSeason
        Return Me._server.GetFMGrowingSeason("ZZ").FMGrowingSeasonList(1)
    End Function

    ''' <summary>
    ''' Assessing is only allowed before shipments, so the seed's shipments of this year's season
    ''' are deleted on the server first; then the screen opens on that season in edit mode.
    ''' </summary>
    Private Function EditThisYearsSeason(ByVal budget As Decimal) As EligibilityAssessmentView
        Dim data As FMGrowingSeasonDatasetEntity = Me._server.GetFMGrowingSeason("ZZ")
        Dim season As FMGrowingSeason = data.FMGrowingSeasonList(1)
        season.BudgetAmt = budget
        season.isChanged = True
        For Each header As FMAgencyGrowingSeasonHeader In season.FMAgencyGrowingSeasonHeaderList
            header.FMAgencyGrowingSeasonDetailDeletedList = header.FMAgencyGrowingSeasonDetailList
        Next
        Me._server.SaveFMGrowingSeason(data, "ZZ")
        Dim view As EligibilityAssessmentView = TestHost.OpenScreen(Of EligibilityAssessmentView)(Me._shell, "Eligibility Assessment")
        TestHost.Button(view, "Next >").PerformClick()
        TestHost.Button(view, "Edit").PerformClick()
        Return view
    End Function

    ''' <summary>
    ''' Clicks a category box as a user does: it takes the focus, toggles, and the binding writes
    ''' the value when the focus moves on.
    ''' </summary>
    Private Shared Sub Tick(ByVal view As Control, ByVal name As String, ByVal value As Boolean)
        Dim box As CheckBox = TestHost.Find(Of CheckBox)(view, name)
        box.Select()
        box.Checked = value
        TestHost.Find(Of Control)(view, "chkCounties").Select()
        TestHost.Pump()
    End Sub

    <Fact()>
    Public Sub AssessingEstimatesTheChosenCountiesAndCategoriesAndSaveStoresIt()
        Dim view As EligibilityAssessmentView = Me.EditThisYearsSeason(700D)
        For Each name As String In New String() {"chkPregnant", "chkBfeeding", "chkChild24to35", "chkChild36to47", "chkChild48to60"}
            Tick(view, name, False)
        Next
        Dim counties As CheckedListBox = TestHost.Find(Of CheckedListBox)(view, "chkCounties")
        For i As Integer = 0 To counties.Items.Count - 1
            counties.SetItemChecked(i, False)
        Next
        Assert.Equal(New Object() {"At least one Participant Category must be selected.", "At least one County must be selected for the growing season."}, Me._shell.Messages.Items.Cast(Of Object)().ToArray())
        Dim assess As Button = TestHost.Find(Of Button)(view, "btnAssessEligibility")
        Assert.False(assess.Enabled)

        ' Pregnant in Cedar (15 + 7) and Dunmore (9 + 11), all at Cedar River WIC:
        ' 42 × 90% kept × 80% redeemed × $5 × 5 checks = $756.00, over the $700 budget.
        Tick(view, "chkPregnant", True)
        counties.SetItemChecked(2, True)
        counties.SetItemChecked(3, True)
        assess.PerformClick()
        Assert.Equal("42", TestHost.Find(Of Label)(view, "lblNoOfParticipants").Text)
        Assert.Equal("$756.00", TestHost.Find(Of Label)(view, "lblEstimatedAmount").Text)
        Assert.Equal("Estimated Amount Exceeds Your Budget Amount", TestHost.Find(Of Label)(view, "lblMessage").Text)

        Me._shell.SaveScreen()
        Dim saved As FMGrowingSeason = Me.StoredSeason()
        Assert.Equal(42, saved.EstimatedPartCount.Value)
        Assert.Equal(756D, saved.EstimatedAmt.Value)
        Assert.Equal(DateTime.Today, saved.EstimatedDt.Value.LocalDateTime.Date)
        Assert.True(saved.PregnantIn AndAlso Not saved.BreastfeedingIn)
        Assert.Equal(New Integer() {3, 4}, saved.FMGrowingSeasonCountyList.Select(Function(c) c.CountyNr).OrderBy(Function(n) n).ToArray())
        Dim header As FMAgencyGrowingSeasonHeader = Assert.Single(saved.FMAgencyGrowingSeasonHeaderList)
        Assert.Equal(CedarRiver, header.LA_ID)
        Assert.Equal(42, header.EstimatedBooksNr)
    End Sub

    <Fact()>
    Public Sub AssigningParticipantsSetsTheProcessDateAndReportsIt()
        Dim view As EligibilityAssessmentView = Me.EditThisYearsSeason(25000D)
        TestHost.Find(Of Button)(view, "btnAssessEligibility").PerformClick()
        Assert.Equal("321", TestHost.Find(Of Label)(view, "lblNoOfParticipants").Text)
        Assert.Equal("Estimated Amount is Within Your Budget Amount", TestHost.Find(Of Label)(view, "lblMessage").Text)

        TestHost.Find(Of Button)(view, "btnAssignParticipant").PerformClick()
        Assert.Equal(DateTime.Today.ToShortDateString(), TestHost.Find(Of Label)(view, "lblProcessDate").Text)
        Assert.Equal("Assign Participant Eligibility has been completed.", Assert.Single(Me._shell.Messages.Items.Cast(Of Object)()))
        Me._shell.SaveScreen()
        Assert.True(Me.StoredSeason().ProcessIn)
        Assert.Equal(DateTime.Today, Me.StoredSeason().ProcessDt.Value.LocalDateTime.Date)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._shell.Dispose()
    End Sub

End Class
