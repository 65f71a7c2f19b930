' Stand-in for the host's TALMEBEX.Infrastructure.Interface: the rights a user has on a unit (screen),
' as the security service returns them.
Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' What the signed-in user may do on one unit.
    ''' </summary>
    Public Interface IUnitAccess
        ReadOnly Property CanAdd() As Boolean
        ReadOnly Property CanEdit() As Boolean
        ReadOnly Property CanDelete() As Boolean
    End Interface

    ''' <summary>
    ''' Screen actions; NONE is also the work-item state key of the record position.
    ''' </summary>
    Public Enum SCREENACTIONS
        NONE = 0
    End Enum

End Namespace
