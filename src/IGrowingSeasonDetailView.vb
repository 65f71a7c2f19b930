' Same contract as the eligibility view without cursor control, with binding by no argument,
' position or Guid.
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Public Interface IGrowingSeasonDetailView

    Sub BindData()
    Sub BindData(ByVal position As Integer)
    Sub BindData(ByVal newID As System.Guid)
    Sub SetFocus()
    Sub MakeReadOnly(ByVal value As Boolean)

    Sub PrepareToClose()
    ReadOnly Property CurrentBoundItem() As cFMGrowingSeason
End Interface
