' Adds a checkbox selection column to a DevExpress GridView. Attach registers the view with a
' shared manager, adds an unbound Boolean column at the first visible position, and hooks click,
' key, paint and dispose events; Detach undoes all of this and clears the references. Data rows
' keep their checked state in that column's cells. With internal tracking on, the unbound-data
' handler stores the state as row objects in a list, so it is tied to the row rather than to its
' handle. Group rows hold no value of their own: their state is worked out recursively from their
' children and painted by hand. Attach must come first, because most members read the view and the
' list.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace xUi

    Public Class GridCheckSelectionBase

        ''' <summary>
        ''' Used as both FieldName and Name. BaseCheckColumn finds the column by this name, so a
        ''' view can hold only one such column.
        ''' </summary>
        Public Const CheckColumnName As String = "colGridCheckSelect"
        ''' <summary>
        ''' Pixels of padding on each side of the box. The column width adds it twice, and the
        ''' group-row paint uses it to place the box past the button.
        ''' </summary>
        Private Const CheckboxIndent As Integer = 4

        Protected _view As GridView
        ''' <summary>
        ''' Row objects from GetRow whose check is set. It is filled only through the unbound-data
        ''' handler and is Nothing while detached.
        ''' </summary>
        Protected selection As ArrayList
        ''' <summary>
        ''' One check editor, added to the grid's repository, serves as the column editor and also
        ''' paints the header and group-row boxes.
        ''' </summary>
        Private fEditForPainting As RepositoryItemCheckEdit
        Private IsAttached As Boolean = False

