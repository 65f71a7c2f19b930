' Stand-in for the clinic-services server behind TALMEBEX.SystemAdminCSProxyService.ISystemAdminClinicService:
' a working replacement that keeps the growing seasons, counties, local agencies, clinics and participant counts
' in memory, loaded from Data\ServerSeed.xml.
Imports System.Linq
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.SystemAdminCSProxyService

    ''' <summary>
    ''' The server: growing seasons with their county links, agency headers and shipment details,
    ''' and the participant counts per clinic, county and participant type. Everything it returns is a copy.
    ''' </summary>
    Public Class SystemAdminClinicService
        Implements ISystemAdminClinicService

#Region "Private Types"
        ''' <summary>A local agency as the server knows it.</summary>
        Private Class Agency
            Public ID As Guid
            Public FFLocalAgencyID As Short
            Public Name As String
        End Class

        ''' <summary>A clinic of a local agency.</summary>
        Private Class Clinic
            Public FFClinicID As Integer
            Public Clinic_ID As String
            Public Agency As Agency
        End Class

        ''' <summary>The participants of one type at one clinic living in one county.</summary>
        Private Class Participants
            Public Clinic As Clinic
            Public CountyNr As Integer
            Public ParticipantTypeCd As String
            Public Count As Integer
        End Class
#End Region

#Region "Private Fields"
        ''' <summary>The participant type codes, in the order the seed's Count elements list them.</summary>
        Private Shared ReadOnly ParticipantTypes As String() = {"P", "B", "N", "6", "9", "12", "18", "24", "36", "48"}

        Private ReadOnly _seasons As New List(Of FMGrowingSeason)
        Private ReadOnly _seasonCounties As New List(Of FMGrowingSeasonCounty)
        Private ReadOnly _headers As New List(Of FMAgencyGrowingSeasonHeader)
        Private ReadOnly _details As New List(Of FMAgencyGrowingSeasonDetail)
        Private ReadOnly _counties As New List(Of CountyReadOnly)
        Private ReadOnly _participants As New List(Of Participants)
#End Region

