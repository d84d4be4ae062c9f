Imports System.Runtime.CompilerServices

''' <summary>
''' Adds property-based sorting to BindingList, so IBindingList.ApplySort used by data-binding
''' controls reorders the items in place instead of throwing NotSupportedException.
''' </summary>
Public Class SortableBindingList(Of T)
    Inherits System.ComponentModel.BindingList(Of T)

    ''' <summary>
    ''' These three fields back the IsSortedCore, SortDirectionCore and SortPropertyCore overrides.
    ''' Only ApplySortCore and RemoveSortCore change them.
    ''' </summary>
    Private _sorted As Boolean
    Private _sortDirection As System.ComponentModel.ListSortDirection
    Private _sortProperty As System.ComponentModel.PropertyDescriptor

    ''' <summary>
    ''' BindingList wraps the given list rather than copying it. Sorting therefore reorders the
    ''' caller's list, and ApplySortCore's cast succeeds only when that list is a List(Of T).
    ''' </summary>
    Public Sub New(ByVal list As IList(Of T))
        MyBase.New(list)
    End Sub

    Protected Overrides ReadOnly Property SupportsSortingCore() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property IsSortedCore() As Boolean
        Get
            Return _sorted
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore() As System.ComponentModel.ListSortDirection
        Get
            Return _sortDirection
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore() As System.ComponentModel.PropertyDescriptor
        Get
            Return _sortProperty
        End Get
    End Property

    Protected Overrides Sub ApplySortCore(ByVal prop As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
        Dim list As List(Of T) = CType(Items, List(Of T))
        Dim comparer = New PropertyComparer(Of T)(prop, direction)
        ' List.Sort is not stable, so rows with equal keys may change their relative order on each
        ' sort.
        list.Sort(comparer)
        _sorted = True
        _sortProperty = prop
        _sortDirection = direction
        ' A Reset with index -1 makes bound controls re-read every row, since any position may
        ' have moved.
        OnListChanged(New System.ComponentModel.ListChangedEventArgs(System.ComponentModel.ListChangedType.Reset, -1))
    End Sub

    Protected Overrides Sub RemoveSortCore()
        _sorted = False
        _sortProperty = Nothing
        ' Only the flags are cleared here; the items keep their sorted order.
        _sortDirection = System.ComponentModel.ListSortDirection.Ascending
        OnListChanged(New System.ComponentModel.ListChangedEventArgs(System.ComponentModel.ListChangedType.Reset, -1))
    End Sub

   
    Private Class PropertyComparer(Of T1)
        Implements IComparer(Of T1)

        Private _property As System.ComponentModel.PropertyDescriptor
        Private _direction As System.ComponentModel.ListSortDirection

        Public Sub New(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
            MyBase.New()
            _property = [property]
            _direction = direction
        End Sub

        ''' <summary>
        ''' If valueX is IComparable, its own CompareTo decides. Otherwise a Nothing value sorts
        ''' first when ascending, and two non-comparable non-null values count as equal. Example,
        ''' Descending with 3 and 5: 3.CompareTo(5) is negative, negation makes it positive, and 5
        ''' comes before 3.
        ''' </summary>
        Public Function Compare(ByVal x As T1, ByVal y As T1) As Integer Implements IComparer(Of T1).Compare
            Dim valueX = _property.GetValue(x)
            Dim valueY = _property.GetValue(y)
            Dim result As Integer
            If TypeOf valueX Is IComparable Then
                result = CType(valueX, IComparable).CompareTo(valueY)
            ElseIf (valueX Is Nothing) AndAlso (valueY Is Nothing) Then
                result = 0
            ElseIf valueX Is Nothing Then
                result = -1
            ElseIf valueY Is Nothing Then
                result = 1
            Else
                result = 0
            End If
            If _direction = System.ComponentModel.ListSortDirection.Descending Then
                result = -result
            End If
            Return result
        End Function
    End Class
End Class
