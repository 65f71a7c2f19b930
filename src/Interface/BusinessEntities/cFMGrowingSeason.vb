Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' One farmers' market growing season as the screens show it, with its county links and its
    ''' local agency headers. The persisted values carry the server's names. The other names the
    ''' screens bind to (NumberofBooks, Deactivate, ...) read and write those same stored values, and
    ''' the display texts are worked out from them on each read.
    ''' </summary>
    Public Class cFMGrowingSeason
        Inherits cWICBusinessObject

#Region " Members "

        ''' <summary>
        ''' Each backing field below is written only through its property's setter, which hands the
        ''' field, the new value and the property's own name as a string to SetBoundValue instead of
        ''' assigning the field directly.
        ''' </summary>
        Private _status As String
        ''' <summary>
        ''' Until a value is set, this holds DateTimeOffset.MinValue, and GrowingSeason reads that
        ''' as "no start date yet". SeasonEndDt has no such check.
        ''' </summary>
        Private _seasonStartDt As DateTimeOffset
        Private _seasonEndDt As DateTimeOffset
        ''' <summary>
        ''' These three are plain values, so an unset count or price reads as 0, not Nothing.
        ''' </summary>
        Private _booksPerBoxNr As Integer
        Private _checksPerBookNr As Integer
        Private _pricePerCheckAmt As Decimal
        ''' <summary>
        ''' Nothing here means the value was never entered; these three carry no required attribute.
        ''' </summary>
        Private _budgetAmt As Decimal?
        Private _redemptionPercent As Decimal?
        Private _declinePercent As Decimal?
        ''' <summary>
        ''' These inclusion flags start False. ChildIn reads only the five child flags.
        ''' </summary>
        Private _pregnantIn As Boolean
        Private _breastfeedingIn As Boolean
        Private _notBreastfeedingIn As Boolean
        Private _infant_6to8In As Boolean
        Private _infant_9to11In As Boolean
        Private _child_12to17In As Boolean
        Private _child_18to23In As Boolean
        Private _child_24to35In As Boolean
        Private _child_36to47In As Boolean
        Private _child_48to60In As Boolean

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Leaves ID as Guid.Empty and Status as Nothing; Deactivate then reads False.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' New(True) starts a season the user adds: active, and with its own ID, since the county
        ''' links and agency headers created for it point to that ID.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean)
            ' Runs the empty constructor first, so any field initialisers and base setup happen
            ' before the flag and ID are set.
            Me.New()
            Me.isNew = isNew
            If isNew Then
                ' ID is a plain auto property, so this assignment does not pass through
                ' SetBoundValue, unlike the Status line below it.
                Me.ID = Guid.NewGuid()
                ' Goes through the Status setter and so through SetBoundValue. New(False) skips
                ' both lines, so ID and Status stay unset for whoever fills the object.
                Me.Status = "A"
            End If
        End Sub

#End Region

#Region " Persisted properties "

        ''' <summary>
        ''' Not a bound property: writes to ID never reach SetBoundValue.
        ''' </summary>
        Public Property ID As Guid

        ''' <summary>
        ''' Every required attribute in this class carries the same number, 4001, and differs only
        ''' in its label text. A DateTimeOffset is never Nothing, so an unset date shows up as
        ''' MinValue.
        ''' </summary>
        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Season Starts")> _
        Public Property SeasonStartDt() As DateTimeOffset
            Get
                Return Me._seasonStartDt
            End Get
            Set(ByVal value As DateTimeOffset)
                Me.SetBoundValue(Me._seasonStartDt, value, "SeasonStartDt")
            End Set
        End Property

        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Season Ends")> _
        Public Property SeasonEndDt() As DateTimeOffset
            Get
                Return Me._seasonEndDt
            End Get
            Set(ByVal value As DateTimeOffset)
                Me.SetBoundValue(Me._seasonEndDt, value, "SeasonEndDt")
            End Set
        End Property

        ''' <summary>
        ''' Also read and written as NumberofBooks.
        ''' </summary>
        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Number of Books in Box")> _
        Public Property BooksPerBoxNr() As Integer
            Get
                Return Me._booksPerBoxNr
            End Get
            Set(ByVal value As Integer)
                Me.SetBoundValue(Me._booksPerBoxNr, value, "BooksPerBoxNr")
            End Set
        End Property

        ''' <summary>
        ''' Also read and written as NumberofChecks.
        ''' </summary>
        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Number of Checks in Book")> _
        Public Property ChecksPerBookNr() As Integer
            Get
                Return Me._checksPerBookNr
            End Get
            Set(ByVal value As Integer)
                Me.SetBoundValue(Me._checksPerBookNr, value, "ChecksPerBookNr")
            End Set
        End Property

        ''' <summary>
        ''' Also read and written as PricePerCheck.
        ''' </summary>
        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Price Per Check")> _
        Public Property PricePerCheckAmt() As Decimal
            Get
                Return Me._pricePerCheckAmt
            End Get
            Set(ByVal value As Decimal)
                Me.SetBoundValue(Me._pricePerCheckAmt, value, "PricePerCheckAmt")
            End Set
        End Property

        Public Property BudgetAmt() As Decimal?
            Get
                Return Me._budgetAmt
            End Get
            Set(ByVal value As Decimal?)
                Me.SetBoundValue(Me._budgetAmt, value, "BudgetAmt")
            End Set
        End Property

        Public Property RedemptionPercent() As Decimal?
            Get
                Return Me._redemptionPercent
            End Get
            Set(ByVal value As Decimal?)
                Me.SetBoundValue(Me._redemptionPercent, value, "RedemptionPercent")
            End Set
        End Property

        Public Property DeclinePercent() As Decimal?
            Get
                Return Me._declinePercent
            End Get
            Set(ByVal value As Decimal?)
                Me.SetBoundValue(Me._declinePercent, value, "DeclinePercent")
            End Set
        End Property

        ''' <summary>
        ''' "A" active or "D" deactivated.
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me._status
            End Get
            Set(ByVal value As String)
                Me.SetBoundValue(Me._status, value, "Status")
            End Set
        End Property

        Public Property PregnantIn() As Boolean
            Get
                Return Me._pregnantIn
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._pregnantIn, value, "PregnantIn")
            End Set
        End Property

        Public Property BreastfeedingIn() As Boolean
            Get
                Return Me._breastfeedingIn
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._breastfeedingIn, value, "BreastfeedingIn")
            End Set
        End Property

        Public Property NotBreastfeedingIn() As Boolean
            Get
                Return Me._notBreastfeedingIn
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._notBreastfeedingIn, value, "NotBreastfeedingIn")
            End Set
        End Property

        Public Property Infant_6to8In() As Boolean
            Get
                Return Me._infant_6to8In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._infant_6to8In, value, "Infant_6to8In")
            End Set
        End Property

        Public Property Infant_9to11In() As Boolean
            Get
                Return Me._infant_9to11In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._infant_9to11In, value, "Infant_9to11In")
            End Set
        End Property

        Public Property Child_12to17In() As Boolean
            Get
                Return Me._child_12to17In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._child_12to17In, value, "Child_12to17In")
            End Set
        End Property

        Public Property Child_18to23In() As Boolean
            Get
                Return Me._child_18to23In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._child_18to23In, value, "Child_18to23In")
            End Set
        End Property

        Public Property Child_24to35In() As Boolean
            Get
                Return Me._child_24to35In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._child_24to35In, value, "Child_24to35In")
            End Set
        End Property

        Public Property Child_36to47In() As Boolean
            Get
                Return Me._child_36to47In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._child_36to47In, value, "Child_36to47In")
            End Set
        End Property

        Public Property Child_48to60In() As Boolean
            Get
                Return Me._child_48to60In
            End Get
            Set(ByVal value As Boolean)
                Me.SetBoundValue(Me._child_48to60In, value, "Child_48to60In")
            End Set
        End Property

        ''' <summary>
        ''' The amount the last assessment estimated; the assessment screen shows it as
        ''' CalculatedEstimatedAmt.
        ''' </summary>
        Public Property EstimatedAmt As Decimal?
        ''' <summary>
        ''' EstimatedPartCount is shown through EstimatePartCountString. This property and the rest
        ''' of this region are plain auto properties that never call SetBoundValue.
        ''' </summary>
        Public Property EstimatedPartCount As Integer?
        Public Property ProcessIn As Boolean
        Public Property EstimatedDt As DateTimeOffset?
        Public Property ProcessDt As DateTimeOffset?
        Public Property InsertStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As DateTime

