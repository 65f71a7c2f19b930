' Stand-in for the host's TALMEBEX.SecurityController (ISecurityService, Level): unit permissions and levels read from Data\Settings.xml.
Imports System.Linq
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services

Namespace TALMEBEX.SecurityController.Interface.Services

    ''' <summary>
    ''' How far a user's rights reach.
    ''' </summary>
    Public Enum Level
        State
        County
        Local
    End Enum

    ''' <summary>
    ''' The signed-in user's rights per unit (screen).
    ''' </summary>
    Public Interface ISecurityService
        Function GetUnitPermission(ByVal viewName As String, Optional ByVal LAID As Nullable(Of Guid) = Nothing) As IUnitAccess
        Function GetViewPermissionLevel(ByVal unitName As String) As Level
        Function GetUpdatePermissionLevel(ByVal unitName As String) As Level
    End Interface

End Namespace

Namespace TALMEBEX.SecurityController.Services

    ''' <summary>
    ''' The unit permissions of the settings file. A unit it does not list has no rights and the Local level.
    ''' </summary>
    Public Class SecurityService
        Implements ISecurityService

#Region "Private Types"
        ''' <summary>The rights on one unit.</summary>
        Private Class UnitAccess
            Implements IUnitAccess

            Private ReadOnly _unit As XElement

            Public Sub New(ByVal unit As XElement)
                Me._unit = unit
            End Sub

            Public ReadOnly Property CanAdd As Boolean Implements IUnitAccess.CanAdd
                Get
                    Return Me._unit IsNot Nothing AndAlso CBool(Me._unit.Attribute("CanAdd"))
                End Get
            End Property

            Public ReadOnly Property CanEdit As Boolean Implements IUnitAccess.CanEdit
                Get
                    Return Me._unit IsNot Nothing AndAlso CBool(Me._unit.Attribute("CanEdit"))
                End Get
            End Property

            Public ReadOnly Property CanDelete As Boolean Implements IUnitAccess.CanDelete
                Get
                    Return Me._unit IsNot Nothing AndAlso CBool(Me._unit.Attribute("CanDelete"))
                End Get
            End Property
        End Class
#End Region

        Private ReadOnly _units As XElement

        Public Sub New()
            Me._units = DataFiles.Load("Settings.xml").Root.Element("Units")
        End Sub

        ''' <summary>
        ''' The rights on a unit (the same for every local agency).
        ''' </summary>
        Public Function GetUnitPermission(ByVal viewName As String, Optional ByVal LAID As Nullable(Of Guid) = Nothing) As IUnitAccess Implements ISecurityService.GetUnitPermission
            Return New UnitAccess(Me.FindUnit(viewName))
        End Function

        Public Function GetViewPermissionLevel(ByVal unitName As String) As Level Implements ISecurityService.GetViewPermissionLevel
            Return Me.LevelOf(unitName, "ViewLevel")
        End Function

        Public Function GetUpdatePermissionLevel(ByVal unitName As String) As Level Implements ISecurityService.GetUpdatePermissionLevel
            Return Me.LevelOf(unitName, "UpdateLevel")
        End Function

        Private Function FindUnit(ByVal unitName As String) As XElement
            Return Me._units.Elements("Unit").FirstOrDefault(Function(u) CStr(u.Attribute("Name")) = unitName)
        End Function

        Private Function LevelOf(ByVal unitName As String, ByVal attributeName As String) As Level
            Dim unit As XElement = Me.FindUnit(unitName)
            If unit Is Nothing Then
                Return Level.Local
            End If
            Return CType([Enum].Parse(GetType(Level), CStr(unit.Attribute(attributeName))), Level)
        End Function

    End Class

End Namespace
