' Locks DevExpress editors, grids and other DevExpress controls by making them read-only, and
' remembers the ones it locked so they can be unlocked together. Add locks a control only if it is
' not already read-only and not on the ignore list. Ordinary locks go into the inherited list and
' forced ones into a separate list. RemoveAll unlocks only the inherited-list entries, so forced
' locks stay in place. IsLocked and SetLocked use the same type checks, so a new control kind must
' be added to both.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraTab

Namespace xUi
Public Class BMSLockedControlCollection
    Inherits List(Of Control)
    Implements IDisposable

    Private disposedValue As Boolean
    Dim Forced As New List(Of Control)
    Dim ignoredControls As New List(Of Control)

    Public Overloads Sub Add(ByVal control As Control, Optional ForceLock As Boolean = False, Optional IgnoreLock As Boolean = False)
        ' Once a control is ignored it stays ignored, and later Add calls never lock it.
        If IgnoreLock AndAlso Not ignoredControls.Contains(control) Then ignoredControls.Add(control)
        ' Controls that are already read-only are not recorded, so RemoveAll will not unlock a
        ' lock that was set elsewhere.
        If Not IsLocked(control) AndAlso Not ignoredControls.Contains(control) Then
            SetLocked(control, True)
            If ForceLock Then
                Forced.Add(control)
            Else
                MyBase.Add(control)
            End If

        End If
    End Sub

    Private Overloads Sub Remove(ByVal control As Control)
        SetLocked(control, False)
        MyBase.Remove(control)
    End Sub

    Public Overloads Sub RemoveAll()
        For i As Integer = 0 To Count - 1
            ' Count is read once before the loop starts. Each pass unlocks and removes the first
            ' item, so the list empties from the front.
            SetLocked(Me(0), False)
            RemoveAt(0)
        Next
    End Sub

    Public Function IsLocked(ByVal control As Control) As Boolean
        If TypeOf control Is BaseEdit Then
            Return CType(control, BaseEdit).Properties.ReadOnly
        ElseIf TypeOf control Is GridControl Then
            Return Not CType(CType(control, GridControl).FocusedView, ColumnView).OptionsBehavior.Editable
        ElseIf TypeOf control Is BaseControl Then
            Return CType(control, BaseControl).IsReadOnly
        End If
        Return False
    End Function

    Public Sub SetLocked(ByVal control As Control, ByVal Locked As Boolean)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = Locked
        ElseIf TypeOf control Is GridControl Then
            ' Only the grid's focused view is changed, and the cast expects that view to be a
            ' ColumnView.
            CType(CType(control, GridControl).FocusedView, ColumnView).OptionsBehavior.Editable = Not Locked
        ElseIf TypeOf control Is BaseControl Then
            CType(control, BaseControl).IsReadOnly = Locked
        End If
    End Sub

    Public Overloads Function Contains(ByVal Item As Control) As Boolean
        Return (MyBase.Contains(Item) OrElse Forced.Contains(Item))
    End Function

#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Clearing the lists does not unlock anything, so the controls stay read-only
                ' after disposal.
                Clear()
                ignoredControls.Clear()
                Forced.Clear()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
End Namespace