#End Region

#Region " Dates as the server sent them "

        ''' <summary>
        ''' The translator keeps the server's form of each date here, beside the local form the
        ''' screens edit, so that an unchanged date goes back exactly as it came.
        ''' </summary>
        Public Property EstimatedDtAsSaved As DateTimeOffset?
        ''' <summary>
        ''' Each nullable date has a nullable copy, and each required date has a plain one, matching
        ''' the property it shadows.
        ''' </summary>
        Public Property ProcessDtAsSaved As DateTimeOffset?
        Public Property SeasonStartDtAsSaved As DateTimeOffset
        Public Property SeasonEndDtAsSaved As DateTimeOffset
        Public Property EstimatedDtDate As Date?
        Public Property ProcessDtDate As Date?
        Public Property SeasonStartDtDate As Date
        Public Property SeasonEndDtDate As Date

#End Region

#Region " Child lists "

        ''' <summary>
        ''' Each list is created with the object, so a new season never has a Nothing list. Removed
        ''' items go to the matching deleted list, not just out of the main list.
        ''' </summary>
        Public Property cFMGrowingSeasonCountyList As New ClientList(Of cFMGrowingSeasonCounty)
        Public Property cFMGrowingSeasonCountyDeletedList As New ClientList(Of cFMGrowingSeasonCounty)
        Public Property cFMAgencyGrowingSeasonHeaderList As New ClientList(Of cFMAgencyGrowingSeasonHeader)
        Public Property cFMAgencyGrowingSeasonHeaderDeletedList As New ClientList(Of cFMAgencyGrowingSeasonHeader)

        ''' <summary>
        ''' The headers the shipment screen shows for the user's agencies. The screen fills it; it is
        ''' never sent to the server.
        ''' </summary>
        Public Property FilteredFMHeaderList As New ClientList(Of cFMAgencyGrowingSeasonHeader)

