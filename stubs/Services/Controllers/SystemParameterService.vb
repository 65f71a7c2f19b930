' Stand-in for the host's TALMEBEX.SystemParameterController (ISystemParameterService, cSystemParameter): system parameters read from Data\Settings.xml.
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services

Namespace TALMEBEX.SystemParameterController.Interface.BusinessEntities

    ''' <summary>
    ''' One system parameter.
    ''' </summary>
    Public Class cSystemParameter
        Public Property CharacterValue As String
        Public Property IntegerValue As Integer?
    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.Services

    ''' <summary>
    ''' System parameters by name.
    ''' </summary>
    Public Interface ISystemParameterService
        Function GetSystemParameter(ByVal name As String) As cSystemParameter
    End Interface

End Namespace

Namespace TALMEBEX.SystemParameterController.Services

    ''' <summary>
    ''' The system parameters of the settings file.
    ''' </summary>
    Public Class SystemParameterService
        Implements ISystemParameterService

        Private ReadOnly _parameters As New Dictionary(Of String, XElement)

        Public Sub New()
            For Each parameter As XElement In DataFiles.Load("Settings.xml").Root.Element("SystemParameters").Elements("SystemParameter")
                Me._parameters.Add(CStr(parameter.Attribute("Name")), parameter)
            Next
        End Sub

        ''' <summary>
        ''' The named parameter.
        ''' </summary>
        Public Function GetSystemParameter(ByVal name As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
            Dim parameter As XElement = Me._parameters(name)
            Return New cSystemParameter With {.CharacterValue = CStr(parameter.Attribute("CharacterValue")), .IntegerValue = CType(parameter.Attribute("IntegerValue"), Integer?)}
        End Function

    End Class

End Namespace
