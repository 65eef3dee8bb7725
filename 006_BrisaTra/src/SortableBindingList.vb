Imports System.ComponentModel

''' <summary>
''' A BindingList a DataGridView can sort by a column-header click: the rows are sorted by the
''' value of the bound property.
''' </summary>
Public Class SortableBindingList(Of T)
    Inherits BindingList(Of T)

    Private sorted As Boolean
    Private sortProp As PropertyDescriptor
    Private sortDir As ListSortDirection

    Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property IsSortedCore As Boolean
        Get
            Return sorted
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
        Get
            Return sortProp
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
        Get
            Return sortDir
        End Get
    End Property

    Protected Overrides Sub ApplySortCore(prop As PropertyDescriptor, direction As ListSortDirection)
        ' Items is cast to List(Of T) and sorted in place, so the rows the BindingList wraps are
        ' reordered without any per-row ListChanged events.
        Dim rows As List(Of T) = CType(Items, List(Of T))
        rows.Sort(Function(a, b)
                      ' Comparer.Default compares the two property values: Nothing sorts before
                      ' any value, and values that are not comparable throw. List.Sort is not
                      ' stable, so rows with equal values may change places.
                      Dim r = Comparer.Default.Compare(prop.GetValue(a), prop.GetValue(b))
                      Return If(direction = ListSortDirection.Ascending, r, -r)
                  End Function)
        sortProp = prop
        sortDir = direction
        sorted = True
        ' Reset makes the bound grid reload every row, because the in-place sort raised no events
        ' of its own.
        OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
    End Sub

    Protected Overrides Sub RemoveSortCore()
        ' Only the sort state is cleared; the rows keep their sorted order.
        sorted = False
        sortProp = Nothing
    End Sub

End Class