#End Region

#Region " Other names of stored values "

        ''' <summary>
        ''' Writes through BooksPerBoxNr, so SetBoundValue receives "BooksPerBoxNr", not
        ''' "NumberofBooks". The same holds for the other aliases in this region.
        ''' </summary>
        Public Property NumberofBooks() As Integer
            Get
                Return Me.BooksPerBoxNr
            End Get
            Set(ByVal value As Integer)
                Me.BooksPerBoxNr = value
            End Set
        End Property

        Public Property NumberofChecks() As Integer
            Get
                Return Me.ChecksPerBookNr
            End Get
            Set(ByVal value As Integer)
                Me.ChecksPerBookNr = value
            End Set
        End Property

        Public Property PricePerCheck() As Decimal
            Get
                Return Me.PricePerCheckAmt
            End Get
            Set(ByVal value As Decimal)
                Me.PricePerCheckAmt = value
            End Set
        End Property

        ''' <summary>
        ''' True while Status is "D"; setting it writes "D", clearing it writes "A".
        ''' </summary>
        Public Property Deactivate() As Boolean
            Get
                ' Calling Equals on the literal means a Nothing Status gives False instead of
                ' throwing.
                Return "D".Equals(Me.Status)
            End Get
            Set(ByVal value As Boolean)
                ' Writes through the Status property, so the change goes through SetBoundValue
                ' like a direct Status write.
                Me.Status = If(value, "D", "A")
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the same stored EstimatedAmt, so the screen and the persisted value can
        ''' never differ.
        ''' </summary>
        Public Property CalculatedEstimatedAmt() As Decimal?
            Get
                Return Me.EstimatedAmt
            End Get
            Set(ByVal value As Decimal?)
                Me.EstimatedAmt = value
            End Set
        End Property

#End Region

#Region " Display values "

        ''' <summary>
        ''' The navigator's text: the season's start and end dates, or an empty text while a new
        ''' season has no start date yet.
        ''' </summary>
        Public ReadOnly Property GrowingSeason() As String
            Get
                ' Only the start date is tested. A season with a start date but no end date would
                ' still print the end as MinValue's date.
                If Me.SeasonStartDt.Equals(DateTimeOffset.MinValue) Then
                    Return String.Empty
                End If
                ' .DateTime takes the clock time as stored, with no conversion to local time. In a
                ' custom format the "/" is the current culture's date separator, so the output is
                ' not fixed to slashes.
                Return Me.SeasonStartDt.DateTime.ToString("MM/dd/yyyy") & " - " & Me.SeasonEndDt.DateTime.ToString("MM/dd/yyyy")
            End Get
        End Property

        ''' <summary>
        ''' True when any of the child age bands is included.
        ''' </summary>
        Public ReadOnly Property ChildIn() As Boolean
            Get
                ' OrElse stops at the first True band. The pregnancy, breastfeeding and infant
                ' flags do not count toward this result.
                Return Me.Child_12to17In OrElse Me.Child_18to23In OrElse Me.Child_24to35In _
                    OrElse Me.Child_36to47In OrElse Me.Child_48to60In
            End Get
        End Property

        Public ReadOnly Property EstimateDtString() As String
            Get
                ' Empty text when no estimate has been made, so the screen shows a blank instead
                ' of a default date.
                If Me.EstimatedDt.HasValue Then
                    ' .Date takes the date in the value's own offset, not in local time.
                    ' ToShortDateString then formats it by the current culture, unlike the fixed
                    ' pattern in GrowingSeason.
                    Return Me.EstimatedDt.Value.Date.ToShortDateString()
                End If
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ProcessDtString() As String
            Get
                ' As with EstimateDtString, a missing process date gives empty text, and a present
                ' one gives its date in its own offset, in the culture's short form.
                If Me.ProcessDt.HasValue Then
                    Return Me.ProcessDt.Value.Date.ToShortDateString()
                End If
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property EstimatePartCountString() As String
            Get
                If Me.EstimatedPartCount.HasValue Then
                    ' For example, 1234567 gives "1,234,567" and 0 gives "0", because the last
                    ' digit is a 0 placeholder. -1234 gives "-1,234". The group separator follows
                    ' the current culture.
                    Return Me.EstimatedPartCount.Value.ToString("###,###,##0")
                End If
                Return String.Empty
            End Get
        End Property

#End Region

    End Class

End Namespace