#Region "Public Constructor"
        ''' <summary>
        ''' Loads the seed (Data\ServerSeed.xml).
        ''' </summary>
        Public Sub New()
            Dim seed As XElement = DataFiles.Load("ServerSeed.xml").Root
            For Each county As XElement In seed.Element("Counties").Elements("County")
                Me._counties.Add(New CountyReadOnly With {.County_Loc_Num = CInt(county.Attribute("Nr")), .Name = CStr(county.Attribute("Name"))})
            Next
            For Each agencyElement As XElement In seed.Element("LocalAgencies").Elements("LocalAgency")
                Dim agency As New Agency With {.ID = CType(agencyElement.Attribute("ID"), Guid), .FFLocalAgencyID = CShort(CInt(agencyElement.Attribute("FFLocalAgencyID"))), .Name = CStr(agencyElement.Attribute("Name"))}
                For Each clinicElement As XElement In agencyElement.Elements("Clinic")
                    Dim clinic As New Clinic With {.FFClinicID = CInt(clinicElement.Attribute("FFClinicID")), .Clinic_ID = CStr(clinicElement.Attribute("Clinic_ID")), .Agency = agency}
                    For Each countElement As XElement In clinicElement.Elements("Count")
                        Dim counts As String() = countElement.Value.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        For i As Integer = 0 To ParticipantTypes.Length - 1
                            Me._participants.Add(New Participants With {.Clinic = clinic, .CountyNr = CInt(countElement.Attribute("County")), .ParticipantTypeCd = ParticipantTypes(i), .Count = CInt(counts(i))})
                        Next
                    Next
                Next
            Next
            For Each seasonElement As XElement In seed.Element("Seasons").Elements("Season")
                Me.LoadSeason(seasonElement)
            Next
        End Sub
#End Region

#Region "ISystemAdminClinicService"
        ''' <summary>
        ''' Returns copies of every season held (with its county links, headers and details) and the counties.
        ''' </summary>
        Public Function GetFMGrowingSeason(ByVal stateAbbrev As String) As FMGrowingSeasonDatasetEntity Implements ISystemAdminClinicService.GetFMGrowingSeason
            Dim result As New FMGrowingSeasonDatasetEntity
            result.FMGrowingSeasonList = Me._seasons.Select(Function(s) Me.SeasonTree(s)).ToArray()
            result.CountyReadOnlyList = Me._counties.Select(Function(c) CopyOf(c)).ToArray()
            Return result
        End Function

        ''' <summary>
        ''' Stores the new and changed seasons, county links, headers and details it is sent, removes the rows
        ''' in the deleted lists, and leaves every other row as it is. Returns what it holds afterwards.
        ''' </summary>
        Public Function SaveFMGrowingSeason(ByVal data As FMGrowingSeasonDatasetEntity, ByVal stateAbbrev As String) As FMGrowingSeasonDatasetEntity Implements ISystemAdminClinicService.SaveFMGrowingSeason
            For Each season As FMGrowingSeason In data.FMGrowingSeasonList
                Dim storedSeason As FMGrowingSeason = Store(Me._seasons, season)
                For Each county As FMGrowingSeasonCounty In season.FMGrowingSeasonCountyList
                    Store(Me._seasonCounties, county).FMGS_ID = storedSeason.ID
                Next
                For Each header As FMAgencyGrowingSeasonHeader In season.FMAgencyGrowingSeasonHeaderList
                    Dim storedHeader As FMAgencyGrowingSeasonHeader = Store(Me._headers, header)
                    storedHeader.FMGS_ID = storedSeason.ID
                    For Each detail As FMAgencyGrowingSeasonDetail In header.FMAgencyGrowingSeasonDetailList
                        Store(Me._details, detail).FMAGS_ID = storedHeader.ID
                    Next
                Next
            Next

            For Each season As FMGrowingSeason In data.FMGrowingSeasonList
                For Each county As FMGrowingSeasonCounty In season.FMGrowingSeasonCountyDeletedList
                    Me._seasonCounties.RemoveAll(Function(c) c.ID.Equals(county.ID))
                Next
                For Each header As FMAgencyGrowingSeasonHeader In season.FMAgencyGrowingSeasonHeaderDeletedList
                    Me.RemoveHeader(header.ID)
                Next
                For Each header As FMAgencyGrowingSeasonHeader In season.FMAgencyGrowingSeasonHeaderList
                    For Each detail As FMAgencyGrowingSeasonDetail In header.FMAgencyGrowingSeasonDetailDeletedList
                        Me._details.RemoveAll(Function(d) d.ID.Equals(detail.ID))
                    Next
                Next
            Next
            For Each season As FMGrowingSeason In data.FMGrowingSeasonDeletedList
                Me._seasonCounties.RemoveAll(Function(c) c.FMGS_ID.Equals(season.ID))
                For Each header As FMAgencyGrowingSeasonHeader In Me._headers.Where(Function(h) h.FMGS_ID.Equals(season.ID)).ToList()
                    Me.RemoveHeader(header.ID)
                Next
                Me._seasons.RemoveAll(Function(s) s.ID.Equals(season.ID))
            Next

            Return Me.GetFMGrowingSeason(stateAbbrev)
        End Function

        ''' <summary>
        ''' For the current year's active season (Status "A", starting in this year) as stored: the participants
        ''' per county, local agency, clinic and type, for the season's counties and chosen participant categories.
        ''' Empty when there is no such season.
        ''' </summary>
        Public Function GetFarmersMarketCount() As FarmerMarketCountDatasetEntity Implements ISystemAdminClinicService.GetFarmersMarketCount
            Dim result As New FarmerMarketCountDatasetEntity
            Dim season As FMGrowingSeason = Me._seasons.FirstOrDefault(Function(s) s.Status = "A" AndAlso s.SeasonStartDt.Year = DateTime.Today.Year)
            If season IsNot Nothing Then
                Dim countyNrs As List(Of Integer) = Me._seasonCounties.Where(Function(c) c.FMGS_ID.Equals(season.ID)).Select(Function(c) c.CountyNr).ToList()
                result.FarmersMarketCountList = (From p In Me._participants
                                                 Where countyNrs.Contains(p.CountyNr) AndAlso IsChosen(season, p.ParticipantTypeCd)
                                                 Select New FarmersMarketCount With {
                                                     .CountyName = Me._counties.First(Function(c) c.County_Loc_Num.Value = p.CountyNr).Name,
                                                     .FFLocalAgencyID = p.Clinic.Agency.FFLocalAgencyID,
                                                     .AgencyName = p.Clinic.Agency.Name,
                                                     .FFClinicID = p.Clinic.FFClinicID,
                                                     .Clinic_ID = p.Clinic.Clinic_ID,
                                                     .ParticipantTypeCd = p.ParticipantTypeCd,
                                                     .PartCount = p.Count}).ToArray()
            End If
            Return result
        End Function

        ''' <summary>
        ''' The participants per county, local agency and participant type (summed over the agency's clinics).
        ''' </summary>
        Public Function GetParticipantFarmerCount() As ParticipantFarmerCountDataSetEntity Implements ISystemAdminClinicService.GetParticipantFarmerCount
            Dim result As New ParticipantFarmerCountDataSetEntity
            result.ParticipantFarmerCountList = (From p In Me._participants
                                                 Group p By p.CountyNr, AgencyID = p.Clinic.Agency.ID, p.ParticipantTypeCd Into Total = Sum(p.Count)
                                                 Select New ParticipantFarmerCount With {
                                                     .County_Loc_Num = CountyNr,
                                                     .LA_ID = AgencyID,
                                                     .ParticipantTypeCd = ParticipantTypeCd,
                                                     .PartCount = Total}).ToArray()
            Return result
        End Function
