' Contract for a view that callers bind to growing-season records, lock against editing, focus,
' and ready for closing.
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities

Public Interface IEligibilityAssessmentView

    Sub MakeReadOnly(ByVal value As Boolean)
    Sub BindData()
    Sub BindData(ByVal position As Integer)
    Sub BindData(ByVal newID As System.Guid)
    Sub SetFocus()
    Sub SetCursor(ByVal theCursor As System.Windows.Forms.Cursor)
    Sub PrepareToClose()

    ''' <summary>
    ''' Gives callers the record the view is currently bound to.
    ''' </summary>
    ReadOnly Property CurrentBoundItem() As cFMGrowingSeason
End Interface
