' Loads the module into the composite UI application. The root work item is injected into the
' constructor, and Load adds a controlled child work item, whose ModuleController is created with
' it, then runs that controller.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.ObjectBuilder

Public Class ModuleInitializer
    Inherits ModuleInit

#Region " Protected Members "

    Private _rootWorkItem As WorkItem

#End Region

#Region " Constructor "

    <InjectionConstructor()> _
    Public Sub New(<ServiceDependency()> ByVal rootWorkItem As WorkItem)
        Me._rootWorkItem = rootWorkItem
    End Sub

#End Region

#Region " Overridden Methods "

    Public Overrides Sub Load()
        MyBase.Load()

        Dim item As ControlledWorkItem(Of ModuleController) = _
            Me._rootWorkItem.WorkItems.AddNew(Of ControlledWorkItem(Of ModuleController))()
        item.Controller.Run()
    End Sub

#End Region

End Class
