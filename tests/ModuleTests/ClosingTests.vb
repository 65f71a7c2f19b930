' Leaving Growing Season Detail with unsaved edits: Close asks to save, picking a screen from the
' menu hands the edits to the next screen (Eligibility Assessment), and leaving the host stays put when the screen says no.
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

Public Class ClosingTests
    Implements IDisposable

    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._shell.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the screen from the menu and types the books per box of this year's season.
    ''' </summary>
    Private Function EditBooks(ByVal books As String) As GrowingSeasonDetailView
        ' Each call opens the screen through the host's menu path and moves to this year's season,
        ' so the typed value edits the same season that StoredBooks reads back from the server.
        Dim view As GrowingSeasonDetailView = TestHost.OpenScreen(Of GrowingSeasonDetailView)(Me._shell, "Growing Season Detail")
        TestHost.Click(view, "Next >")
        TestHost.Click(view, "Edit")
        GrowingSeasonDetailTests.Type(view, "txtNoofBooks", books)
        Return view
    End Function

    Private Function StoredBooks() As Integer
        ' Reads the server's copy, not the screen, so it changes only after a save; the seed holds
        ' 10 books per box.
        Return GrowingSeasonDetailTests.Server(Me._shell)(1).BooksPerBoxNr
    End Function

    <Fact()>
    Public Sub CloseAsksToSaveAndPickingAScreenKeepsTheEdits()
        Me.EditBooks("12")
        Dim picked As EligibilityAssessmentView = TestHost.OpenScreen(Of EligibilityAssessmentView)(Me._shell, "Eligibility Assessment")
        ' The 12 reaches the next screen unsaved, because picking a screen from the menu hands the
        ' pending edits on instead of discarding them.
        Assert.Equal(12, picked.CurrentBoundItem.BooksPerBoxNr)

        Using dialogs As New Dialogs("Cancel")
            ' Cancel keeps the screen open, so CloseScreen returns False after exactly one Save
            ' Confirmation.
            Assert.False(Me._shell.CloseScreen())
            Assert.Equal(New String() {"Save Confirmation"}, dialogs.Captions.ToArray())
        End Using
        Assert.Same(picked, Me._shell.OpenView)
        Using dialogs As New Dialogs("No")
            Assert.True(Me._shell.CloseScreen())
        End Using
        Assert.Null(Me._shell.OpenView)
        ' Answering No closes the screen but drops the 12, so the server still holds the seed's
        ' 10.
        Assert.Equal(10, Me.StoredBooks())

        Me.EditBooks("13")
        Using dialogs As New Dialogs("Yes")
            Assert.True(Me._shell.CloseScreen())
        End Using
        Assert.Null(Me._shell.OpenView)
        Assert.Equal(13, Me.StoredBooks())
    End Sub

    <Fact()>
    Public Sub TheScreenStaysWhileItSaysNo()
        Dim view As GrowingSeasonDetailView = Me.EditBooks("14")
        Using dialogs As New Dialogs("Cancel")
            ' Closing the host fires "CloseYourView", and the screen's Cancel sets e.Cancel. Pump
            ' lets the queued close run before the asserts.
            Me._shell.Close()
            TestHost.Pump()
        End Using
        Assert.False(Me._shell.IsDisposed)
        Assert.Same(view, Me._shell.OpenView)

        GrowingSeasonDetailTests.Type(view, "txtNoofBooks", "0")
        Using dialogs As New Dialogs("OK", "Yes", "OK")
            ' With zero books the save fails, so the screen refuses to close. OpenScreen therefore
            ' returns False without opening anything, and so does CloseScreen.
            Assert.False(Me._shell.OpenScreen("Growing Season Detail"))
            Assert.False(Me._shell.CloseScreen())
            Assert.Equal(New String() {"Information", "Save Confirmation", "Information"}, dialogs.Captions.ToArray())
        End Using
        Assert.Same(view, Me._shell.OpenView)

        Using dialogs As New Dialogs("No")
            Me._shell.Close()
            TestHost.Pump()
        End Using
        Assert.True(Me._shell.IsDisposed)
        ' Neither 14 nor 0 was ever saved.
        Assert.Equal(10, Me.StoredBooks())
    End Sub

End Class
