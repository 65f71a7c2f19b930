' Stand-in for the server's TALMEBEX.Services.SystemAdministration.BusinessObjects: the growing season, county, shipment and count rows the server exchanges.
Imports TALMEBEX.Services.Base.BusinessObjects

Namespace TALMEBEX.Services.SystemAdministration.BusinessObjects

#Region "Growing seasons"
    ''' <summary>
    ''' What GetFMGrowingSeason returns and SaveFMGrowingSeason takes: the seasons and the counties.
    ''' </summary>
    Public Class FMGrowingSeasonDatasetEntity
        Public Property SessionID As Guid
        Public Property FMGrowingSeasonList As FMGrowingSeason()
        Public Property FMGrowingSeasonDeletedList As FMGrowingSeason()
        Public Property CountyReadOnlyList As CountyReadOnly()
        Public Property CountyReadOnlyDeletedList As CountyReadOnly()
        Public Property ServiceMessages As String()

        Public Sub New()
            Me.FMGrowingSeasonList = New FMGrowingSeason() {}
            Me.FMGrowingSeasonDeletedList = New FMGrowingSeason() {}
            Me.CountyReadOnlyList = New CountyReadOnly() {}
            Me.CountyReadOnlyDeletedList = New CountyReadOnly() {}
            Me.ServiceMessages = New String() {}
        End Sub
    End Class

    ''' <summary>
    ''' One growing season with its county links and agency headers.
    ''' </summary>
    Public Class FMGrowingSeason
        Inherits WICBusinessObject

        Public Property ID As Guid
        Public Property ChecksPerBookNr As Integer
        Public Property PricePerCheckAmt As Decimal
        Public Property BooksPerBoxNr As Integer
        Public Property BudgetAmt As Decimal?
        Public Property RedemptionPercent As Decimal?
        Public Property DeclinePercent As Decimal?
        Public Property EstimatedAmt As Decimal?
        Public Property EstimatedPartCount As Integer?
        Public Property ProcessIn As Boolean
        Public Property PregnantIn As Boolean
        Public Property BreastfeedingIn As Boolean
        Public Property NotBreastfeedingIn As Boolean
        Public Property Infant_6to8In As Boolean
        Public Property Infant_9to11In As Boolean
        Public Property Child_12to17In As Boolean
        Public Property Child_18to23In As Boolean
        Public Property Child_24to35In As Boolean
        Public Property Child_36to47In As Boolean
        Public Property Child_48to60In As Boolean
        Public Property InsertStfpID As Guid
        Public Property ModifyStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyDt As DateTime
        ''' <summary>"A" active, "D" deactivated.</summary>
        Public Property Status As String
        Public Property EstimatedDt As DateTimeOffset?
        Public Property ProcessDt As DateTimeOffset?
        Public Property SeasonStartDt As DateTimeOffset
        Public Property SeasonEndDt As DateTimeOffset
        Public Property FMGrowingSeasonCountyList As FMGrowingSeasonCounty()
        Public Property FMGrowingSeasonCountyDeletedList As FMGrowingSeasonCounty()
        Public Property FMAgencyGrowingSeasonHeaderList As FMAgencyGrowingSeasonHeader()
        Public Property FMAgencyGrowingSeasonHeaderDeletedList As FMAgencyGrowingSeasonHeader()

        Public Sub New()
            Me.FMGrowingSeasonCountyList = New FMGrowingSeasonCounty() {}
            Me.FMGrowingSeasonCountyDeletedList = New FMGrowingSeasonCounty() {}
            Me.FMAgencyGrowingSeasonHeaderList = New FMAgencyGrowingSeasonHeader() {}
            Me.FMAgencyGrowingSeasonHeaderDeletedList = New FMAgencyGrowingSeasonHeader() {}
        End Sub
    End Class

    ''' <summary>
    ''' A county chosen for a season.
    ''' </summary>
    Public Class FMGrowingSeasonCounty
        Inherits WICBusinessObject

        Public Property ID As Guid
        Public Property FMGS_ID As Guid
        Public Property CountyNr As Integer
        Public Property InsertStfpID As Guid
        Public Property Insertdt As DateTime
    End Class

    ''' <summary>
    ''' A local agency's books for a season, with its shipment rows.
    ''' </summary>
    Public Class FMAgencyGrowingSeasonHeader
        Inherits WICBusinessObject

        Public Property ID As Guid
        Public Property LA_ID As Guid
        Public Property FMGS_ID As Guid
        Public Property EstimatedBooksNr As Integer
        Public Property ShippedBooksNr As Integer?
        Public Property AssignedBooksNr As Integer?
        Public Property InsertStfpID As Guid
        Public Property ModifyStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyDt As DateTime
        Public Property FMAgencyGrowingSeasonDetailList As FMAgencyGrowingSeasonDetail()
        Public Property FMAgencyGrowingSeasonDetailDeletedList As FMAgencyGrowingSeasonDetail()

        Public Sub New()
            Me.FMAgencyGrowingSeasonDetailList = New FMAgencyGrowingSeasonDetail() {}
            Me.FMAgencyGrowingSeasonDetailDeletedList = New FMAgencyGrowingSeasonDetail() {}
        End Sub
    End Class

    ''' <summary>
    ''' One shipment row of an agency header.
    ''' </summary>
    Public Class FMAgencyGrowingSeasonDetail
        Inherits WICBusinessObject

        Public Property ID As Guid
        ''' <summary>The header's ID.</summary>
        Public Property FMAGS_ID As Guid
        Public Property RecordedDt As DateTime
        Public Property Quantity As Integer?
        ''' <summary>"BOX" or "BOOK".</summary>
        Public Property DistributionTypeCd As String
        Public Property StartingCouponNr As Integer?
        Public Property EndingCouponNr As Integer?
        Public Property InsertStfpID As Guid
        Public Property ModifyStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyDt As DateTime
    End Class

    ''' <summary>
    ''' A county of the state.
    ''' </summary>
    Public Class CountyReadOnly
        Inherits WICBusinessObject

        Public Property County_Loc_Num As Integer?
        Public Property Name As String
    End Class
#End Region

#Region "Participant counts"
    ''' <summary>
    ''' What GetFarmersMarketCount returns.
    ''' </summary>
    Public Class FarmerMarketCountDatasetEntity
        Public Property SessionID As Guid
        Public Property FarmersMarketCountList As FarmersMarketCount()
        Public Property ServiceMessages As String()

        Public Sub New()
            Me.FarmersMarketCountList = New FarmersMarketCount() {}
            Me.ServiceMessages = New String() {}
        End Sub
    End Class

    ''' <summary>
    ''' Participants of one type at one clinic in one county.
    ''' </summary>
    Public Class FarmersMarketCount
        Inherits WICBusinessObject

        Public Property CountyName As String
        Public Property FFLocalAgencyID As Short
        Public Property AgencyName As String
        Public Property FFClinicID As Integer
        ''' <summary>The clinic's shown name or number.</summary>
        Public Property Clinic_ID As String
        ''' <summary>P, B, N, 6, 9, 12, 18, 24, 36 or 48.</summary>
        Public Property ParticipantTypeCd As String
        Public Property PartCount As Integer?
    End Class

    ''' <summary>
    ''' What GetParticipantFarmerCount returns.
    ''' </summary>
    Public Class ParticipantFarmerCountDataSetEntity
        Public Property ParticipantFarmerCountList As ParticipantFarmerCount()

        Public Sub New()
            Me.ParticipantFarmerCountList = New ParticipantFarmerCount() {}
        End Sub
    End Class

    ''' <summary>
    ''' Participants of one type in one county of one local agency.
    ''' </summary>
    Public Class ParticipantFarmerCount
        Inherits WICBusinessObject

        Public Property County_Loc_Num As Integer?
        Public Property LA_ID As Guid
        Public Property ParticipantTypeCd As String
        Public Property PartCount As Integer?
    End Class
#End Region

End Namespace
