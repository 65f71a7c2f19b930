' Contract for a growing-season view that also binds local agency and shipment data and can be
' rebound.
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Public Interface ILocalAgencyShipmentView

    Sub MakeReadOnly(ByVal value As Boolean)
    Sub BindData()
    Sub BindLocalAgencyandShipment()
    Sub BindData(ByVal position As Integer)
    ''' <summary>
    ''' Unlike the other views, binding by ID here takes a second Guid.
    ''' </summary>
    Sub BindData(ByVal newID As System.Guid, ByVal la_id As Guid)
    Sub SetFocus()
    ReadOnly Property CurrentBoundItem() As cFMGrowingSeason
    Sub RebindData()
    Sub PrepareToClose()

End Interface
