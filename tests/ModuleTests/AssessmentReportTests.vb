' The assessment report as it reaches the default printer (the stand-in PDF printer, set up by
' stubs/printer.sh): from the Eligibility Assessment screen's Print Assessment and from the
' "FMAssessment" topic. The expected totals come from stubs/Services/Data/ServerSeed.xml.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities

Public Class AssessmentReportTests
    Implements IDisposable

    Private ReadOnly _shell As Shell.ShellForm = TestHost.StartShell()
    Private ReadOnly _started As DateTime = DateTime.Now

    ''' <summary>
    ''' The text of the report printed since the test started (the newest finished PDF under ~/PDF
    ''' holding the report's title), with its runs of blanks made single.
    ''' </summary>
    Private Function PrintedReport() As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        For attempt As Integer = 1 To 120
            If Directory.Exists(folder) Then
                For Each file As FileInfo In New DirectoryInfo(folder).GetFiles("*.pdf").OrderByDescending(Function(f) f.LastWriteTime)
                    If file.LastWriteTime >= Me._started.AddSeconds(-1) AndAlso file.LastWriteTime < DateTime.Now.AddSeconds(-1) Then
                        Dim text As String = PdfText(file.FullName)
                        If text.Contains("Market Assessment") Then
                            Return Regex.Replace(text, "[ \t]+", " ")
                        End If
                    End If
                Next
            End If
            Threading.Thread.Sleep(500)
        Next
        Throw New Xunit.Sdk.XunitException("No report was printed.")
    End Function

    Private Shared Function PdfText(ByVal file As String) As String
        Dim start As New ProcessStartInfo("pdftotext", "-layout """ & file & """ -")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Using pdftotext As Process = Process.Start(start)
            Dim text As String = pdftotext.StandardOutput.ReadToEnd()
            pdftotext.WaitForExit()
            Return text
        End Using
    End Function

    <Fact()>
    Public Sub PrintAssessmentSavesThePendingCountiesAndPrintsTheirTotals()
        Dim view As EligibilityAssessmentView = TestHost.OpenScreen(Of EligibilityAssessmentView)(Me._shell, "Eligibility Assessment")
        TestHost.Button(view, "Next >").PerformClick()
        TestHost.Button(view, "Edit").PerformClick()
        ' Elkhorn (county 5) is dropped; Pregnant, Breastfeeding and the children 24-60 months stay.
        TestHost.Find(Of CheckedListBox)(view, "chkCounties").SetItemChecked(4, False)
        Using dialogs As New Dialogs("Yes")
            TestHost.Find(Of Button)(view, "btnPrintAssessment").PerformClick()
            Assert.Equal(New String() {"Save Confirmation"}, dialogs.Captions)
        End Using
        Dim server As ISystemAdminClinicService = Me._shell.RootWorkItem.Services.Get(Of ISystemAdminClinicService)(True)
        Assert.Equal(3, server.GetFMGrowingSeason("ZZ").FMGrowingSeasonList(1).FMGrowingSeasonCountyList.Length)

        ' County rows: Preg BF NotBF Child 48-60, 36-47, 24-35, 18-23, 12-17, Infant 9-11, 6-8, Total.
        Dim report As String = Me.PrintedReport()
        Assert.Contains("Preg BF Not BF", report)
        Assert.Contains("Ashford Total 20 11 0 21 23 23 0 0 0 0 98", report)
        Assert.Contains("Bellmont Total 9 5 0 10 11 11 0 0 0 0 46", report)
        Assert.Contains("Cedar Total 22 13 0 21 22 24 0 0 0 0 102", report)
        Assert.Contains(" 6 51 29 0 52 56 58 0 0 0 0 246", report)
        Assert.Contains("Cedar River WIC 102", report)
        Assert.Contains("Elkhorn Family Health 19", report)
        Assert.Contains("North Valley WIC 125", report)
        Assert.DoesNotContain("Elkhorn Total", report)
    End Sub

    <Fact()>
    Public Sub TheFMAssessmentTopicOpensTheReportThatPrintsTheSeasonsTotals()
        Dim view As EligibilityAssessmentView = TestHost.OpenScreen(Of EligibilityAssessmentView)(Me._shell, "Eligibility Assessment")
        TestHost.Button(view, "Next >").PerformClick()
        ' As EligibilityAssessmentViewPresenter.PrintFMAssessment raises it, with the season shown.
        Me._shell.RootWorkItem.EventTopics("FMAssessment").Fire(view, New EventArgs(Of cFMGrowingSeason)(view.CurrentBoundItem), Nothing, PublicationScope.Global)
        TestHost.Pump()
        Assert.IsType(Of FMAssessment)(Me._shell.OpenView)

        ' County rows: Pregnant Bf NotBf Child I 6 to 8, I 9 to 12, Total; the agencies per county.
        Dim report As String = Me.PrintedReport()
        Assert.Contains("Ashford Total 20 11 0 67 0 0 98", report)
        Assert.Contains("Bellmont Total 9 5 0 32 0 0 46", report)
        Assert.Contains("Cedar Total 22 13 0 67 0 0 102", report)
        Assert.Contains("Elkhorn Total 16 10 0 49 0 0 75", report)
        Assert.Contains("State Total 8 67 39 0 215 0 0 321", report)
        Assert.Contains("North Valley WIC 98", report)
        Assert.Contains("North Valley WIC 27", report)
        Assert.Contains("Elkhorn Family Health 75", report)
        Assert.Equal(1, Regex.Matches(report, "Bellmont Bellmont 5 3 0 19 0 0 27").Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._shell.Dispose()
    End Sub

End Class