#Region "Methods"

        Public Overridable Sub AddCheckColumn()
            ' Does nothing if a column with CheckColumnName already exists, so repeated calls add
            ' no second column.
            If BaseCheckColumn Is Nothing Then
                BaseView.BeginUpdate()
                Try
                    Dim column As GridColumn = BaseView.Columns.Add()
                    column.OptionsColumn.AllowSort = DefaultBoolean.False
                    column.Visible = True
                    column.VisibleIndex = 0
                    column.FieldName = CheckColumnName
                    column.Name = CheckColumnName
                    column.Caption = "."
                    column.OptionsColumn.ShowCaption = False
                    ' Editing, sorting and sizing are off, so checks change only through the click
                    ' and Space-key handlers.
                    column.OptionsColumn.AllowEdit = False
                    column.OptionsColumn.AllowSize = False
                    ' No data field has this name, so the grid asks the CustomUnboundColumnData
                    ' event for these Boolean values.
                    column.UnboundType = UnboundColumnType.Boolean
                    column.Width = GetCheckBoxWidth()
                    column.ColumnEdit = EditForPainting
                Catch ex As Exception
                Finally
                    BaseView.EndUpdate()
                End Try
            End If
        End Sub

        Public Overridable Sub Attach(view As GridView, Optional EnableInternalSelectionTracking As Boolean = True)
            If view Is Nothing Then
                Detach()
                Return
            End If
            ' Attaching again to the same view does nothing. For a different view, the new view is
            ' added to the manager before Detach runs, and Detach removes only the old one.
            If Not IsAttached OrElse BaseView IsNot view Then
                Manager.AddView(view, Me)
                If IsAttached Then
                    Detach()
                End If
                _view = view
                _view.OptionsBehavior.EditorShowMode = EditorShowMode.MouseUp
                AddCheckColumn()
                ' A fresh list on every attach, so no selection carries over from a previous view.
                selection = New ArrayList()
                _view.BeginUpdate()
                Try
                    AddHandler view.Click, AddressOf View_Click
                    AddHandler view.CustomDrawColumnHeader, AddressOf View_CustomDrawColumnHeader
                    AddHandler view.CustomDrawGroupRow, AddressOf View_CustomDrawGroupRow
                    ' Detach removes this handler whenever the list exists. That covers both
                    ' settings, because removing a handler that was never added has no effect.
                    If EnableInternalSelectionTracking Then
                        AddHandler view.CustomUnboundColumnData, AddressOf view_CustomUnboundColumnData
                    End If
                    AddHandler view.KeyDown, AddressOf view_KeyDown
                    AddHandler view.RowStyle, AddressOf view_RowStyle
                    AddHandler view.Disposed, AddressOf view_Disposed
                Finally
                    view.EndUpdate()
                End Try
                IsAttached = True
            End If
        End Sub

        Public Sub ClearSelection()
            BaseView.BeginUpdate()
            ' Writing False goes through the unbound handler and removes each row object. Clear
            ' then drops any entries the loop never reached, such as rows outside DataRowCount.
            For i As Integer = BaseView.DataRowCount - 1 To 0 Step -1
                BaseView.SetRowCellValue(i, BaseCheckColumn, False)
            Next
            selection.Clear()
            BaseView.EndUpdate()
        End Sub

        Public Overridable Sub Detach()
            ' RemoveCheckColumn must run before _view is cleared, because it works through
            ' BaseView. A second call finds _view Nothing and does nothing.
            IsAttached = False
            If _view IsNot Nothing Then
                RemoveCheckColumn()
                Manager.RemoveView(BaseView)
                RemoveHandler _view.Click, AddressOf View_Click
                RemoveHandler _view.CustomDrawColumnHeader, AddressOf View_CustomDrawColumnHeader
                RemoveHandler _view.CustomDrawGroupRow, AddressOf View_CustomDrawGroupRow
                RemoveHandler _view.KeyDown, AddressOf view_KeyDown
                RemoveHandler _view.RowStyle, AddressOf view_RowStyle
                If selection IsNot Nothing Then
                    RemoveHandler _view.CustomUnboundColumnData, AddressOf view_CustomUnboundColumnData
                End If
                RemoveHandler _view.Disposed, AddressOf view_Disposed
                _view = Nothing
                selection = Nothing
            End If
        End Sub

        ''' <summary>
        ''' The position reflects the order in which rows were checked. It is -1 for a row not in
        ''' the list.
        ''' </summary>
        Public Function GetSelectedIndex(row As Object) As Integer
            Return selection.IndexOf(row)
        End Function

        Public Function GetSelectedRow(index As Integer) As Object
            ' An index outside the list throws ArgumentOutOfRangeException.
            Return selection(index)
        End Function

        Public Sub InvertRowSelection(rowHandle As Integer)
            ' A handle is either a data row or a group row, so only one branch acts.
            If BaseView.IsDataRow(rowHandle) Then
                SelectRow(rowHandle, Not IsRowSelected(rowHandle))
            End If
            If BaseView.IsGroupRow(rowHandle) Then
                SelectGroup(rowHandle, Not IsGroupRowSelected(rowHandle))
            End If
        End Sub

        ''' <summary>
        ''' A group counts as selected only when every selectable child is selected, nested groups
        ''' included. For example, with child A checked and child B not, result becomes True And
        ''' False, which is False.
        ''' </summary>
        Public Function IsGroupRowSelected(rowHandle As Integer) As Boolean
            Dim notSelected As Boolean = False
            Dim result As Boolean = True
            Dim childCount As Integer = _view.GetChildRowCount(rowHandle)
            Dim selectableCount As Integer = 0
            For i As Integer = 0 To childCount - 1
                Dim childHandle As Integer = _view.GetChildRowHandle(rowHandle, i)
                If CanSelectRow(childHandle) Then
                    selectableCount += 1
                End If
                If _view.IsGroupRow(childHandle) Then
                    If Not IsGroupRowSelected(childHandle) Then
                        result = result And notSelected
                    End If
                ElseIf Not IsRowSelected(childHandle) AndAlso CanSelectRow(childHandle) Then
                    result = result And notSelected
                End If
            Next
            ' Without this check, a group with no children would report the initial True.
            If selectableCount <> 0 Then
                Return result
            End If
            Return False
        End Function

        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            Dim result As Boolean
            If _view.IsGroupRow(rowHandle) Then
                result = IsGroupRowSelected(rowHandle)
            Else
                ' An empty cell reads as False, because CBool(Nothing) is False.
                result = CBool(BaseView.GetRowCellValue(rowHandle, BaseCheckColumn))
            End If
            Return result
        End Function

        Public Function IsSelected(row As Object) As Boolean
            ' ArrayList.Contains compares by the row object's Equals.
            Return selection.Contains(row)
        End Function

        Public Overridable Sub RemoveCheckColumn()
            If BaseCheckColumn IsNot Nothing Then
                BaseView.BeginUpdate()
                Try
                    BaseView.Columns.Remove(BaseCheckColumn)
                Catch ex As Exception
                Finally
                    BaseView.EndUpdate()
                End Try
            End If
        End Sub

        Public Sub SelectAll()
            BaseView.BeginUpdate()
            ' Only the rows counted by DataRowCount are checked. Invalidate then repaints the
            ' header and group boxes.
            For i As Integer = 0 To _view.DataRowCount - 1
                If CanSelectRow(i) Then
                    BaseView.SetRowCellValue(i, BaseCheckColumn, True)
                End If
            Next
            BaseView.EndUpdate()
            Invalidate()
        End Sub

        Public Sub SelectGroup(rowHandle As Integer, [select] As Boolean)
            ' Selecting a group that is already fully selected does nothing, while deselecting
            ' always walks its children. Rows are set without a repaint each, and Invalidate runs
            ' once per group.
            If Not IsGroupRowSelected(rowHandle) OrElse Not [select] Then
                For i As Integer = 0 To BaseView.GetChildRowCount(rowHandle) - 1
                    Dim childHandle As Integer = BaseView.GetChildRowHandle(rowHandle, i)
                    If BaseView.IsGroupRow(childHandle) Then
                        SelectGroup(childHandle, [select])
                    Else
                        SelectRow(childHandle, [select], False)
                    End If
                Next
                Invalidate()
            End If
        End Sub

        Public Sub SelectRow(rowHandle As Integer, [select] As Boolean)
            SelectRow(rowHandle, [select], True)
        End Sub

        Protected Sub DrawCheckBox(g As GraphicsCache, r As Rectangle, Checked As Boolean)
            ' A fresh view info and painter are made for each paint. CalcViewInfo must run after
            ' the value and bounds are set and before Draw.
            Dim info As CheckEditViewInfo = TryCast(EditForPainting.CreateViewInfo(), CheckEditViewInfo)
            Dim painter As CheckEditPainter = TryCast(EditForPainting.CreatePainter(), CheckEditPainter)
            info.EditValue = Checked
            info.Bounds = r
            info.CalcViewInfo(g.Graphics)
            Dim args As New ControlGraphicsInfoArgs(info, g, r)
            painter.Draw(args)
        End Sub

        Protected Function GetCheckBoxWidth() As Integer
            Dim info As CheckEditViewInfo = TryCast(EditForPainting.CreateViewInfo(), CheckEditViewInfo)
            Dim width As Integer = 0
            ' Borrows the shared default Graphics; the Finally block always pairs AddGraphics with
            ' ReleaseGraphics. If the best fit is 15 pixels, the column is 15 + 4 * 2 = 23 wide.
            GraphicsInfo.Default.AddGraphics(Nothing, Nothing)
            Try
                width = info.CalcBestFit(GraphicsInfo.Default.Graphics).Width
            Finally
                GraphicsInfo.Default.ReleaseGraphics()
            End Try
            Return width + CheckboxIndent * 2
        End Function

        Protected Sub SelectInternalRow(rowHandle As Integer, [select] As Boolean, invalidateView As Boolean)
            ' Acting only on a change keeps each row object in the list at most once.
            If IsRowInternalSelected(rowHandle) <> [select] Then
                Dim row As Object = _view.GetRow(rowHandle)
                ' A select request for a row that cannot be selected falls through to Remove.
                If [select] AndAlso CanSelectRow(rowHandle) Then
                    selection.Add(row)
                Else
                    selection.Remove(row)
                End If
                If invalidateView Then
                    Invalidate()
                End If
            End If
        End Sub

        Private Function CanSelectRow(rowHandle As Integer) As Boolean
            Return True
        End Function

        Private Sub Invalidate()
            ' CloseEditor ends any open edit. The empty BeginUpdate/EndUpdate pair makes the view
            ' repaint and read the unbound values again.
            BaseView.CloseEditor()
            BaseView.BeginUpdate()
            BaseView.EndUpdate()
        End Sub

        Private Function IsAllCurrentRowsSelected() As Boolean
            ' With no data rows the loop never runs and the result is True, so a header click on
            ' an empty grid calls ClearSelection.
            For i As Integer = 0 To BaseView.DataRowCount - 1
                If Not BaseView.GetRowCellValue(i, BaseCheckColumn) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Same rule as IsGroupRowSelected, but it reads the list instead of cells. This matters
        ''' while producing unbound values, where reading a cell would ask the grid for the very
        ''' value being computed.
        ''' </summary>
        Private Function IsGroupRowInternalSelected(rowHandle As Integer) As Boolean
            Dim notSelected As Boolean = False
            Dim result As Boolean = True
            Dim childCount As Integer = _view.GetChildRowCount(rowHandle)
            Dim selectableCount As Integer = 0
            For i As Integer = 0 To childCount - 1
                Dim childHandle As Integer = _view.GetChildRowHandle(rowHandle, i)
                If CanSelectRow(childHandle) Then
                    selectableCount += 1
                End If
                If _view.IsGroupRow(childHandle) Then
                    If Not IsGroupRowInternalSelected(childHandle) Then
                        result = result And notSelected
                    End If
                ElseIf Not IsRowInternalSelected(childHandle) AndAlso CanSelectRow(childHandle) Then
                    result = result And notSelected
                End If
            Next
            If selectableCount <> 0 Then
                Return result
            End If
            Return False
        End Function

        Private Function IsRowInternalSelected(rowHandle As Integer) As Boolean
            Dim result As Boolean
            If _view.IsGroupRow(rowHandle) Then
                result = IsGroupRowInternalSelected(rowHandle)
            Else
                Dim row As Object = _view.GetRow(rowHandle)
                result = IsSelected(row)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Writes through the cell so the grid raises unbound SetData, which is what updates the
        ''' list.
        ''' </summary>
        Private Sub SelectRow(rowHandle As Integer, [select] As Boolean, invalidateView As Boolean)
            If IsRowSelected(rowHandle) <> [select] Then
                Dim row As Object = BaseView.GetRow(rowHandle)
                BaseView.SetRowCellValue(rowHandle, BaseCheckColumn, [select])
                If invalidateView Then
                    Invalidate()
                End If
            End If
        End Sub

