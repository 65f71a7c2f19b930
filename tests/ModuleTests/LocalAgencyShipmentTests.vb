' Local Agency Shipments as a user works it from the host: this year's season and an agency, Edit,
' Add Row typed into the grid, the row checks, Remove Row, Save, and the agencies each permission level offers.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

''' <summary>
''' xUnit makes a new instance for each test, so each one starts its own shell. Dispose closes it.
''' </summary>
Public Class LocalAgencyShipmentTests
    Implements IDisposable

    ''' <summary>
    ''' Held as text because rows are typed as "MM/dd/" &amp; Year.
    ''' </summary>
    Private Shared ReadOnly Year As String = DateTime.Today.Year.ToString()

    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()
    ''' <summary>
    ''' Set by Open and replaced on each Reopen, so a reference held across Reopen points at a
    ''' closed view.
    ''' </summary>
    Private _view As LocalAgencyShipmentView

#Region " Helpers "

    ''' <summary>
    ''' Opens the screen, moves to this year's season and picks the agency in its combo box.
    ''' </summary>
    Private Sub Open(Optional ByVal agency As String = Nothing)
        ' Each open presses Next once, moving from last year's season to this year's before any
        ' agency is picked.
        Me._view = TestHost.OpenScreen(Of LocalAgencyShipmentView)(Me._shell, "Local Agency Shipments")
        TestHost.Click(Me._view, "Next >")
        ' Without an agency the combo keeps whatever the screen selected, which lets the level
        ' test read the full list.
        If agency IsNot Nothing Then
            Me.Pick(agency)
        End If
    End Sub

    Private Sub Pick(ByVal agency As String)
        Dim combo As ComboBox = TestHost.Find(Of ComboBox)(Me._view, "cboLocalAgency")
        ' Focus first so the selection change runs as it does for a user. FindStringExact returns
        ' -1 when no item matches, which clears the selection.
        combo.Focus()
        combo.SelectedIndex = combo.FindStringExact(agency)
        TestHost.Pump()
    End Sub

    Private Sub Reopen(ByVal agency As String)
        ' Closing and reopening reloads the rows from the server, so the later assertions check
        ' what the save stored.
        Assert.True(Me._shell.CloseScreen())
        Me.Open(agency)
    End Sub

    Private ReadOnly Property Grid() As DataGridView
        Get
            Return TestHost.Find(Of DataGridView)(Me._view, "grdShipment")
        End Get
    End Property

    ''' <summary>
    ''' Clicks into the row's cells from the first, types each value given (or picks it from the Type
    ''' list) and finally clicks into End #, so the last value is committed.
    ''' </summary>
    Private Sub Type(ByVal row As Integer, ByVal ParamArray values As String())
        ' Runs one step past the last value. With 4 values, columns 0 to 3 are typed and the fifth
        ' step only moves to column 4 (End #), which commits column 3. With 1 value, step 2 moves
        ' from column 0 to column 4.
        For column As Integer = 0 To values.Length
            Me.Grid.Focus()
            ' EditingControl is used right after the move, so this relies on the grid entering
            ' edit mode as soon as a cell becomes current.
            Me.Grid.CurrentCell = Me.Grid(If(column < values.Length, column, 4), row)
            TestHost.Pump()
            ' A Nothing value visits the cell without typing, so its earlier content stays.
            If column < values.Length AndAlso values(column) IsNot Nothing Then
                If TypeOf Me.Grid.EditingControl Is ComboBox Then
                    ' The Type column edits through a combo box, so its value is selected rather
                    ' than typed.
                    CType(Me.Grid.EditingControl, ComboBox).SelectedItem = values(column)
                Else
                    Me.Grid.EditingControl.Text = values(column)
                End If
            End If
        Next
    End Sub

    Private Sub AddRow(ByVal ParamArray values As String())
        ' Add Row makes the new row current, and its index decides which row gets the values.
        TestHost.Click(Me._view, "Add Row")
        Me.Type(Me.Grid.CurrentCell.RowIndex, values)
    End Sub

    ''' <summary>
    ''' Start # and End # of the grid's rows, e.g. "5001-5010".
    ''' </summary>
    Private Function Coupons() As List(Of String)
        Dim result As New List(Of String)
        For Each row As DataGridViewRow In Me.Grid.Rows
            ' Columns 3 and 4 are Start # and End #. Empty cells give just "-".
            result.Add(String.Format("{0}-{1}", row.Cells(3).Value, row.Cells(4).Value))
        Next
        Return result
    End Function

    Private Function Messages() As List(Of String)
        Return Me._shell.Messages.Items.Cast(Of String)().ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._shell.Dispose()
    End Sub

