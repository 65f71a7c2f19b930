' Stand-in for the host's TALMEBEX.ErrorMessageController (IErrorMessageService, cErrorMessage): message texts read from Data\ErrorMessages.xml.
Imports System.Xml.Linq
Imports TALMEBEX.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services

Namespace TALMEBEX.ErrorMessageController.Interface.BusinessEntities

    ''' <summary>
    ''' One message shown to the user.
    ''' </summary>
    Public Class cErrorMessage
        ''' <summary>The text; callers fill its {0}/{1} placeholders in place.</summary>
        Public Property PublicErrorDc As String
    End Class

End Namespace

Namespace TALMEBEX.ErrorMessageController.Interface.Services

    ''' <summary>
    ''' Message texts by number.
    ''' </summary>
    Public Interface IErrorMessageService
        Function GetErrorMessage(ByVal id As Integer) As cErrorMessage
    End Interface

End Namespace

Namespace TALMEBEX.ErrorMessageController.Services

    ''' <summary>
    ''' The message texts of the error message file.
    ''' </summary>
    Public Class ErrorMessageService
        Implements IErrorMessageService

        Private ReadOnly _texts As New Dictionary(Of Integer, String)

        Public Sub New()
            For Each message As XElement In DataFiles.Load("ErrorMessages.xml").Root.Elements("ErrorMessage")
                Me._texts.Add(CInt(message.Attribute("ID")), message.Value)
            Next
        End Sub

        ''' <summary>
        ''' A new message with the text of the given number (callers reformat it).
        ''' </summary>
        Public Function GetErrorMessage(ByVal id As Integer) As cErrorMessage Implements IErrorMessageService.GetErrorMessage
            Return New cErrorMessage With {.PublicErrorDc = Me._texts(id)}
        End Function

    End Class

End Namespace