#End Region

#Region "Event handlers"

        Private Sub View_Click(sender As Object, e As EventArgs)
            Dim info As GridHitInfo
            ' Click args carry no position, so the current mouse position is converted to grid
            ' coordinates for the hit test.
            Dim pt As Point = _view.GridControl.PointToClient(Control.MousePosition)
            info = _view.CalcHitInfo(pt)
            If info.Column Is BaseCheckColumn Then
                ' A header click toggles all rows based on the box shown in the header.
                If info.InColumn Then
                    If IsAllCurrentRowsSelected() Then
                        ClearSelection()
                    Else
                        SelectAll()
                    End If
                End If
                If info.InRowCell Then
                    ' When several grid rows are highlighted, each of them is flipped, not only
                    ' the one clicked.
                    If BaseView.SelectedRowsCount > 1 Then
                        Dim selectedRows As Integer() = BaseView.GetSelectedRows()
                        For Each handle As Integer In selectedRows
                            InvertRowSelection(handle)
                        Next
                    Else
                        InvertRowSelection(info.RowHandle)
                    End If
                End If
            End If
            ' A click anywhere on a group row toggles the group, except on its belnorex button,
            ' which still only expands or collapses.
            If info.InRow AndAlso _view.IsGroupRow(info.RowHandle) AndAlso info.HitTest <> GridHitTest.RowGroupButton Then
                InvertRowSelection(info.RowHandle)
            End If
        End Sub

        Private Sub View_CustomDrawColumnHeader(sender As Object, e As ColumnHeaderCustomDrawEventArgs)
            If e.Column Is BaseCheckColumn Then
                ' Removing the inner elements drops the caption and glyphs, so only the background
                ' and the box are drawn.
                e.Info.InnerElements.Clear()
                e.Painter.DrawObject(e.Info)
                DrawCheckBox(e.Cache, e.Bounds, IsAllCurrentRowsSelected())
                e.Handled = True
            End If
        End Sub

        Private Sub View_CustomDrawGroupRow(sender As Object, e As RowObjectCustomDrawEventArgs)
            Dim info As GridGroupRowInfo = TryCast(e.Info, GridGroupRowInfo)
            ' TrimStart strips the padding added on earlier paints, so the nine leading spaces
            ' don't pile up on each redraw. They leave room for the checkbox drawn after the
            ' belnorex button.
            info.GroupText = String.Format("         {0}", info.GroupText.TrimStart())
            ' Handled = True suppresses the default paint, so the background must be filled here.
            e.Info.Paint.FillRectangle(e.Cache, e.Appearance, e.Bounds)
            e.Painter.DrawObject(e.Info)
            Dim r As Rectangle = info.ButtonBounds
            ' The box keeps the button's size and moves right by its width plus 7. With a 9-pixel
            ' button it shifts 16 pixels, starting 7 pixels past the button's right edge.
            r.Offset(r.Width + CheckboxIndent * 2 - 1, 0)
            DrawCheckBox(e.Cache, r, IsGroupRowSelected(e.RowHandle))
            e.Handled = True
        End Sub

        Private Sub view_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)
            If e.Column Is BaseCheckColumn Then
                ' Values are keyed by ListSourceRowIndex, which is converted to a handle before
                ' the list is read or changed.
                If e.IsGetData Then
                    e.Value = IsRowInternalSelected(BaseView.GetRowHandle(e.ListSourceRowIndex))
                    Return
                End If
                If e.IsSetData Then
                    SelectInternalRow(BaseView.GetRowHandle(e.ListSourceRowIndex), CBool(e.Value), True)
                End If
            End If
        End Sub

        Private Sub view_Disposed(sender As Object, e As EventArgs)
            ' Detaching on dispose also removes the view from the manager.
            Detach()
        End Sub

        Private Sub view_KeyDown(sender As Object, e As KeyEventArgs)
            ' Space on the check column acts like a click on a check cell: it flips every
            ' highlighted row, or else the focused one.
            If BaseView.FocusedColumn Is BaseCheckColumn AndAlso e.KeyCode = Keys.Space Then
                If BaseView.SelectedRowsCount > 1 Then
                    Dim selectedRows As Integer() = BaseView.GetSelectedRows()
                    For Each handle As Integer In selectedRows
                        InvertRowSelection(handle)
                    Next
                    Return
                End If
                InvertRowSelection(BaseView.FocusedRowHandle)
            End If
        End Sub

        Private Sub view_RowStyle(sender As Object, e As RowStyleEventArgs)
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property BaseCheckColumn As GridColumn
            Get
                ' Looked up by name on every call, and Nothing when no such column exists. It
                ' throws when no view is attached.
                Return BaseView.Columns.ColumnByName(CheckColumnName)
            End Get
        End Property

        Public ReadOnly Property BaseView As GridView
            Get
                Return _view
            End Get
        End Property

        Public ReadOnly Property EditForPainting As RepositoryItemCheckEdit
            Get
                ' Added to the grid's repository on first use, so a view must be attached by then.
                ' It stays cached after Detach and after attaching to another grid.
                If fEditForPainting Is Nothing Then
                    fEditForPainting = TryCast(BaseView.GridControl.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
                End If
                Return fEditForPainting
            End Get
        End Property

        Public ReadOnly Property SelectedCount As Integer
            Get
                ' Counts only row objects tracked through the unbound handler.
                Return selection.Count
            End Get
        End Property

        Public Shared ReadOnly Property Manager As GridCheckSelectionManager
            Get
                Return GridCheckSelectionManager.Instance
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Typed access to the view and column. DirectCast throws InvalidCastException if the actual
    ''' objects are not of these types.
    ''' </summary>
    Public Class GridCheckSelectionBaseHelper(Of ViewType As GridView, ColumnType As {GridColumn, New})
        Inherits GridCheckSelectionBase

        Public ReadOnly Property CheckColumn As ColumnType
            Get
                Return DirectCast(CObj(BaseCheckColumn), ColumnType)
            End Get
        End Property

        Public ReadOnly Property View As ViewType
            Get
                Return DirectCast(CObj(BaseView), ViewType)
            End Get
        End Property

    End Class

    Public Class GridCheckSelectionGridViewHelper
        Inherits GridCheckSelectionBaseHelper(Of GridView, GridColumn)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Attaches at once with internal tracking on. The parameterless constructor leaves the
        ''' helper detached until Attach is called.
        ''' </summary>
        Public Sub New(view As GridView)
            Attach(view, True)
        End Sub

    End Class

    ''' <summary>
    ''' Shared map from each attached view to its selection object, so code that has only the view
    ''' can find the selection.
    ''' </summary>
    Public Class GridCheckSelectionManager

        Private Shared fInstance As GridCheckSelectionManager
        Private fManagedViews As Dictionary(Of BaseView, GridCheckSelectionBase)

        Public Sub AddView(view As BaseView, gridSelection As GridCheckSelectionBase)
            ' The first mapping for a view is kept; a second AddView for the same view does not
            ' replace it.
            If Not ManagedViews.ContainsKey(view) Then
                ManagedViews.Add(view, gridSelection)
            End If
        End Sub

        Public Function [Get](view As BaseView) As GridCheckSelectionBase
            Dim result As GridCheckSelectionBase
            ' Returns Nothing for a view that was never attached or has been detached.
            If ManagedViews.ContainsKey(view) Then
                result = ManagedViews(view)
            Else
                result = Nothing
            End If
            Return result
        End Function

        Public Sub RemoveView(view As BaseView)
            If ManagedViews.ContainsKey(view) Then
                ManagedViews.Remove(view)
            End If
        End Sub

        Public ReadOnly Property ManagedViews As Dictionary(Of BaseView, GridCheckSelectionBase)
            Get
                ' Created on first read and kept for the life of the shared instance.
                If fManagedViews Is Nothing Then
                    fManagedViews = New Dictionary(Of BaseView, GridCheckSelectionBase)()
                End If
                Return fManagedViews
            End Get
        End Property

        Public Shared ReadOnly Property Instance As GridCheckSelectionManager
            Get
                If fInstance Is Nothing Then
                    fInstance = New GridCheckSelectionManager()
                End If
                Return fInstance
            End Get
        End Property

    End Class

End Namespace
