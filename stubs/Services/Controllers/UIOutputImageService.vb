' Stand-in for the host's TALMEBEX.UIOutputImageController (IUIOutputImageService, cUIOutputImage): blank placeholder
' header ("CLNS") and footer ("BRST") images drawn in code.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.UIOutputImageController.Interface.BusinessEntities
Imports TALMEBEX.UIOutputImageController.Interface.Services

Namespace TALMEBEX.UIOutputImageController.Interface.BusinessEntities

    ''' <summary>
    ''' One image printed on letters and reports.
    ''' </summary>
    Public Class cUIOutputImage
        ''' <summary>"CLNS" (header) or "BRST" (footer).</summary>
        Public Property ImageTypeCd As String
        ''' <summary>The image file's bytes (PNG).</summary>
        Public Property OutputImage As Byte()
    End Class

End Namespace

Namespace TALMEBEX.UIOutputImageController.Interface.Services

    ''' <summary>
    ''' The output images.
    ''' </summary>
    Public Interface IUIOutputImageService
        Function GetUIOutputImages() As ClientList(Of cUIOutputImage)
    End Interface

End Namespace

Namespace TALMEBEX.UIOutputImageController.Services

    ''' <summary>
    ''' Blank white 600x60 placeholders for the header and footer images.
    ''' </summary>
    Public Class UIOutputImageService
        Implements IUIOutputImageService

        Public Sub New()
        End Sub

        Public Function GetUIOutputImages() As ClientList(Of cUIOutputImage) Implements IUIOutputImageService.GetUIOutputImages
            Dim result As New ClientList(Of cUIOutputImage)
            result.Add(New cUIOutputImage With {.ImageTypeCd = "CLNS", .OutputImage = BlankPng()})
            result.Add(New cUIOutputImage With {.ImageTypeCd = "BRST", .OutputImage = BlankPng()})
            Return result
        End Function

        Private Shared Function BlankPng() As Byte()
            Using picture As New Bitmap(600, 60), canvas As Graphics = Graphics.FromImage(picture), stream As New MemoryStream()
                canvas.Clear(Color.White)
                picture.Save(stream, ImageFormat.Png)
                Return stream.ToArray()
            End Using
        End Function

    End Class

End Namespace
