' Presenter for an assessment view. When the view is ready it loads the output images and keeps
' the "CLNS" and "BRST" entries, which HeaderImage and FooterImage later decode into Image
' objects. It also holds an assessment dataset that callers assign through data, and reads the
' active growing season from WorkItem state. FMGrowingseasoncount calls the clinic service and
' translates the result into the client-side entity.
Option Strict On
Imports Microsoft.Practices.CompositeUI

Imports TALMEBEX.Services.SystemAdmin

Imports System.Drawing
Imports System.IO
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.UIOutputImageController.Interface.Services
Imports TALMEBEX.UIOutputImageController.Interface.BusinessEntities
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities

Public Class FMAssessmentViewPresenter
    Inherits Infrastructure.Interface.Presenter(Of IFMAssessmentView)

    Private _headerImage As cUIOutputImage
    Private _growingSeason As cFMGrowingSeason = New cFMGrowingSeason
    Private _footerImage As cUIOutputImage

    'Object to hold the assessment entity
    Private _eligibilityAssessmentEntity As cFMGrowingSeasonDatasetEntity

    Private _eligibilityFMCountEntity As cFarmerMarketCountDatasetEntity

    Dim sysadmcs As ISystemAdminClinicServicesService

    Private _eligibilityAssessmentService As SystemAdminCSProxyService.ISystemAdminClinicService
    Private _translator As Infrastructure.Interface.Services.IEntityTranslatorService
    Dim _UIOutputImagesService As IUIOutputImageService
    ''' <summary>
    ''' The CompositeUI container supplies both services through ServiceDependency. The image
    ''' service is not injected here; GetUIOutputImages fetches it from WorkItem.
    ''' </summary>
    Public Sub New(<ServiceDependency> ByVal EligibilityAssessmentService As SystemAdminCSProxyService.ISystemAdminClinicService, <ServiceDependency> ByVal translator As Infrastructure.Interface.Services.IEntityTranslatorService)
        _translator = translator
        _eligibilityAssessmentService = EligibilityAssessmentService
    End Sub

    ''' <summary>
    ''' HeaderImage and FooterImage read fields that are only filled by this call, so they must not
    ''' be read before the view is ready.
    ''' </summary>
    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        GetUIOutputImages()
    End Sub


    Public ReadOnly Property currActiveFmGrowingSeason() As cFMGrowingSeason
        Get
            ' CType throws if the object stored under "GrowingSeason" is of another type.
            Return CType(WorkItem.State("GrowingSeason"), cFMGrowingSeason)
        End Get
    End Property

    Public Property data() As cFMGrowingSeasonDatasetEntity
        Get
            Return _eligibilityAssessmentEntity

        End Get
        Set(ByVal value As cFMGrowingSeasonDatasetEntity)

            _eligibilityAssessmentEntity = value
        End Set
    End Property

    ''' <summary>
    ''' Each read makes a new service call and overwrites _eligibilityFMCountEntity, so two reads
    ''' can return different objects.
    ''' </summary>
    Public ReadOnly Property FMGrowingseasoncount() As cFarmerMarketCountDatasetEntity

        Get

            Dim midEntity As TALMEBEX.Services.SystemAdministration.BusinessObjects.FarmerMarketCountDatasetEntity
            midEntity = _eligibilityAssessmentService.GetFarmersMarketCount
            _eligibilityFMCountEntity = _translator.Translate(Of cFarmerMarketCountDatasetEntity)(midEntity)

            Return _eligibilityFMCountEntity

        End Get

    End Property


    Public ReadOnly Property HeaderImage() As Image
        Get
            ' Each access builds a new stream and decodes the bytes again, so callers get a fresh
            ' Image every time.
            Return Image.FromStream(New System.IO.MemoryStream(_headerImage.OutputImage))
        End Get
    End Property

    Public ReadOnly Property FooterImage() As Image
        Get
            Return Image.FromStream(New System.IO.MemoryStream(_footerImage.OutputImage))
        End Get
    End Property

    Private Sub GetUIOutputImages()

        Try
            Dim clntAllInOneImages As ClientList(Of cUIOutputImage)

            clntAllInOneImages = WorkItem.Services.Get(Of IUIOutputImageService)(True).GetUIOutputImages()

            ' The same Hashtable serves both lookups as a filter on ImageTypeCd. Clear removes the
            ' first code so it is not combined with the second.
            Dim htFilter As New Hashtable
            htFilter.Add("ImageTypeCd", "CLNS")
            _headerImage = clntAllInOneImages.FindFirstInTheList(htFilter)

            htFilter.Clear()
            htFilter.Add("ImageTypeCd", "BRST")
            _footerImage = clntAllInOneImages.FindFirstInTheList(htFilter)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the view through the base presenter's CloseView.
    ''' </summary>
    Public Sub OnCloseView()
        Me.CloseView()
    End Sub

End Class
