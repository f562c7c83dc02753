Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Xpo

Namespace Data
    ''' <summary>
    ''' The rows of several views of one shape as one list, loaded in the background; grids bind
    ''' to it with the first view's columns.
    ''' </summary>
    Public Class BelnorexViewUnion
        Inherits BindingList(Of ViewRecord)
        Implements ITypedList, IDisposable

        ''' <summary>
        ''' Views in the order they were added. Only the first one supplies the grid columns, and
        ''' Dispose disposes every one of them.
        ''' </summary>
        Private ReadOnly fViews As New List(Of XPView)

        ''' <summary>Raised on the thread that called LoadUnion once every view has loaded.</summary>
        Public Event LoadDataCompleted As EventHandler

        Public Sub AddView(view As XPView)
            fViews.Add(view)
        End Sub

        Public Sub LoadUnion()
            ' With no current SynchronizationContext, a plain one is used. Its Post runs the
            ' callback on the thread pool, so the list is then refilled and LoadDataCompleted
            ' raised off the caller's thread.
            Dim context = If(SynchronizationContext.Current, New SynchronizationContext())
            ' Rows are gathered on a pool thread, so reading each view's Count and rows happens
            ' there, not on the caller's thread.
            Task.Run(Sub()
                         Dim rows As New List(Of ViewRecord)
                         ' Rows keep view order: every row of the first view, then the second, and
                         ' so on. Rows that appear in several views are all kept.
                         For Each v In fViews
                             For i = 0 To v.Count - 1
                                 rows.Add(v(i))
                             Next
                         Next
                         ' The list itself changes only inside the posted callback, so bound grids
                         ' see the refill on the captured context's thread.
                         context.Post(Sub()
                                          ' Switching change events off while refilling avoids one
                                          ' ListChanged per row. ResetBindings then tells bound
                                          ' controls once that the whole list changed.
                                          RaiseListChangedEvents = False
                                          Clear()
                                          For Each r In rows
                                              Add(r)
                                          Next
                                          RaiseListChangedEvents = True
                                          ResetBindings()
                                          RaiseEvent LoadDataCompleted(Me, EventArgs.Empty)
                                      End Sub, Nothing)
                     End Sub)
        End Sub

        Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            ' With no view added yet, grids get an empty column set instead of a failure.
            If fViews.Count = 0 Then Return New PropertyDescriptorCollection(Nothing)
            Return DirectCast(fViews(0), ITypedList).GetItemProperties(listAccessors)
        End Function

        Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return NameOf(BelnorexViewUnion)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each v In fViews
                v.Dispose()
            Next
            ' Clearing after disposal means a later LoadUnion posts an empty list. Rows already
            ' loaded stay until then.
            fViews.Clear()
        End Sub
    End Class
End Namespace
