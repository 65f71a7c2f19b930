' Stand-in for the host's TALMEBEX.CodeController (ICodeService, cCodeType, CODETYPE): code lists read from Data\Settings.xml.
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services

Namespace TALMEBEX.CodeController.Interface.BusinessEntities

    ''' <summary>
    ''' The code types (their number is what GetCodeList takes).
    ''' </summary>
    Public Enum CODETYPE
        FarmersMarketDistributionType = 1
    End Enum

    ''' <summary>
    ''' One code list.
    ''' </summary>
    Public Class cCodeType
        Public Property cCodeList As New ClientList(Of cCodeItem)
    End Class

    ''' <summary>
    ''' One code: its value and its description.
    ''' </summary>
    Public Class cCodeItem
        Public Property AssignedCd As String
        Public Property LongDc As String
    End Class

End Namespace

Namespace TALMEBEX.CodeController.Interface.Services

    ''' <summary>
    ''' Code lists by code type.
    ''' </summary>
    Public Interface ICodeService
        Function GetCodeList(ByVal codeType As Integer, ByVal activeOnly As Boolean) As cCodeType
    End Interface

End Namespace

Namespace TALMEBEX.CodeController.Services

    ''' <summary>
    ''' The code lists of the settings file (all codes are active).
    ''' </summary>
    Public Class CodeService
        Implements ICodeService

        Private ReadOnly _codeTypes As XElement

        Public Sub New()
            Me._codeTypes = DataFiles.Load("Settings.xml").Root.Element("CodeTypes")
        End Sub

        ''' <summary>
        ''' The codes of a CODETYPE.
        ''' </summary>
        Public Function GetCodeList(ByVal codeType As Integer, ByVal activeOnly As Boolean) As cCodeType Implements ICodeService.GetCodeList
            Dim name As String = [Enum].GetName(GetType(CODETYPE), codeType)
            Dim result As New cCodeType
            For Each codeTypeElement As XElement In Me._codeTypes.Elements("CodeType")
                If CStr(codeTypeElement.Attribute("Name")) = name Then
                    For Each code As XElement In codeTypeElement.Elements("Code")
                        result.cCodeList.Add(New cCodeItem With {.AssignedCd = CStr(code.Attribute("AssignedCd")), .LongDc = CStr(code.Attribute("LongDc"))})
                    Next
                End If
            Next
            Return result
        End Function

    End Class

End Namespace
