' Stand-in for the host's TALMEBEX.Infrastructure.Interface.BusinessEntities: the bindable list the
' screens keep their entities in, with its sort and search helpers.
Imports System.ComponentModel
Imports System.Globalization

Namespace TALMEBEX.Infrastructure.Interface.BusinessEntities

    ''' <summary>
    ''' A BindingList that can sort itself by a property and find items by property values.
    ''' </summary>
    Public Class ClientList(Of T)
        Inherits BindingList(Of T)

#Region " Constructors "

        Public Sub New()
        End Sub

        Public Sub New(ByVal items As IEnumerable(Of T))
            MyBase.New(New List(Of T)(items))
        End Sub

#End Region

#Region " Methods "

        Public Function ToArray() As T()
            Dim result(Me.Count - 1) As T
            Me.CopyTo(result, 0)
            Return result
        End Function

        ''' <summary>
        ''' Sorts the list in place by the named property.
        ''' </summary>
        Public Sub SortList(ByVal propertyName As String, ByVal direction As ListSortDirection)
            Dim items As New List(Of T)(Me)
            Dim comparer As Comparer = System.Collections.Comparer.Default
            items.Sort(Function(x As T, y As T) comparer.Compare(GetValue(x, propertyName), GetValue(y, propertyName)))
            If direction = ListSortDirection.Descending Then
                items.Reverse()
            End If
            Dim raise As Boolean = Me.RaiseListChangedEvents
            Me.RaiseListChangedEvents = False
            For index As Integer = 0 To items.Count - 1
                Me.Items(index) = items(index)
            Next
            Me.RaiseListChangedEvents = raise
            Me.ResetBindings()
        End Sub

        ''' <summary>
        ''' The first item whose named properties all equal the given values, else Nothing.
        ''' </summary>
        Public Function FindFirstInTheList(ByVal criteria As Hashtable) As T
            For Each item As T In Me
                If Matches(item, criteria) Then
                    Return item
                End If
            Next
            Return Nothing
        End Function

        Public Sub FindFirstInTheList(ByVal criteria As Hashtable, ByRef result As T)
            result = Me.FindFirstInTheList(criteria)
        End Sub

        ''' <summary>
        ''' Every item whose named properties all equal the given values.
        ''' </summary>
        Public Function FindIntheList(ByVal criteria As Hashtable) As ClientList(Of T)
            Dim result As New ClientList(Of T)
            For Each item As T In Me
                If Matches(item, criteria) Then
                    result.Add(item)
                End If
            Next
            Return result
        End Function

        Public Sub FindIntheList(ByVal criteria As Hashtable, ByRef result As ClientList(Of T))
            result = Me.FindIntheList(criteria)
        End Sub

        Private Shared Function GetValue(ByVal item As T, ByVal propertyName As String) As Object
            Return item.GetType().GetProperty(propertyName).GetValue(item, Nothing)
        End Function

        ''' <summary>
        ''' Values are compared as values: an Int16 matches the same number given as an Integer.
        ''' </summary>
        Private Shared Function Matches(ByVal item As T, ByVal criteria As Hashtable) As Boolean
            For Each entry As DictionaryEntry In criteria
                Dim value As Object = GetValue(item, CStr(entry.Key))
                If Not Object.Equals(value, entry.Value) AndAlso _
                    (value Is Nothing OrElse entry.Value Is Nothing OrElse _
                     Convert.ToString(value, CultureInfo.InvariantCulture) <> Convert.ToString(entry.Value, CultureInfo.InvariantCulture)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
