' Stand-in for the host's TALMEBEX.LAClinicCountiesController (ILocalAgencyService, cLocalAgency): the local agencies of
' Data\ServerSeed.xml (the ones the stand-in server holds) and the signed-in user's agencies of Data\Settings.xml.
Imports System.Linq
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.Services

Namespace TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities

    ''' <summary>
    ''' One local agency.
    ''' </summary>
    Public Class cLocalAgency
        Public Property ID As Guid
        Public Property FFLocalAgencyID As Short
        ''' <summary>Number and name, e.g. "01 - North Valley WIC".</summary>
        Public Property LocalAgency_FFID_Name As String
    End Class

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Interface.Services

    ''' <summary>
    ''' The local agencies.
    ''' </summary>
    Public Interface ILocalAgencyService
        Function GetLocalAgencies(ByVal activeOnly As Boolean, Optional ByVal second As Boolean = False) As ClientList(Of cLocalAgency)
        Function GetMyLocalAgencies(ByVal activeOnly As Boolean) As ClientList(Of cLocalAgency)
        Function GetLocalAgencyByID(ByVal id As Guid) As cLocalAgency
    End Interface

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.Services

    ''' <summary>
    ''' The local agencies of the server's seed (all active); the user's own ones from the settings file.
    ''' </summary>
    Public Class LocalAgencyService
        Implements ILocalAgencyService

        Private ReadOnly _agencies As New List(Of XElement)
        Private ReadOnly _myAgencyIDs As New List(Of Guid)

        Public Sub New()
            Me._agencies.AddRange(DataFiles.Load("ServerSeed.xml").Root.Element("LocalAgencies").Elements("LocalAgency"))
            For Each agency As XElement In DataFiles.Load("Settings.xml").Root.Element("User").Elements("MyLocalAgency")
                Me._myAgencyIDs.Add(CType(agency.Attribute("ID"), Guid))
            Next
        End Sub

        ''' <summary>
        ''' Every local agency.
        ''' </summary>
        Public Function GetLocalAgencies(ByVal activeOnly As Boolean, Optional ByVal second As Boolean = False) As ClientList(Of cLocalAgency) Implements ILocalAgencyService.GetLocalAgencies
            Return New ClientList(Of cLocalAgency)(Me._agencies.Select(Function(a) NewAgency(a)))
        End Function

        ''' <summary>
        ''' The signed-in user's local agencies.
        ''' </summary>
        Public Function GetMyLocalAgencies(ByVal activeOnly As Boolean) As ClientList(Of cLocalAgency) Implements ILocalAgencyService.GetMyLocalAgencies
            Return New ClientList(Of cLocalAgency)(Me.GetLocalAgencies(activeOnly).Where(Function(a) Me._myAgencyIDs.Contains(a.ID)))
        End Function

        ''' <summary>
        ''' One local agency, or Nothing.
        ''' </summary>
        Public Function GetLocalAgencyByID(ByVal id As Guid) As cLocalAgency Implements ILocalAgencyService.GetLocalAgencyByID
            Return Me.GetLocalAgencies(False).FirstOrDefault(Function(a) a.ID.Equals(id))
        End Function

        Private Shared Function NewAgency(ByVal agency As XElement) As cLocalAgency
            Dim number As Short = CShort(CInt(agency.Attribute("FFLocalAgencyID")))
            Return New cLocalAgency With {
                .ID = CType(agency.Attribute("ID"), Guid),
                .FFLocalAgencyID = number,
                .LocalAgency_FFID_Name = number.ToString("00") & " - " & CStr(agency.Attribute("Name"))}
        End Function

    End Class

End Namespace
