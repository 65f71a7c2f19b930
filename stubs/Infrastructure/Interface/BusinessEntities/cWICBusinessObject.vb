' Stand-in for the host's TALMEBEX.Infrastructure.Interface.BusinessEntities: the base of the client
' entities, with their new/changed state, loaded values and audit display fields.
Imports System.ComponentModel

Namespace TALMEBEX.Infrastructure.Interface.BusinessEntities

    ''' <summary>
    ''' The translators record each loaded value in OriginalValues under its property name;
    ''' the entity counts as changed when one of those properties now holds another value.
    ''' </summary>
    Public Class cWICBusinessObject
        Implements INotifyPropertyChanged

#Region " Members "

        Private _isNew As Boolean
        Private ReadOnly _originalValues As New Dictionary(Of String, Object)
        Private _localInsertDt As Date
        Private _modifiedUserName As String = String.Empty
        Private _modifiedDate As String = String.Empty
        Private _localModifiedDt As Date
        Private _localModifiedDate As String = String.Empty

#End Region

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Sub New()
        End Sub

#Region " Properties "

        Public Property isNew() As Boolean
            Get
                Return Me._isNew
            End Get
            Set(ByVal value As Boolean)
                Me._isNew = value
            End Set
        End Property

        Public Overridable ReadOnly Property isChanged() As Boolean
            Get
                For Each pair As KeyValuePair(Of String, Object) In Me._originalValues
                    If Not Object.Equals(Me.GetType().GetProperty(pair.Key).GetValue(Me, Nothing), pair.Value) Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property OriginalValues() As Dictionary(Of String, Object)
            Get
                Return Me._originalValues
            End Get
        End Property

        Public Property LocalInsertDt() As Date
            Get
                Return Me._localInsertDt
            End Get
            Set(ByVal value As Date)
                Me._localInsertDt = value
            End Set
        End Property

        Public Property ModifiedUserName() As String
            Get
                Return Me._modifiedUserName
            End Get
            Set(ByVal value As String)
                Me._modifiedUserName = value
            End Set
        End Property

        Public Property ModifiedDate() As String
            Get
                Return Me._modifiedDate
            End Get
            Set(ByVal value As String)
                Me._modifiedDate = value
            End Set
        End Property

        Public Property LocalModifiedDt() As Date
            Get
                Return Me._localModifiedDt
            End Get
            Set(ByVal value As Date)
                Me._localModifiedDt = value
            End Set
        End Property

        Public Property LocalModifiedDate() As String
            Get
                Return Me._localModifiedDate
            End Get
            Set(ByVal value As String)
                Me._localModifiedDate = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Entities store the values the screens edit through binding with this: a value that
        ''' differs from the stored one raises PropertyChanged, so a bound list reports the change.
        ''' </summary>
        Protected Sub SetBoundValue(Of T)(ByRef field As T, ByVal value As T, ByVal propertyName As String)
            If Not Object.Equals(field, value) Then
                field = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

End Namespace
