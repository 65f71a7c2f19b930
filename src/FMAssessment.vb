' Turns the farmers' market participant counts for the active growing season into report rows,
' then prints them as a multi-page assessment. On load, the presenter supplies the season and the
' count rows. OnLoad groups the rows by county, then local agency, then clinic. CreateNewFMCount
' folds each clinic's rows into one FMCount, and CreateTotalCount and CreateStateTotal add agency,
' county and state totals. The results go to two binding sources and printing starts at once.
' PrintPage keeps its phase and row position in fields between calls: first it prints the inputs
' and clinic grid, then the results and agency grid, stamping each page with a footer image and a
' page label.
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities.Extension
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface
Imports Microsoft.Practices.ObjectBuilder

''' <summary>
''' Hosted view for the assessment report. Presenter must be set before the form loads, because
''' OnLoad calls into it straight away.
''' </summary>
Public Class FMAssessment
    Implements IFMAssessmentView
    Private _presenter As FMAssessmentViewPresenter = Nothing

    ''' <summary>
    ''' Clearing TopLevel lets the form be placed inside another container as a child control
    ''' instead of opening as its own window.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TopLevel = False
    End Sub

    ''' <summary>
    ''' ObjectBuilder builds a fresh presenter for this view through CreateNew. Setting it also
    ''' hands the view back to the presenter, so the two are linked before OnLoad calls OnViewReady.
    ''' </summary>
    <CreateNew()> _
Public WriteOnly Property Presenter() As FMAssessmentViewPresenter
        Set(ByVal value As FMAssessmentViewPresenter)
            _presenter = value
            _presenter.View = Me
        End Set
    End Property


    ''' <summary>
    ''' Created with the form. Its events are handled below, and BeginPrint and QueryPageSettings
    ''' each have two handlers.
    ''' </summary>
    Private WithEvents _printDocument As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Never shown; PrintPage only borrows its Font to draw the Header text at the top of an
    ''' agency-grid page.
    ''' </summary>
    Private WithEvents grdchart As New DataGridView
    ''' <summary>
    ''' Number of pages already finished. The page label prints it plus one, and every path in
    ''' PrintPage that ends a page increments it once.
    ''' </summary>
    Private _currentIndex As Integer = 0
    'For strinformat declaration
    Private oStringFormat As StringFormat
    ''' <summary>
    ''' Rebuilt for each agency-grid header and cell: left-aligned for the column named
    ''' DataGridViewTextBoxColumn1 and centred for every other column.
    ''' </summary>
    Private oStringFormatf As StringFormat
    Dim oStringFormatComboBox As StringFormat
    Dim oButton As Button
    Dim oCheckbox As CheckBox
    Dim oComboBox As ComboBox

    'For storing the width and height of grid
    Dim nTotalWidth As Int16
    ''' <summary>
    ''' Sum of the visible column widths of grdFMLACount, computed in BeginPrint next to nTotalWidth
    ''' for grdFM.
    ''' </summary>
    Dim ntotalwidthf As Int16
    ''' <summary>
    ''' Next grdFM row to print. It is a field so that a PrintPage call that ends a page resumes at
    ''' the same row on the next call; nRowPosf does the same for grdFMLACount.
    ''' </summary>
    Dim nRowPos As Int16
    Dim nRowPosf As Int16
    'Checking new page continue
    Dim NewPage As Boolean
    'For storing the page no.
    Dim nPageNo As Int16
    ''' <summary>
    ''' Drawn in bold just above the top margin whenever a new agency-grid page starts its header
    ''' row.
    ''' </summary>
    Dim Header As String = "Header Test"
    Dim sUserName As String = "Alex"
    Dim nRowsPerPage As Int32

    ''' <summary>
    ''' Season whose inputs and results PrintPage prints; taken from the presenter in OnLoad.
    ''' </summary>
    Dim _activeGrowingSeason As cFMGrowingSeason
    Dim _prevFm As FMCount = Nothing
    Dim _addtoPrevious As Boolean = False
    ''' <summary>
    ''' Running count of distinct clinics over all agencies and counties, built in OnLoad.
    ''' CreateStateTotal stores it in the state-total row's LaClinicId. A clinic is counted once for
    ''' each agency it appears under.
    ''' </summary>
    Dim _ClinicCount As Integer = 0

    ''' <summary>
    ''' Rows in print order: each county's clinic rows, then that county's total row, and last the
    ''' state-total row. Its count also drives the page estimate in CalculateTotPage.
    ''' </summary>
    Dim newFmcountList As New ClientList(Of FMCount)
    ''' <summary>
    ''' One row per local agency, holding its name and eligible-participant total. It is bound
    ''' through bsFMCountLA and counted by CalculateTotPage.
    ''' </summary>
    Dim newLaFmCountList As New ClientList(Of FMCountLA)

    Dim _curr As Integer
    Dim _currthree As Integer
    ''' <summary>
    ''' Print phase. At 0, PrintPage prints the inputs block and clinic grid; at 1, the results
    ''' block and agency grid. PrintPage advances it when a grid runs out of rows, and at 2 or more
    ''' only the closing footer is drawn.
    ''' </summary>
    Dim _currAssessmentResult As Integer
    ''' <summary>
    ''' PrintPage declares a Static iVal of its own, which hides this field inside that method.
    ''' </summary>
    Dim iVal As Int16
    Dim tmpinf As Int32
    Dim _currinfant, valinf As Integer

    Private _currfive As Integer
    Private icontact As Integer = 0
    ''' <summary>
    ''' Counts page breaks inside the clinic grid. The inputs block is drawn only while it is 0, so
    ''' only the first page carries it.
    ''' </summary>
    Private _pagechange As Integer

    ''' <summary>
    ''' OnViewReady runs before the base OnLoad raises Load, so the presenter's data is in place
    ''' first. Each grouping level sorts its rows and keeps the consecutive distinct keys. It then
    ''' gathers the rows for each key with FindIntheList, using a Hashtable keyed by property name.
    ''' Print is called at the end, so loading the form prints the report.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)


        _presenter.OnViewReady()
        MyBase.OnLoad(e)

        _activeGrowingSeason = _presenter.currActiveFmGrowingSeason

        ' The binding source points at the season object and reads its cFMGrowingSeasonCountyList
        ' member.
        bsFMGrowingCounty.DataSource = _presenter.currActiveFmGrowingSeason
        bsFMGrowingCounty.DataMember = "cFMGrowingSeasonCountyList"

        Dim LAList As New ClientList(Of cFarmersMarketCount)
        Dim newFmCount As New FMCount
        Dim newLaFmCount As New FMCountLA
        Dim clinicList As New ClientList(Of FMCount)
        Dim countylist As New ArrayList
        Dim countyname As String
        Dim countyfound As Boolean = False
        Dim fmCountDataset As cFarmerMarketCountDatasetEntity
        Dim newcountylist As New ClientList(Of FMCount)
        fmCountDataset = _presenter.FMGrowingseasoncount
        ' With no dataset, or one with no rows, both lists stay empty and no total rows are made.
        If (Not fmCountDataset Is Nothing AndAlso fmCountDataset.cFarmersMarketCountList.Count > 0) Then
            ' Sorting by county puts equal names next to each other, which the loop below needs
            ' because it adds a name only when it differs from the one before. Rows A, A, B give
            ' the list A, B. The countyfound flag adds the first name once, since that name starts
            ' out equal to countyname.
            fmCountDataset.cFarmersMarketCountList.SortList("CountyName", ComponentModel.ListSortDirection.Ascending)
            countyname = fmCountDataset.cFarmersMarketCountList(0).CountyName
            For Each item As cFarmersMarketCount In fmCountDataset.cFarmersMarketCountList
                If countyname = item.CountyName Then
                    If Not countyfound Then
                        countylist.Add(countyname)
                        countyfound = True
                    End If
                Else
                    countyname = item.CountyName
                    countylist.Add(countyname)
                End If
            Next
            Dim j As Integer = 0
            Dim countyinner As String = String.Empty
            Dim laID As New ArrayList
            Dim laIDfound As Boolean = False
            Dim clinicIDfound As Boolean
            Dim fmClinicList As New ClientList(Of cFarmersMarketCount)
            ' Each county contributes its clinic rows, followed by one county total row, to
            ' newFmcountList.
            For j = 0 To countylist.Count - 1
                newcountylist = New ClientList(Of FMCount)
                newFmCount = New FMCount
                ' This check always holds inside the outer branch, so countyinner is always the
                ' county at index j.
                If fmCountDataset.cFarmersMarketCountList.Count > 0 Then
                    countyinner = countylist(j)
                End If
                Dim findCounty As New Hashtable
                findCounty.Add("CountyName", countyinner)
                ' fmClinicList is a single list reused for every county and read afterwards as
                ' this county's rows. Agency and clinic rows are fetched the same way below.
                fmCountDataset.cFarmersMarketCountList.FindIntheList(findCounty, fmClinicList)
                ' Sorted so that equal agency IDs sit together for the distinct-ID pass, which
                ' compares the IDs as strings.
                fmClinicList.SortList("FFLocalAgencyID", ComponentModel.ListSortDirection.Ascending)

                If fmClinicList.Count > 0 Then
                    Dim currLaId As String = CType(fmClinicList.Item(0).FFLocalAgencyID, String)
                    laIDfound = False
                    laID = New ArrayList
                    For Each item As cFarmersMarketCount In fmClinicList
                        If currLaId = item.FFLocalAgencyID Then
                            If Not laIDfound Then
                                laID.Add(currLaId)
                                laIDfound = True
                            End If
                        Else
                            currLaId = CType(item.FFLocalAgencyID, String)
                            laID.Add(currLaId)
                        End If
                    Next
                    Dim i As Integer = 0
                    Dim fmLaClinicList As New ClientList(Of cFarmersMarketCount)
                    clinicIDfound = False
                    Dim clinicid As New ArrayList
                    ' Each agency yields one FMCountLA row, whose EligPart is the total of its
                    ' clinics.
                    For i = 0 To laID.Count - 1
                        newFmCount = New FMCount
                        Dim agencyid As Int16
                        If laID.Count > 0 Then
                            ' The ID string is converted to Int16 on assignment, and both
                            ' GetLAName and the agency lookup use this numeric value. An ID
                            ' outside the Int16 range makes the conversion throw.
                            agencyid = laID(i)
                            clinicList = New ClientList(Of FMCount)
                            newLaFmCount = New FMCountLA
                            ' The name is looked up in the whole dataset rather than in the county
                            ' subset.
                            newLaFmCount.LAName = GetLAName(agencyid, fmCountDataset.cFarmersMarketCountList)
                        End If
                        Dim findLA As New Hashtable
                        findLA.Add("FFLocalAgencyID", agencyid)
                        fmClinicList.FindIntheList(findLA, fmLaClinicList)
                        fmLaClinicList.SortList("FFClinicID", ComponentModel.ListSortDirection.Ascending)

                        If fmLaClinicList.Count > 0 Then
                            Dim clinid As String = CType(fmLaClinicList.Item(0).FFClinicID, String)
                            clinicIDfound = False
                            clinicid = New ArrayList

                            ' Same adjacent-distinct pass over the clinic IDs: clinic rows 4, 4, 7
                            ' yield the IDs 4 and 7.
                            For Each item As cFarmersMarketCount In fmLaClinicList
                                If clinid = item.FFClinicID Then
                                    If Not clinicIDfound Then
                                        clinicid.Add(clinid)
                                        clinicIDfound = True
                                    End If
                                Else
                                    clinid = CType(item.FFClinicID, String)
                                    clinicid.Add(clinid)
                                    clinicIDfound = True
                                End If
                            Next
                            _ClinicCount += clinicid.Count
                            Dim k As Integer = 0
                            Dim fmClinicId As Integer
                            Dim clinicFM As Integer

                            Dim fmSingleClinicList As New ClientList(Of cFarmersMarketCount)
                            ' One FMCount per clinic: every row of the clinic is folded into the
                            ' same object, and each row fills the column for its participant type.
                            ' clinicFM carries the running total between rows and is reset to 0
                            ' once the clinic is stored. Rows P=5, B=3 and 12=7 give Total 5, then
                            ' 8, then 15.
                            For k = 0 To clinicid.Count - 1
                                newFmCount = New FMCount
                                If fmLaClinicList.Count > 0 Then
                                    fmClinicId = clinicid(k)
                                End If
                                Dim findClinic As New Hashtable
                                findClinic.Add("FFClinicID", fmClinicId)
                                fmLaClinicList.FindIntheList(findClinic, fmSingleClinicList)
                                If fmSingleClinicList.Count > 0 Then
                                    For Each fmc As cFarmersMarketCount In fmSingleClinicList
                                        newFmCount = CreateNewFMCount(newFmCount, fmc, clinicFM)
                                        clinicFM = newFmCount.Total
                                    Next
                                    ' The same clinic object goes into three lists: the report
                                    ' rows, the county's list for its total, and the agency's list
                                    ' for EligPart.
                                    newFmcountList.Add(newFmCount)
                                    newcountylist.Add(newFmCount)
                                    clinicList.Add(newFmCount)
                                    clinicFM = 0
                                End If

                            Next
                            Dim agencyTotal As FMCount
                            ' CreateTotalCount ignores the object passed in and builds a new one.
                            ' This agency total is read only for EligPart and is not added to the
                            ' report rows.
                            agencyTotal = CreateTotalCount(newFmCount, clinicList)
                            newLaFmCount.EligPart = agencyTotal.Total

                            newLaFmCountList.Add(newLaFmCount)
                        End If
                    Next
                End If
                ' The county total row gets LaClinicId "Total" and the county name of the county's
                ' first clinic row. It is appended after that county's clinic rows.
                newFmCount = New FMCount
                newFmCount = CreateTotalCount(newFmCount, newcountylist)
                newFmcountList.Add(newFmCount)
            Next
            newFmCount = New FMCount
            ' The state total sums only the county total rows, so clinic rows are not counted
            ' twice, and it carries the distinct clinic count in LaClinicId. CreateStateTotal
            ' returns Object, hence the CType.
            newFmCount = CType(CreateStateTotal(newFmCount, newFmcountList, _ClinicCount), FMCount)
            newFmcountList.Add(newFmCount)
        End If
        ' The lists are bound before printing starts, and CalculateTotPage reads their counts on
        ' every page.
        bsFMCount.DataSource = newFmcountList
        bsFMCountLA.DataSource = newLaFmCountList

        ' Page state is reset just before Print, which does not return until the whole job,
        ' BeginPrint through the last PrintPage, has run.
        nPageNo = 1
        _currfive = 0
        _currentIndex = 0
        _printDocument.Print()

    End Sub


    ''' <summary>
    ''' Looks up a row by FFLocalAgencyID through FindFirstInTheList and returns its AgencyName. It
    ''' returns an empty string when the list is empty or the lookup gives Nothing.
    ''' </summary>
    Function GetLAName(ByVal ffid As Int16, ByVal list As ClientList(Of cFarmersMarketCount)) As String
        Dim lacount As cFarmersMarketCount
        Dim laname As String = String.Empty
        If list.Count > 0 Then
            Dim findDict As New Hashtable
            findDict.Add("FFLocalAgencyID", ffid)
            lacount = list.FindFirstInTheList(findDict)
            If Not lacount Is Nothing Then
                laname = lacount.AgencyName
            End If
        End If
        Return laname
    End Function

    ''' <summary>
    ''' Fills one participant column of newFmCount from a single count row and returns the same
    ''' object, with Total set to clinictotal plus this row's PartCount. The type code is trimmed
    ''' and upper-cased: P, B and N go to the women's columns, 12, 18, 24, 36 and 48 to the child
    ''' bands, and 6 and 9 to the infant bands. A row with an unknown code or no PartCount leaves
    ''' the columns alone and sets Total to the carried-in value. The identifying fields are
    ''' overwritten by every row, so the last row of a clinic supplies them.
    ''' </summary>
    Function CreateNewFMCount(ByVal newFmCount As FMCount, ByVal item As cFarmersMarketCount, ByVal clinictotal As Integer) As FMCount
        newFmCount.Countyname = item.CountyName
        newFmCount.fflocalagency = item.FFLocalAgencyID
        newFmCount.ffclinic = item.FFClinicID
        newFmCount.LaClinicId = item.Clinic_ID
        If item.ParticipantTypeCd.Trim.ToUpper = "P" Then
            If item.PartCount.HasValue Then
                newFmCount.Pregnant = item.PartCount
                ' clinictotal is passed ByVal, so the running total reaches the caller only
                ' through Total.
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "B" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Bf = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "N" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.NotBf = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "12" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Child12to17 = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "18" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Child18to23 = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "24" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Child24to35 = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "36" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Child36to47 = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "48" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.Child48to60 = item.PartCount
                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "6" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.I6to8 = item.PartCount

                clinictotal += item.PartCount
            End If
        End If
        If item.ParticipantTypeCd.Trim.ToUpper = "9" Then
            If Not item.PartCount Is Nothing Then
                newFmCount.I9to12 = item.PartCount

                clinictotal += item.PartCount
            End If
        End If
        newFmCount.Total = clinictotal
        Return newFmCount
    End Function

    ''' <summary>
    ''' Builds the state row from the rows whose LaClinicId is "Total", which OnLoad adds once per
    ''' county. Each column is summed across those rows, and Total is recomputed from the ten
    ''' columns rather than read from each row's Total. County totals with Pregnant 5 and 3 and Bf 2
    ''' and 0 give Pregnant 8, Bf 2 and Total 10 when every other column is zero. With no such rows,
    ''' only the name and the clinic count are set.
    ''' </summary>
    Function CreateStateTotal(ByVal newfmcount As FMCount, ByVal newfmlist As ClientList(Of FMCount), ByVal clnCount As Integer)
        newfmcount.Countyname = "State Total"
        newfmcount.LaClinicId = clnCount
        Dim newfmll As New ClientList(Of FMCount)
        If newfmlist.Count > 0 Then
            For Each fm As FMCount In newfmlist
                If fm.LaClinicId = "Total" Then
                    newfmll.Add(fm)
                End If
            Next
            If newfmll.Count > 0 Then
                Dim cl As Integer
                For Each fmm As FMCount In newfmll
                    ' Skipping a value of "0" leaves the sum the same as adding it; the child
                    ' bands below are added without this check.
                    If fmm.Pregnant <> "0" Then
                        cl = cl + CInt(fmm.Pregnant)
                    End If
                Next
                newfmcount.Pregnant = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    If fmm.Bf <> "0" Then
                        cl = cl + CInt(fmm.Bf)
                    End If
                Next
                newfmcount.Bf = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    If fmm.NotBf <> "0" Then
                        cl = cl + CInt(fmm.NotBf)
                    End If
                Next
                newfmcount.NotBf = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    cl = cl + CInt(fmm.Child12to17)
                Next
                newfmcount.Child12to17 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    cl = cl + CInt(fmm.Child18to23)
                Next
                newfmcount.Child18to23 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    cl = cl + CInt(fmm.Child24to35)
                Next
                newfmcount.Child24to35 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    cl = cl + CInt(fmm.Child36to47)
                Next
                newfmcount.Child36to47 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    cl = cl + CInt(fmm.Child48to60)
                Next
                newfmcount.Child48to60 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    If fmm.I6to8 <> "0" Then
                        cl = cl + CInt(fmm.I6to8)
                    End If
                Next
                newfmcount.I6to8 = cl
                cl = 0
                For Each fmm As FMCount In newfmll
                    If fmm.I9to12 <> "0" Then
                        cl = cl + CInt(fmm.I9to12)
                    End If
                Next
                newfmcount.I9to12 = cl
                Dim grandTotal As Integer
                For Each fmm As FMCount In newfmll
                    grandTotal = grandTotal + CInt(fmm.Pregnant) + CInt(fmm.Bf) + CInt(fmm.NotBf) + CInt(fmm.I6to8) + CInt(fmm.I9to12) + CInt(fmm.Child12to17) + CInt(fmm.Child18to23) + CInt(fmm.Child24to35) + CInt(fmm.Child36to47) + CInt(fmm.Child48to60)
                Next
                newfmcount.Total = grandTotal
            End If
        End If
        Return newfmcount
    End Function

    ''' <summary>
    ''' Sums a list of clinic rows into a new row marked "Total" that carries the first row's county
    ''' name. The parameter is replaced by a fresh FMCount at once, so the caller's object is never
    ''' changed, and an empty list returns that blank object. Each column is summed on its own and
    ''' Total is rebuilt from the ten columns: clinics with Pregnant 5 and 2 and Child12to17 7 and 0
    ''' give Pregnant 7, Child12to17 7 and Total 14 when all else is zero.
    ''' </summary>
    Function CreateTotalCount(ByVal newFmCount As FMCount, ByVal fmcountlist As ClientList(Of FMCount)) As FMCount

        newFmCount = New FMCount
        If fmcountlist.Count > 0 Then
            newFmCount.Countyname = fmcountlist(0).Countyname
            newFmCount.LaClinicId = "Total"
            Dim clinictotal As Integer
            For Each fm As FMCount In fmcountlist
                If fm.Pregnant <> "0" Then
                    clinictotal = clinictotal + CInt(fm.Pregnant)
                End If
            Next
            newFmCount.Pregnant = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.Bf <> "0" Then
                    clinictotal = clinictotal + CInt(fm.Bf)
                End If
            Next
            newFmCount.Bf = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.NotBf <> "0" Then
                    clinictotal = clinictotal + CInt(fm.NotBf)
                End If
            Next
            newFmCount.NotBf = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                clinictotal = clinictotal + CInt(fm.Child12to17)
            Next
            newFmCount.Child12to17 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                clinictotal = clinictotal + CInt(fm.Child18to23)
            Next
            newFmCount.Child18to23 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                clinictotal = clinictotal + CInt(fm.Child24to35)
            Next
            newFmCount.Child24to35 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                clinictotal = clinictotal + CInt(fm.Child36to47)
            Next
            newFmCount.Child36to47 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                clinictotal = clinictotal + CInt(fm.Child48to60)
            Next
            newFmCount.Child48to60 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.I6to8 <> "0" Then
                    clinictotal = clinictotal + CInt(fm.I6to8)
                End If
            Next
            newFmCount.I6to8 = clinictotal
            clinictotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.I9to12 <> "0" Then
                    clinictotal = clinictotal + CInt(fm.I9to12)
                End If
            Next
            newFmCount.I9to12 = clinictotal
            Dim total As Integer
            For Each fm As FMCount In fmcountlist
                total = total + CInt(fm.Pregnant) + CInt(fm.Bf) + CInt(fm.NotBf) + CInt(fm.I6to8) + CInt(fm.I9to12) + CInt(fm.Child12to17) + CInt(fm.Child18to23) + CInt(fm.Child24to35) + CInt(fm.Child36to47) + CInt(fm.Child48to60)
            Next
            newFmCount.Total = total
        End If
        Return newFmCount
    End Function

    Private Sub _printDocument_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles _printDocument.QueryPageSettings

    End Sub

    ''' <summary>
    ''' Runs once per print job, before the first page. It prepares the shared string format and
    ''' sums the visible column widths of both grids; nTotalWidth later scales the agency-grid
    ''' columns. The resets start each job at the first row of each grid with a header row.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _printDocument.BeginPrint
        'This event is fired before Printing original document

        'Declare a new Stringformat class
        oStringFormat = New StringFormat
        oStringFormat.Alignment = StringAlignment.Center
        oStringFormat.LineAlignment = StringAlignment.Center
        oStringFormat.Trimming = StringTrimming.EllipsisCharacter
        'Init Stringformat for printing a row of combobox column
        oStringFormatComboBox = New StringFormat
        oStringFormatComboBox.LineAlignment = StringAlignment.Center
        oStringFormatComboBox.FormatFlags = StringFormatFlags.NoWrap
        oStringFormatComboBox.Trimming = StringTrimming.EllipsisCharacter

        'initialize new printing for combobox column cell
        oButton = New Button
        oCheckbox = New CheckBox
        oComboBox = New ComboBox

        'Calculate the total width of the grid
        nTotalWidth = 0
        ntotalwidthf = 0
        For Each oColumn As DataGridViewColumn In grdFM.Columns
            If oColumn.Visible Then
                nTotalWidth += oColumn.Width
            End If
        Next
        For Each oColumn As DataGridViewColumn In grdFMLACount.Columns
            If oColumn.Visible Then
                ntotalwidthf += oColumn.Width
            End If
        Next
        ' nPageNo at 1 is what makes PrintPage build the clinic-grid column layout on the first
        ' page.
        nPageNo = 1
        'Init for beginning new page
        NewPage = True
        'Init the row position  with 0
        nRowPos = 0
        nRowPosf = 0
    End Sub

    ''' <summary>
    ''' Called once per page until HasMorePages is False, resuming from the phase and row fields
    ''' left by the previous call. Text blocks are laid out in inches and the grids in points (72
    ''' per inch), switching PageUnit back and forth, so every coordinate must match the unit active
    ''' when it is drawn. A page ends when the next row would reach 650 points, about 9 inches down,
    ''' or when a grid runs out of rows, which moves to the next phase on a new page.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _printDocument.PrintPage

        Dim oGraphic As Graphics = e.Graphics
        oGraphic.PageUnit = GraphicsUnit.Inch
        'Declare varialbes for this subrutine
        Dim tfont As New Font("Arial", 10, FontStyle.Regular)
        Dim tfontHeader As New Font("Tahoma", 10, FontStyle.Bold)
        Dim tfontHeading As New Font("Arial", 11, FontStyle.Bold)
        Dim tfontmainHeader As New Font("Arial", 12, FontStyle.Bold)

        Dim cpy As Single
        Dim yCord As Single
        Dim xCord As Single
        Dim xCord3 As Single

        ' MarginBounds is in hundredths of an inch, so dividing by 100 gives inches: a left margin
        ' of 65 gives xCord 0.65.
        yCord = (e.MarginBounds.Top / 100)
        xCord = e.MarginBounds.Left / 100
        xCord3 = 0.75
        Dim footerImageHeight As Single = 0.5
        Dim footerImageWidth As Single = 2.0
        Dim firstLineTop As Single = 1
        ' The page label sits half an inch below the margin height, and the footer image sits at
        ' the margin height itself.
        Dim footheight1 As Single = (e.MarginBounds.Height / 100) + 0.5
        Dim footcordx As Single = 3
        Dim footcordy As Single = footheight1 - 0.5
        'draw heading
        If _currentIndex = 0 Then
            cpy = firstLineTop
            oGraphic.DrawString("WIC Program-Farmers' Market Assessment", tfontmainHeader, Brushes.Black, xCord + xCord3 + 1.0, yCord + 0.3)
            cpy = cpy + 0.4
        Else
            cpy = firstLineTop
            oGraphic.DrawString("WIC Program-Farmers' Market Assessment", tfontmainHeader, Brushes.Black, xCord + xCord3 + 1.0, yCord + 0.3)
            cpy = cpy + 0.4
        End If
        If _currAssessmentResult < 2 Then
            If _currAssessmentResult = 0 Then
                ' Drawn only before the first page break in the clinic grid.
                If _pagechange = 0 Then
                    oGraphic.DrawString("Growing Season", tfontHeading, Brushes.Black, xCord + xCord3 + 1.4, cpy)
                    cpy = cpy + 0.4
                    oGraphic.DrawString("Checks Issued: ", tfontHeading, Brushes.Black, xCord + xCord3 + 1.0, cpy)
                    cpy = cpy + 0.4
                    oGraphic.DrawString("Assessment Inputs", tfontHeading, Brushes.Black, xCord + xCord3 + 1.4, cpy)
                    cpy = cpy + 0.2
                    ' The underline is drawn in points: its start is the inch position times 72,
                    ' and its end is fixed at 312 points, about 4.3 inches.
                    oGraphic.PageUnit = GraphicsUnit.Point
                    Dim titletempx As Single
                    titletempx = xCord + 1.4
                    oGraphic.DrawLine(Pens.Black, (titletempx + xCord3) * 72, cpy * 72, (312), cpy * 72)
                    oGraphic.PageUnit = GraphicsUnit.Inch
                    cpy = cpy + 0.2
                    oGraphic.DrawString("Budget Amount: ", tfont, Brushes.Black, xCord, cpy)
                    ' Each value is printed only when the nullable field holds one; the label is
                    ' drawn either way.
                    If Not _activeGrowingSeason.BudgetAmt Is Nothing Then
                        oGraphic.DrawString(_activeGrowingSeason.BudgetAmt.Value.ToString, tfont, Brushes.Black, xCord + 1.3, cpy)
                    End If
                    cpy = cpy + 0.2
                    oGraphic.DrawString("Redemption Rate: ", tfont, Brushes.Black, xCord, cpy)
                    If Not _activeGrowingSeason.RedemptionPercent Is Nothing Then
                        oGraphic.DrawString(_activeGrowingSeason.RedemptionPercent.Value.ToString, tfont, Brushes.Black, xCord + 1.3, cpy)
                    End If
                    cpy = cpy + 0.2
                    oGraphic.DrawString("Refusal Rate: ", tfont, Brushes.Black, xCord, cpy)
                    If Not _activeGrowingSeason.DeclinePercent Is Nothing Then
                        oGraphic.DrawString(_activeGrowingSeason.DeclinePercent.Value.ToString, tfont, Brushes.Black, xCord + 1.3, cpy)
                    End If
                    cpy = cpy + 0.3
                    oGraphic.DrawString("Participant Categories: ", tfontHeader, Brushes.Black, xCord, cpy)
                    If _activeGrowingSeason.PregnantIn = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Pregnant", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    If _activeGrowingSeason.BreastfeedingIn = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Breastfeeding", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    If _activeGrowingSeason.NotBreastfeedingIn = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Not Breastfeeding", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    If _activeGrowingSeason.ChildIn = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Child", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    If _activeGrowingSeason.Infant_6to8In = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Infants 6 to 8 months", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    If _activeGrowingSeason.Infant_9to11In = True Then
                        cpy = cpy + 0.2
                        oGraphic.DrawString("Infants 9 to 12 months", tfontHeader, Brushes.Black, xCord, cpy)
                    End If
                    cpy = cpy + 0.3
                    oGraphic.DrawString("Counties Selected", tfontHeader, Brushes.Black, xCord, cpy)
                    cpy = cpy + 0.2
                End If
                oGraphic.PageUnit = GraphicsUnit.Point
                ' Static locals keep the clinic-grid column x positions, widths and types across
                ' PrintPage calls. They are filled only while nPageNo is 1 and reused on every
                ' later clinic-grid page. This iVal hides the field of the same name.
                Static SStrCol As New ArrayList
                Static SnCol As New ArrayList
                Static SoCol As New ArrayList
                Static iVal As Int16
                ' Inch positions become points. With xCord 0.65, the first column starts at
                ' 0.65*72-10 = 36.8, stored as 37.
                Dim yT As Int16 = cpy * 72
                Dim XT As Int16 = xCord * 72 - 10
                If nPageNo = 1 Then
                    For Each oColumn As DataGridViewColumn In grdFM.Columns
                        If oColumn.Visible Then
                            Dim oWidth As Int16
                            ' Every visible column gets a fixed 59-point width and every row 38
                            ' points, whatever the on-screen widths; ten visible columns would
                            ' span 590 points.
                            oWidth = 59
                            iVal = 38
                            SStrCol.Add(XT)
                            SnCol.Add(oWidth)
                            XT += oWidth
                            SoCol.Add(oColumn.GetType)
                        End If
                    Next
                End If
                While nRowPos <= grdFM.Rows.Count - 1
                    Dim oRow As DataGridViewRow = grdFM.Rows.Item(nRowPos)
                    ' On a continuation page yT starts at 1.4 inches, 101 points, and rows keep
                    ' printing while yT is under 612, so fourteen rows fit.
                    If yT + iVal >= 650 Then
                        'Print new page 
                        NewPage = True
                        nPageNo += 1
                        cpy = 0
                        ' A _pagechange above 0 keeps the inputs block off the following pages.
                        _pagechange += 1
                        e.HasMorePages = True
                        ' Still in point units here, so the inch positions are multiplied by 72.
                        ' The 144 by 36 point footer image matches the 2 by 0.5 inches used
                        ' elsewhere and is placed 2 points below the row limit.
                        oGraphic.DrawString("Page " & (_currentIndex + 1).ToString & " of " & CalculateTotPage().ToString, tfont, Brushes.Black, (xCord + 5.5) * 72, footheight1 * 72)
                        _currentIndex += 1
                        e.Graphics.DrawImage(_presenter.FooterImage, 400, yT + iVal + 2, 144, 36)
                        ' Leaving here keeps nRowPos on the row that did not fit, so the next call
                        ' prints that row first, after a fresh header row.
                        Exit Sub
                    Else
                        ' The header row uses the same column boxes as the data rows and is drawn
                        ' at yT before yT moves down one row height.
                        If NewPage Then
                            'Draw Header

                            Dim nIndex As Int16 = 0
                            For Each oColumn As DataGridViewColumn In grdFM.Columns
                                If oColumn.Visible Then
                                    'Print Header section

                                    e.Graphics.FillRectangle(New SolidBrush(Drawing.Color.White), New Rectangle(SStrCol.Item(nIndex), yT, CInt(SnCol.Item(nIndex)), iVal))
                                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(SStrCol.Item(nIndex), yT, CInt(SnCol.Item(nIndex)), iVal))
                                    ' Mono's column InheritedStyle leaves out the grid's text colour, so it is read from the grid.
                                    e.Graphics.DrawString(oColumn.HeaderText, _
                                        New Font("Tahoma", 8, FontStyle.Bold), _
                                        New SolidBrush(grdFM.DefaultCellStyle.ForeColor), _
                                        New RectangleF(CSng(SStrCol.Item(nIndex)), yT, CSng(SnCol.Item(nIndex)), iVal), oStringFormat)

                                    nIndex += 1
                                End If
                            Next
                            NewPage = False

                        End If

                        yT += iVal
                        Dim nIndex1 As Int16 = 0

                        For Each oCell As DataGridViewCell In oRow.Cells
                            If oCell.OwningColumn.Visible Then
                                'Print the row section
                                If SoCol.Item(nIndex1) Is GetType(DataGridViewTextBoxColumn) Then
                                    e.Graphics.DrawString(oCell.Value.ToString, _
                                        oCell.InheritedStyle.Font, _
                                        New SolidBrush(oCell.InheritedStyle.ForeColor), _
                                        New RectangleF(CSng(SStrCol.Item(nIndex1)), yT, CSng(SnCol.Item(nIndex1)), iVal), oStringFormat)
                                End If

                                'Draw rectangular rectangular

                                e.Graphics.DrawRectangle(Pens.Black, New Rectangle(CInt(SStrCol.Item(nIndex1)), CInt(yT), CInt(SnCol.Item(nIndex1)), iVal))

                                nIndex1 += 1
                            End If
                        Next
                        nRowPos += 1
                    End If

                End While
                ' The clinic grid is finished. The phase moves to 1, NewPage is set and
                ' HasMorePages asks for another page, so the agency grid always starts on a page
                ' of its own with a header row.
                oGraphic.PageUnit = GraphicsUnit.Inch

                NewPage = True

                nPageNo += 1
                _currAssessmentResult += 1
                e.HasMorePages = True

                oGraphic.DrawString("Page " & (_currentIndex + 1).ToString & " of " & CalculateTotPage().ToString, tfont, Brushes.Black, xCord + 5.5, footheight1)
                _currentIndex += 1

                oGraphic.DrawImage(_presenter.FooterImage, footcordx, footcordy, footerImageWidth, footerImageHeight)
                cpy = yT / 72
                Exit Sub
            Else
                ' Every page of phase 1 redraws this results block below the title. Because cpy is
                ' 1.4 here, the heading lands at 1.7 inches.
                oGraphic.PageUnit = GraphicsUnit.Inch
                cpy += 0.3
                oGraphic.DrawString("Assessment Results", tfontHeading, Brushes.Black, xCord + xCord3 + 1.4, cpy)
                cpy += 0.2
                oGraphic.PageUnit = GraphicsUnit.Point
                Dim title2tempx As Single = 0.0
                title2tempx = xCord + 1.4
                ' The underline ends at a fixed 317 points.
                oGraphic.DrawLine(Pens.Black, (title2tempx + xCord3) * 72, cpy * 72, (317), cpy * 72)
                oGraphic.PageUnit = GraphicsUnit.Inch
                cpy = cpy + 0.2
                oGraphic.DrawString("Assessment Done on Date", tfont, Brushes.Black, xCord, cpy)
                If Not _activeGrowingSeason.EstimatedDt Is Nothing Then
                    oGraphic.DrawString(_activeGrowingSeason.EstimatedDt.Value.Date.ToShortDateString, tfont, Brushes.Black, xCord + 1.8, cpy)
                End If
                cpy = cpy + 0.2
                oGraphic.DrawString("Total Participants Eligible: ", tfont, Brushes.Black, xCord, cpy)
                If Not _activeGrowingSeason.EstimatedPartCount Is Nothing Then
                    oGraphic.DrawString(_activeGrowingSeason.EstimatedPartCount.Value.ToString, tfont, Brushes.Black, xCord + 1.8, cpy)
                End If
                cpy = cpy + 0.2
                oGraphic.DrawString("Estimated Amount: ", tfont, Brushes.Black, xCord, cpy)
                If Not _activeGrowingSeason.EstimatedAmt Is Nothing Then
                    oGraphic.DrawString(_activeGrowingSeason.EstimatedAmt.Value.ToString, tfont, Brushes.Black, xCord + 1.8, cpy)
                End If
                cpy = cpy + 0.2
                oGraphic.DrawString("Process Date: ", tfont, Brushes.Black, xCord, cpy)
                If Not _activeGrowingSeason.ProcessDt Is Nothing Then
                    oGraphic.DrawString(_activeGrowingSeason.ProcessDt.Value.Date.ToShortDateString, tfont, Brushes.Black, xCord + 1.8, cpy)
                End If
                cpy = cpy + 0.3
                oGraphic.DrawString("Participant Eligible in Local Agencies Selected ", tfontHeader, Brushes.Black, xCord, cpy)
                cpy = cpy + 0.2
                oGraphic.PageUnit = GraphicsUnit.Point
                Static SStrColLA As New ArrayList
                Static SnColLA As New ArrayList
                Static SoColLA As New ArrayList
                Static nHeaderHeight As Int16
                Dim yfT As Int16 = cpy * 72
                Dim xfT As Int16 = xCord * 72
                ' nPageNo is at least 2 in this phase, so the agency column layout is computed on
                ' every call that reaches here.
                If nPageNo >= 2 Then
                    For Each oColumn As DataGridViewColumn In grdFMLACount.Columns
                        If oColumn.Visible Then
                            Dim Pointsize As Decimal = 20
                            ' The expression reduces to floor(column width * MarginBounds.Width /
                            ' nTotalWidth) - 20, sharing the margin width among the columns by
                            ' their share of nTotalWidth from BeginPrint. A 100-wide column with
                            ' nTotalWidth 700 and a margin width of 725 gives floor(103.57) - 20 =
                            ' 83.
                            Dim oWidth As Int16 = Math.Floor(oColumn.Width / nTotalWidth * nTotalWidth * (e.MarginBounds.Width / nTotalWidth)) - Convert.ToDouble(Pointsize)
                            ' Mono's column InheritedStyle leaves out the grid's font, so it is read from the grid.
                            Dim headerHeight As Single = e.Graphics.MeasureString(oColumn.HeaderText, _
                                grdFMLACount.DefaultCellStyle.Font, _
                                CInt(oWidth)).Height + 11
                            ' Each visible column overwrites nHeaderHeight, so the last column's
                            ' measured header height plus 11 sets the height of the header row and
                            ' of every data row.
                            nHeaderHeight = headerHeight
                            SStrColLA.Add(xfT)
                            SnColLA.Add(oWidth)
                            xfT += oWidth
                            SoColLA.Add(oColumn.GetType)
                        End If
                    Next
                End If
                While nRowPosf <= grdFMLACount.Rows.Count - 1
                    Dim oRow As DataGridViewRow = grdFMLACount.Rows.Item(nRowPosf)
                    ' A page ends when the next row would reach 650 points, as in the clinic grid,
                    ' but with the measured row height in place of 38.
                    If yfT + nHeaderHeight >= 650 Then
                        'Print new page 
                        NewPage = True
                        nPageNo += 1
                        e.HasMorePages = True
                        oGraphic.DrawString("Page " & (_currentIndex + 1).ToString & " of " & CalculateTotPage().ToString, tfont, Brushes.Black, xCord + 5.5, footheight1)
                        _currentIndex += 1
                        e.Graphics.DrawImage(_presenter.FooterImage, 400, yfT + nHeaderHeight + 2, 144, 36)
                        Exit Sub
                    Else
                        If NewPage Then
                            'Draw Header
                            ' The header text is drawn above the top margin, raised by its own
                            ' measured height plus 13.
                            e.Graphics.DrawString(Header, New Drawing.Font(grdchart.Font, FontStyle.Bold), Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top - _
                                    e.Graphics.MeasureString(Header, New Drawing.Font(grdchart.Font, _
                                    FontStyle.Bold), e.MarginBounds.Width).Height - 13)

                            Dim nIndex As Int16 = 0
                            For Each oColumn As DataGridViewColumn In grdFMLACount.Columns
                                If oColumn.Visible Then
                                    'Print Header section
                                    If oColumn.Name = "DataGridViewTextBoxColumn1" Then
                                        oStringFormatf = New StringFormat
                                        oStringFormatf.Alignment = StringAlignment.Near
                                        oStringFormatf.LineAlignment = StringAlignment.Center
                                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                                    Else
                                        oStringFormatf = New StringFormat
                                        oStringFormatf.Alignment = StringAlignment.Center
                                        oStringFormatf.LineAlignment = StringAlignment.Center
                                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                                    End If
                                    e.Graphics.FillRectangle(New SolidBrush(Drawing.Color.White), New Rectangle(SStrColLA.Item(nIndex), yfT, CInt(SnColLA.Item(nIndex)), nHeaderHeight))
                                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(SStrColLA.Item(nIndex), yfT, CInt(SnColLA.Item(nIndex)), nHeaderHeight))
                                    ' Mono's column InheritedStyle leaves out the grid's text colour, so it is read from the grid.
                                    e.Graphics.DrawString(oColumn.HeaderText, _
                                        New Font("Tahoma", 8, FontStyle.Bold), _
                                        New SolidBrush(grdFMLACount.DefaultCellStyle.ForeColor), _
                                        New RectangleF(CSng(SStrColLA.Item(nIndex)), yfT, CSng(SnColLA.Item(nIndex)), nHeaderHeight), oStringFormatf)
                                    nIndex += 1
                                End If
                            Next
                            NewPage = False
                        End If
                        yfT += nHeaderHeight
                        Dim nIndex1 As Int16 = 0
                        For Each oCell As DataGridViewCell In oRow.Cells
                            If oCell.OwningColumn.Visible Then
                                'Print the row section

                                If SoColLA.Item(nIndex1) Is GetType(DataGridViewTextBoxColumn) Then
                                    If oCell.OwningColumn.Name = "DataGridViewTextBoxColumn1" Then
                                        oStringFormatf = New StringFormat
                                        oStringFormatf.Alignment = StringAlignment.Near
                                        oStringFormatf.LineAlignment = StringAlignment.Center
                                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                                    Else
                                        oStringFormatf = New StringFormat
                                        oStringFormatf.Alignment = StringAlignment.Center
                                        oStringFormatf.LineAlignment = StringAlignment.Center
                                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                                    End If
                                    ' A cell whose Value is Nothing makes ToString throw. The
                                    ' exception is swallowed, so the border below is still drawn
                                    ' and printing carries on.
                                    Try
                                        e.Graphics.DrawString(oCell.Value.ToString, oCell.InheritedStyle.Font, New SolidBrush(oCell.InheritedStyle.ForeColor), New RectangleF(CSng(SStrColLA.Item(nIndex1)), yfT, CSng(SnColLA.Item(nIndex1)), nHeaderHeight), oStringFormatf)
                                    Catch ex As Exception

                                    End Try
                                End If

                                'Draw rectangular rectangular
                                e.Graphics.DrawRectangle(Pens.Black, New Rectangle(CInt(SStrColLA.Item(nIndex1)), CInt(yfT), CInt(SnColLA.Item(nIndex1)), CInt(nHeaderHeight)))
                                nIndex1 += 1
                            End If
                        Next
                        nRowPosf += 1
                        nRowsPerPage += 1

                    End If

                End While
                ' The agency grid is finished: the phase moves to 2, HasMorePages is False, and
                ' control falls through to the closing block below.
                oGraphic.PageUnit = GraphicsUnit.Inch

                nPageNo += 1
                _currAssessmentResult += 1
                e.HasMorePages = False

                oGraphic.DrawString("Page " & (_currentIndex + 1).ToString & " of " & CalculateTotPage().ToString, tfont, Brushes.Black, xCord + 5.5, footheight1)

                oGraphic.DrawImage(_presenter.FooterImage, footcordx, footcordy, footerImageWidth, footerImageHeight)
                cpy = yfT / 72
            End If
        End If

        ' Reached after phase 1 completes, or whenever the phase is 2 or more. It ends the job
        ' with HasMorePages False and draws the footer and page label in inches; after phase 1 it
        ' draws them again at the same positions.
        If NewPage = True Then
            NewPage = False
        End If

        oGraphic.PageUnit = GraphicsUnit.Inch
        e.HasMorePages = False
        oGraphic.DrawImage(_presenter.FooterImage, footcordx, footcordy, footerImageWidth, footerImageHeight)
        oGraphic.DrawString("Page " & (_currentIndex + 1).ToString & " of " & CalculateTotPage().ToString, tfont, Brushes.Black, xCord + 5.5, footheight1)
        ' The last page is counted here rather than in the phase 1 ending above.
        _currentIndex += 1
        oGraphic = Nothing
    End Sub

    ''' <summary>
    ''' Estimates the page count from the list sizes. It starts at 2 pages and adds one more for 9
    ''' to 20 grid rows, or one per further 13 rows beyond 21 (floored), and one more for 16 to 32
    ''' agencies. For 47 grid rows: 47-21=26 and 26/13=2, so 4.
    ''' For 60 agencies, 27/18 floors to 1 more page.
    ''' </summary>
    Private Function CalculateTotPage() As String
        ' tot is an Integer returned through a String result, so callers receive its text form.
        Dim tot As Integer = 2
        Dim addtot As Integer = 0
        If newFmcountList.Count > 8 And newFmcountList.Count < 21 Then
            tot = tot + 1
        ElseIf newFmcountList.Count >= 21 Then
            ' Counts from 21 up to 33 add no page, since (count - 21) / 13 floors to 0 for them.
            Dim totr As Integer = newFmcountList.Count - 21
            If totr > 0 Then
                addtot = Math.Floor(totr / 13)
                tot = tot + addtot
            End If
        End If
        ' Agencies follow the same pattern, with a band of 16 to 32 and steps of 18 past 33; 33 to
        ' 50 agencies add nothing.
        If newLaFmCountList.Count > 15 And newLaFmCountList.Count < 33 Then
            tot = tot + 1
        ElseIf newLaFmCountList.Count >= 33 Then
            Dim totr As Integer = newLaFmCountList.Count - 33
            If totr > 0 Then
                addtot = Math.Floor(totr / 18)
                tot = tot + addtot
            End If
        End If
        Return tot
    End Function

    ''' <summary>
    ''' Second BeginPrint handler. Both handlers run before the first page and both set NewPage, so
    ''' it ends up True whichever runs first.
    ''' </summary>
    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _printDocument.BeginPrint
        _curr = 0
        NewPage = True
    End Sub

    ''' <summary>
    ''' Margins are in hundredths of an inch: 0.75 inch top and bottom, 0.6 right and 0.65 left, set
    ''' before each page is printed.
    ''' </summary>
    Private Sub PrintDocument_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles _printDocument.QueryPageSettings
        Dim marginlc As System.Drawing.Printing.Margins
        marginlc = e.PageSettings.Margins
        marginlc.Top = 75
        marginlc.Bottom = 75
        marginlc.Right = 60
        marginlc.Left = 65
    End Sub


End Class
