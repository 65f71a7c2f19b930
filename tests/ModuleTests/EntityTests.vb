' The module's entities and translators as the host loads them: the translators ModuleController.Run
' registers, the save trimming, the validation rules and the names the screens bind to.
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities

Public Class EntityTests

    ''' <summary>
    ''' Key that picks this year's season out of the loaded list. The first test checks that its
    ''' start date falls in the current year.
    ''' </summary>
    Private Shared ReadOnly ThisYearsSeason As New Guid("10000000-0000-0000-0000-000000000002")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own shell. The
    ''' initializers run in declaration order, so _shell exists before the two services are read
    ''' from its root work item.
    ''' </summary>
    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()
    Private ReadOnly _translator As IEntityTranslatorService = Me._shell.RootWorkItem.Services.Get(Of IEntityTranslatorService)(True)
    Private ReadOnly _server As ISystemAdminClinicService = Me._shell.RootWorkItem.Services.Get(Of ISystemAdminClinicService)(True)

    ''' <summary>
    ''' Fetches the "ZZ" dataset from the server and turns it into client entities with the
    ''' translator the module registered. Each call builds fresh objects, which lets a test compare
    ''' its edits against a reload.
    ''' </summary>
    Private Function Load() As cFMGrowingSeasonDatasetEntity
        Return Me._translator.Translate(Of cFMGrowingSeasonDatasetEntity)(Me._server.GetFMGrowingSeason("ZZ"))
    End Function

    ''' <summary>
    ''' Linear scan by ID. It returns Nothing when no season matches, so callers that go straight to
    ''' a member would throw.
    ''' </summary>
    Private Function Season(ByVal data As cFMGrowingSeasonDatasetEntity) As cFMGrowingSeason
        For Each item As cFMGrowingSeason In data.cFMGrowingSeasonList
            If item.ID = ThisYearsSeason Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    <Fact()>
    Public Sub LoadingTheModuleRegistersTranslatorsThatRoundTripASeason()
        Dim data As cFMGrowingSeasonDatasetEntity = Me.Load()
        Dim current As cFMGrowingSeason = Me.Season(data)
        ' Counts from the server's data: 2 seasons, 5 read-only counties, and 4 counties and 3
        ' agency headers under this year's season.
        Assert.Equal(2, data.cFMGrowingSeasonList.Count)
        Assert.Equal(5, data.cCountyReadOnlyList.Count)
        Assert.Equal(4, current.cFMGrowingSeasonCountyList.Count)
        Assert.Equal(3, current.cFMAgencyGrowingSeasonHeaderList.Count)
        Assert.Equal(DateTime.Today.Year, current.SeasonStartDt.Year)
        Assert.Equal("Pat Tester", current.ModifiedUserName)
        ' A freshly translated entity starts unchanged, so translating alone never triggers a
        ' save.
        Assert.False(current.isChanged)

        Dim back As FMGrowingSeasonDatasetEntity = Me._translator.Translate(Of FMGrowingSeasonDatasetEntity)(data)
        Dim sent As FMGrowingSeason = Array.Find(back.FMGrowingSeasonList, Function(s As FMGrowingSeason) s.ID = ThisYearsSeason)
        ' The date sent back is SeasonStartDtAsSaved, not the SeasonStartDt the screen edits.
        Assert.Equal(current.SeasonStartDtAsSaved, sent.SeasonStartDt)
        ' County numbers survive the trip in list order: 1, 2, 3, 5.
        Assert.Equal(New Integer() {1, 2, 3, 5}, Array.ConvertAll(sent.FMGrowingSeasonCountyList, Function(c As FMGrowingSeasonCounty) c.CountyNr))
        Dim header As FMAgencyGrowingSeasonHeader = sent.FMAgencyGrowingSeasonHeaderList(0)
        Assert.Equal(current.cFMAgencyGrowingSeasonHeaderList(0).cFMAgencyGrowingSeasonDetailList(0).Quantity, header.FMAgencyGrowingSeasonDetailList(0).Quantity)
        ' The translator stamps each detail's FMAGS_ID with its header's ID, which links child to
        ' parent on the way out.
        Assert.Equal(header.ID, header.FMAgencyGrowingSeasonDetailList(0).FMAGS_ID)

        Dim counts As cFarmerMarketCountDatasetEntity = Me._translator.Translate(Of cFarmerMarketCountDatasetEntity)(Me._server.GetFarmersMarketCount())
        Assert.NotEmpty(counts.cFarmersMarketCountList)
    End Sub

    <Fact()>
    Public Sub OnlyNewChangedAndDeletedRowsAreSent()
        Dim data As cFMGrowingSeasonDatasetEntity = Me.Load()
        ' Nothing is pending right after a load.
        Assert.False(data.CheckIfSaveNeeded())

        Dim current As cFMGrowingSeason = Me.Season(data)
        Dim header As cFMAgencyGrowingSeasonHeader = current.cFMAgencyGrowingSeasonHeaderList(1)
        header.cFMAgencyGrowingSeasonDetailList(0).Quantity = 9
        Assert.True(data.CheckIfSaveNeeded())

        ' Trims in place. The unchanged season goes (2 to 1), every county goes (none changed),
        ' and the headers shrink to the one holding the edited detail. Assert.Same shows the kept
        ' header is the same object, not a copy.
        data.RemoveUnchanged()
        Assert.Equal(1, data.cFMGrowingSeasonList.Count)
        Assert.Empty(current.cFMGrowingSeasonCountyList)
        Assert.Equal(1, current.cFMAgencyGrowingSeasonHeaderList.Count)
        Assert.Same(header, current.cFMAgencyGrowingSeasonHeaderList(0))

        ' The trimmed dataset is saved, yet the reload still has all 4 counties. Rows left out of
        ' a save are therefore not deleted; only the edited quantity 9 changes.
        Me._server.SaveFMGrowingSeason(Me._translator.Translate(Of FMGrowingSeasonDatasetEntity)(data), "ZZ")
        Dim reloaded As cFMGrowingSeason = Me.Season(Me.Load())
        Assert.Equal(9, reloaded.cFMAgencyGrowingSeasonHeaderList(1).cFMAgencyGrowingSeasonDetailList(0).Quantity)
        Assert.Equal(4, reloaded.cFMGrowingSeasonCountyList.Count)

        Dim other As cFMGrowingSeasonDatasetEntity = Me.Load()
        ' Removing a county and putting it in the deleted list counts as a pending save, even
        ' though no row was edited.
        Dim county As cFMGrowingSeasonCounty = Me.Season(other).cFMGrowingSeasonCountyList(0)
        Me.Season(other).cFMGrowingSeasonCountyList.Remove(county)
        Me.Season(other).cFMGrowingSeasonCountyDeletedList.Add(county)
        Assert.True(other.CheckIfSaveNeeded())
    End Sub

    <Fact()>
    Public Sub RequiredFieldsFailWithTheirLabels()
        Dim fields As New List(Of String)
        ' A new, empty season. Each failure carries message code "4001" and the field's label as
        ' its first parameter.
        For Each result As WICValidationResult In Validation.Validate(Of cFMGrowingSeason)(New cFMGrowingSeason(True))
            Assert.Equal("4001", result.Message)
            fields.Add(CStr(result.Parameters(0)))
        Next
        Assert.Equal(5, fields.Count)
        Assert.Contains("Price Per Check", fields)

        Dim detail As New cFMAgencyGrowingSeasonDetail(True, Guid.NewGuid())
        ' An empty detail fails 3 rules. Filling RecordedDt, Quantity and DistributionTypeCd makes
        ' it valid.
        Assert.Equal(3, Validation.Validate(detail).Count)
        detail.RecordedDt = DateTime.Today
        detail.Quantity = 2
        detail.DistributionTypeCd = "BOX"
        Assert.True(Validation.Validate(detail).IsValid)
    End Sub

    <Fact()>
    Public Sub NamesTheScreensBindToChangeTheStoredValues()
        Dim current As cFMGrowingSeason = Me.Season(Me.Load())
        ' Deactivate is a Boolean view of Status ("D"/"A"). Setting Status back to "A" clears
        ' isChanged, so the flag follows the stored value rather than staying set after any edit.
        current.Deactivate = True
        Assert.Equal("D", current.Status)
        Assert.True(current.isChanged)
        current.Status = "A"
        Assert.False(current.Deactivate)
        Assert.False(current.isChanged)

        ' The screens bind to these names; each writes through to a stored field: books per box,
        ' checks per book, price per check and estimated amount.
        current.NumberofBooks = 12
        current.NumberofChecks = 6
        current.PricePerCheck = 4.5D
        current.CalculatedEstimatedAmt = 100D
        Assert.Equal(12, current.BooksPerBoxNr)
        Assert.Equal(6, current.ChecksPerBookNr)
        Assert.Equal(4.5D, current.PricePerCheckAmt)
        Assert.Equal(100D, current.EstimatedAmt)

        Dim county As cFMGrowingSeasonCounty = current.cFMGrowingSeasonCountyList(0)
        ' CountyNumber writes CountyNr and marks the county changed.
        county.CountyNumber = 4
        Assert.Equal(4, county.CountyNr)
        Assert.True(county.isChanged)
        Dim header As cFMAgencyGrowingSeasonHeader = current.cFMAgencyGrowingSeasonHeaderList(0)
        ' LaId reads the same value as LA_ID.
        Assert.Equal(header.LA_ID, header.LaId)
    End Sub

End Class
