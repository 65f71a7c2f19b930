' Stand-in for the host's TALMEBEX.LoginController (ILoginService, LoginService): the signed-in user, read from Data\Settings.xml.
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.LoginController.Interface.BusinessEntities
Imports TALMEBEX.LoginController.Interface.Services

Namespace TALMEBEX.LoginController.Interface.BusinessEntities

    ''' <summary>
    ''' The signed-in user's application settings.
    ''' </summary>
    Public Class cUserApplicationSetting
        ''' <summary>The user's own local agency.</summary>
        Public Property LAID As Guid
    End Class

End Namespace

Namespace TALMEBEX.LoginController.Interface.Services

    ''' <summary>
    ''' Who is signed in.
    ''' </summary>
    Public Interface ILoginService
        Function GetUserNames() As Dictionary(Of Guid, String)
        Function GetStfpID() As Guid
        Function GetSessionID() As Guid
        Function GetUserApplicationSetting() As cUserApplicationSetting
    End Interface

End Namespace

Namespace TALMEBEX.LoginController.Services

    ''' <summary>
    ''' The signed-in user and the staff names, from the settings file.
    ''' </summary>
    Public Class LoginService
        Implements ILoginService

        Private ReadOnly _settings As XElement

        Public Sub New()
            Me._settings = DataFiles.Load("Settings.xml").Root
        End Sub

        ''' <summary>
        ''' The staff names by staff id.
        ''' </summary>
        Public Function GetUserNames() As Dictionary(Of Guid, String) Implements ILoginService.GetUserNames
            Dim result As New Dictionary(Of Guid, String)
            For Each user As XElement In Me._settings.Element("UserNames").Elements("UserName")
                result.Add(CType(user.Attribute("StfpID"), Guid), CStr(user.Attribute("Name")))
            Next
            Return result
        End Function

        ''' <summary>
        ''' The signed-in user's staff id.
        ''' </summary>
        Public Function GetStfpID() As Guid Implements ILoginService.GetStfpID
            Return CType(Me._settings.Element("User").Attribute("StfpID"), Guid)
        End Function

        ''' <summary>
        ''' The session id.
        ''' </summary>
        Public Function GetSessionID() As Guid Implements ILoginService.GetSessionID
            Return CType(Me._settings.Element("User").Attribute("SessionID"), Guid)
        End Function

        ''' <summary>
        ''' The signed-in user's settings (own local agency).
        ''' </summary>
        Public Function GetUserApplicationSetting() As cUserApplicationSetting Implements ILoginService.GetUserApplicationSetting
            Return New cUserApplicationSetting With {.LAID = CType(Me._settings.Element("User").Attribute("LAID"), Guid)}
        End Function

    End Class

End Namespace