#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Adds one seed season with its county links, headers and details.
        ''' </summary>
        Private Sub LoadSeason(ByVal element As XElement)
            Dim year As Integer = DateTime.Today.Year + CInt(element.Attribute("Year"))
            Dim staff As Guid = CType(element.Attribute("StfpID"), Guid)
            Dim stamped As DateTime = DateTime.SpecifyKind(DayOf(year, CStr(element.Attribute("Stamped"))).AddHours(12), DateTimeKind.Utc)
            Dim categories As String() = CStr(element.Attribute("Categories")).Split(" "c)
            Dim season As New FMGrowingSeason With {
                .ID = CType(element.Attribute("ID"), Guid),
                .Status = CStr(element.Attribute("Status")),
                .SeasonStartDt = New DateTimeOffset(DayOf(year, CStr(element.Attribute("SeasonStartDt")))),
                .SeasonEndDt = New DateTimeOffset(DayOf(year, CStr(element.Attribute("SeasonEndDt")))),
                .ChecksPerBookNr = CInt(element.Attribute("ChecksPerBookNr")),
                .PricePerCheckAmt = CDec(element.Attribute("PricePerCheckAmt")),
                .BooksPerBoxNr = CInt(element.Attribute("BooksPerBoxNr")),
                .BudgetAmt = CType(element.Attribute("BudgetAmt"), Decimal?),
                .RedemptionPercent = CType(element.Attribute("RedemptionPercent"), Decimal?),
                .DeclinePercent = CType(element.Attribute("DeclinePercent"), Decimal?),
                .EstimatedPartCount = CType(element.Attribute("EstimatedPartCount"), Integer?),
                .EstimatedAmt = CType(element.Attribute("EstimatedAmt"), Decimal?),
                .EstimatedDt = OptionalDay(year, element.Attribute("EstimatedDt")),
                .ProcessIn = CBool(element.Attribute("ProcessIn")),
                .ProcessDt = OptionalDay(year, element.Attribute("ProcessDt")),
                .PregnantIn = categories.Contains("P"),
                .BreastfeedingIn = categories.Contains("B"),
                .NotBreastfeedingIn = categories.Contains("N"),
                .Infant_6to8In = categories.Contains("6"),
                .Infant_9to11In = categories.Contains("9"),
                .Child_12to17In = categories.Contains("12"),
                .Child_18to23In = categories.Contains("18"),
                .Child_24to35In = categories.Contains("24"),
                .Child_36to47In = categories.Contains("36"),
                .Child_48to60In = categories.Contains("48"),
                .InsertStfpID = staff, .InsertDt = stamped, .ModifyStfpID = staff, .ModifyDt = stamped}
            Me._seasons.Add(season)

            For Each county As XElement In element.Elements("County")
                Me._seasonCounties.Add(New FMGrowingSeasonCounty With {.ID = CType(county.Attribute("ID"), Guid), .FMGS_ID = season.ID, .CountyNr = CInt(county.Attribute("CountyNr")), .InsertStfpID = staff, .Insertdt = stamped})
            Next
            For Each headerElement As XElement In element.Elements("Header")
                Dim header As New FMAgencyGrowingSeasonHeader With {
                    .ID = CType(headerElement.Attribute("ID"), Guid),
                    .FMGS_ID = season.ID,
                    .LA_ID = CType(headerElement.Attribute("LA_ID"), Guid),
                    .EstimatedBooksNr = CInt(headerElement.Attribute("EstimatedBooksNr")),
                    .AssignedBooksNr = CType(headerElement.Attribute("AssignedBooksNr"), Integer?),
                    .ShippedBooksNr = CType(headerElement.Attribute("ShippedBooksNr"), Integer?),
                    .InsertStfpID = staff, .InsertDt = stamped, .ModifyStfpID = staff, .ModifyDt = stamped}
                Me._headers.Add(header)
                For Each detail As XElement In headerElement.Elements("Detail")
                    Me._details.Add(New FMAgencyGrowingSeasonDetail With {
                        .ID = CType(detail.Attribute("ID"), Guid),
                        .FMAGS_ID = header.ID,
                        .RecordedDt = DayOf(year, CStr(detail.Attribute("RecordedDt"))),
                        .Quantity = CType(detail.Attribute("Quantity"), Integer?),
                        .DistributionTypeCd = CStr(detail.Attribute("DistributionTypeCd")),
                        .StartingCouponNr = CType(detail.Attribute("StartingCouponNr"), Integer?),
                        .EndingCouponNr = CType(detail.Attribute("EndingCouponNr"), Integer?),
                        .InsertStfpID = staff, .InsertDt = stamped, .ModifyStfpID = staff, .ModifyDt = stamped})
                Next
            Next
        End Sub

        ''' <summary>
        ''' A copy of a held season with copies of its county links, headers and details.
        ''' </summary>
        Private Function SeasonTree(ByVal season As FMGrowingSeason) As FMGrowingSeason
            Dim result As FMGrowingSeason = CopyOf(season)
            result.FMGrowingSeasonCountyList = Me._seasonCounties.Where(Function(c) c.FMGS_ID.Equals(season.ID)).Select(Function(c) CopyOf(c)).ToArray()
            result.FMAgencyGrowingSeasonHeaderList = Me._headers.Where(Function(h) h.FMGS_ID.Equals(season.ID)).Select(
                Function(h)
                    Dim header As FMAgencyGrowingSeasonHeader = CopyOf(h)
                    header.FMAgencyGrowingSeasonDetailList = Me._details.Where(Function(d) d.FMAGS_ID.Equals(h.ID)).Select(Function(d) CopyOf(d)).ToArray()
                    Return header
                End Function).ToArray()
            Return result
        End Function

        ''' <summary>
        ''' Removes a header and its details.
        ''' </summary>
        Private Sub RemoveHeader(ByVal headerID As Guid)
            Me._details.RemoveAll(Function(d) d.FMAGS_ID.Equals(headerID))
            Me._headers.RemoveAll(Function(h) h.ID.Equals(headerID))
        End Sub

        ''' <summary>
        ''' Stores a copy of a row it is sent when the row is new, changed or not held yet (a new row without
        ''' an ID gets one); otherwise the held row stays. Returns the held row.
        ''' </summary>
        Private Shared Function Store(Of T As {WICBusinessObject, New})(ByVal rows As List(Of T), ByVal sent As T) As T
            Dim idProperty As Reflection.PropertyInfo = GetType(T).GetProperty("ID")
            Dim id As Guid = CType(idProperty.GetValue(sent, Nothing), Guid)
            Dim index As Integer = rows.FindIndex(Function(r) CType(idProperty.GetValue(r, Nothing), Guid).Equals(id))
            If index >= 0 AndAlso Not (sent.isNew OrElse sent.isChanged) Then
                Return rows(index)
            End If
            Dim row As T = CopyOf(sent)
            row.isNew = False
            row.isChanged = False
            If id.Equals(Guid.Empty) Then
                idProperty.SetValue(row, Guid.NewGuid(), Nothing)
            End If
            If index >= 0 Then
                rows(index) = row
            Else
                rows.Add(row)
            End If
            Return row
        End Function

        ''' <summary>
        ''' A copy of a row's own values; its child arrays stay the empty ones of a new row.
        ''' </summary>
        Private Shared Function CopyOf(Of T As New)(ByVal source As T) As T
            Dim result As New T
            For Each prop As Reflection.PropertyInfo In GetType(T).GetProperties()
                If prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.PropertyType.IsArray Then
                    prop.SetValue(result, prop.GetValue(source, Nothing), Nothing)
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Whether a season covers a participant type (P, B, N, 6, 9, 12, 18, 24, 36, 48).
        ''' </summary>
        Private Shared Function IsChosen(ByVal season As FMGrowingSeason, ByVal participantTypeCd As String) As Boolean
            Select Case participantTypeCd
                Case "P" : Return season.PregnantIn
                Case "B" : Return season.BreastfeedingIn
                Case "N" : Return season.NotBreastfeedingIn
                Case "6" : Return season.Infant_6to8In
                Case "9" : Return season.Infant_9to11In
                Case "12" : Return season.Child_12to17In
                Case "18" : Return season.Child_18to23In
                Case "24" : Return season.Child_24to35In
                Case "36" : Return season.Child_36to47In
                Case "48" : Return season.Child_48to60In
            End Select
            Return False
        End Function

        ''' <summary>
        ''' The date of a seed "MM-dd" in the given year.
        ''' </summary>
        Private Shared Function DayOf(ByVal year As Integer, ByVal monthDay As String) As DateTime
            Dim parts As String() = monthDay.Split("-"c)
            Return New DateTime(year, CInt(parts(0)), CInt(parts(1)))
        End Function

        ''' <summary>
        ''' The date of an optional seed "MM-dd" attribute in the given year, or Nothing.
        ''' </summary>
        Private Shared Function OptionalDay(ByVal year As Integer, ByVal attribute As XAttribute) As DateTimeOffset?
            If attribute Is Nothing Then
                Return Nothing
            End If
            Return New DateTimeOffset(DayOf(year, attribute.Value))
        End Function
#End Region

    End Class

End Namespace