#End Region

    <Fact()>
    Public Sub AddedRowIsSavedWithItsEndCouponAndCountsAsShipped()
        ' Elkhorn Family Health has no shipments yet, so its grid starts with no current cell.
        Me.Open("03 - Elkhorn Family Health")
        ' Elkhorn starts with no rows, so only the estimate label has content.
        Assert.Equal("[9 Boxes and 4 Books]", TestHost.Find(Of Control)(Me._view, "lblEstimatedMsg").Text)
        Assert.Empty(Me.Coupons())
        TestHost.Click(Me._view, "Edit")
        TestHost.Click(Me._view, "Add Row")
        Assert.True(Me.Grid.IsCurrentCellInEditMode)
        Assert.Equal(0, Me.Grid.CurrentCell.ColumnIndex)
        ' Quantity 2 of BOOK from 3001 fills End # as 3010, and the shipped label reads 0 boxes
        ' and 2 books.
        Me.Type(0, "06/12/" & Year, "2", "BOOK", "3001")
        Assert.Empty(Me.Messages())
        Assert.Equal("[0 Boxes and 2 Books]", TestHost.Find(Of Control)(Me._view, "lblShippedMsg").Text)

        Me._shell.SaveScreen()
        TestHost.Pump()
        ' The shipped value shows 2 after the save and again after a reload.
        Assert.Equal("2", TestHost.Find(Of Control)(Me._view, "lblShippedValue").Text)
        Me.Reopen("03 - Elkhorn Family Health")
        Assert.Equal({"3001-3010"}, Me.Coupons())
        Assert.Equal("2", TestHost.Find(Of Control)(Me._view, "lblShippedValue").Text)
    End Sub

    <Fact()>
    Public Sub RowChecksShowTheirMessagesAndBlockSaveUntilMended()
        Me.Open("01 - North Valley WIC")
        TestHost.Click(Me._view, "Edit")
        TestHost.Click(Me._view, "Add Row")
        ' A new blank row at once reports its empty Quantity and Type.
        Assert.Contains("Quantity is required.", Me.Messages())
        Assert.Contains("Type is required.", Me.Messages())

        ' 30 days before the 1 June start is still too early, and 1400 falls in the row 1001-1500.
        Me.Type(1, "05/02/" & Year, "1", "BOX", "1400")
        Assert.Equal({"Record Date must be later than 30 days before the Season Start Date.",
                      "The coupon numbers overlap the coupon numbers of another shipment."}, Me.Messages())
        ' While any row message stands, Save shows one Information box, answered OK.
        Using dialogs As New Dialogs("OK")
            Me._shell.SaveScreen()
            Assert.Equal({"Information"}, dialogs.Captions)
        End Using

        ' Quantity and Type are skipped and keep BOX and 1. Start 9001 clears the overlap, but 31
        ' October is not before the season end.
        Me.Type(1, "10/31/" & Year, Nothing, Nothing, "9001")
        Assert.Equal({"Record Date must be before the Season End Date."}, Me.Messages())
        ' One value retypes only the date; the loop still steps to End # to commit it.
        Me.Type(1, "05/03/" & Year)
        Assert.Empty(Me.Messages())
        Me._shell.SaveScreen()
        Me.Reopen("01 - North Valley WIC")
        ' The mended row saved as 9001-9050 next to the existing 1001-1500.
        Assert.Equal({"1001-1500", "9001-9050"}, Me.Coupons())
    End Sub

    <Fact()>
    Public Sub RemoveRowAsksFirstAndSaveDeletesTheRow()
        Me.Open("02 - Cedar River WIC")
        TestHost.Click(Me._view, "Edit")
        Me.Grid.Focus()
        ' Row index 1 is the 2001-2250 shipment, the second row in the listed order.
        Me.Grid.CurrentCell = Me.Grid(0, 1)
        ' Answering No leaves both rows. The same click answered Yes removes the row, and the save
        ' then deletes it on the server.
        Using dialogs As New Dialogs("No")
            TestHost.Click(Me._view, "Remove Row")
            Assert.Equal({"Delete Confirmation"}, dialogs.Captions)
        End Using
        Assert.Equal({"2251-2260", "2001-2250"}, Me.Coupons())

        Using dialogs As New Dialogs("Yes")
            TestHost.Click(Me._view, "Remove Row")
        End Using
        Assert.Equal({"2251-2260"}, Me.Coupons())
        ' With the row gone the shipped value drops to 2, from the remaining 2251-2260 row.
        Assert.Equal("2", TestHost.Find(Of Control)(Me._view, "lblShippedValue").Text)
        Me._shell.SaveScreen()
        Me.Reopen("02 - Cedar River WIC")
        Assert.Equal({"2251-2260"}, Me.Coupons())
    End Sub

    <Fact()>
    Public Sub WarningAndRowsFollowTheChosenAgencyAndSeason()
        ' The header is edited on the server's own dataset and flagged changed before saving, so
        ' the screen opens with 60 assigned books for Cedar River.
        Dim server As ISystemAdminClinicService = Me._shell.RootWorkItem.Services.Get(Of ISystemAdminClinicService)(True)
        Dim data As FMGrowingSeasonDatasetEntity = server.GetFMGrowingSeason("ZZ")
        For Each season As FMGrowingSeason In data.FMGrowingSeasonList
            For Each header As FMAgencyGrowingSeasonHeader In season.FMAgencyGrowingSeasonHeaderList
                If header.ID = New Guid("30000000-0000-0000-0000-000000000022") Then
                    header.AssignedBooksNr = 60
                    header.isChanged = True
                End If
            Next
        Next
        server.SaveFMGrowingSeason(data, "ZZ")

        Me.Open("02 - Cedar River WIC")
        ' 60 assigned books display as 6 boxes and 0 books, and the warning label shows.
        Assert.Equal("[6 Boxes and 0 Books]", TestHost.Find(Of Control)(Me._view, "lblAssignedMsg").Text)
        Assert.True(TestHost.Find(Of Control)(Me._view, "lblMessage").Visible)
        TestHost.Click(Me._view, "Edit")
        Me.AddRow("06/15/" & Year, "1", "BOX", "5001")
        ' Adding one box lifts the shipped value from 2 to 62, and the warning hides.
        Assert.Equal("62", TestHost.Find(Of Control)(Me._view, "lblShippedValue").Text)
        Assert.False(TestHost.Find(Of Control)(Me._view, "lblMessage").Visible)

        ' From the third row to last year's one row of Cedar River, and back to North Valley's one row.
        TestHost.Click(Me._view, "< Previous")
        Assert.Equal({"2001-2400"}, Me.Coupons())
        TestHost.Click(Me._view, "Next >")
        ' The new third row is made current before the agency changes.
        Me.Grid.CurrentCell = Me.Grid(0, 2)
        Me.Pick("01 - North Valley WIC")
        Assert.Equal({"1001-1500"}, Me.Coupons())
    End Sub

    <Fact()>
    Public Sub AgenciesOfferedFollowTheViewAndUpdateLevels()
        Dim security As New LevelSecurity()
        Me._shell.RootWorkItem.Services.Add(Of ISecurityService)(security)
        ' Each case is the view level, the update level, and the expected agency names joined with
        ' "|". An empty string means the combo offers none.
        Dim cases As New List(Of Object()) From {
            New Object() {Level.State, Level.Local, "01 - North Valley WIC|02 - Cedar River WIC|03 - Elkhorn Family Health"},
            New Object() {Level.County, Level.Local, "01 - North Valley WIC|03 - Elkhorn Family Health"},
            New Object() {Level.Local, Level.County, "01 - North Valley WIC"},
            New Object() {Level.Local, Level.State, "01 - North Valley WIC|03 - Elkhorn Family Health"},
            New Object() {Level.Local, Level.Local, ""}}
        For Each item As Object() In cases
            security.ViewLevel = CType(item(0), Level)
            security.UpdateLevel = CType(item(1), Level)
            ' No agency is picked, so the combo's whole list is read.
            Me.Open()
            Dim combo As ComboBox = TestHost.Find(Of ComboBox)(Me._view, "cboLocalAgency")
            Dim names As New List(Of String)
            For Each agency As Object In combo.Items
                names.Add(combo.GetItemText(agency))
            Next
            Assert.Equal(CStr(item(2)), String.Join("|", names))
            ' Closing before the next case makes the next Open build a fresh view that reads the
            ' new levels.
            Assert.True(Me._shell.CloseScreen())
        Next
    End Sub

End Class
