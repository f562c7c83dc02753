' Lets rows of DevExpress grids be dragged onto other grids as links, while
' BelnorexDragDropLinkController decides whether each drag or drop is allowed and carries out the
' drop. Attach hooks mouse events on the grid's focused view to start a drag, and drag events on
' the grid to accept one; Detach removes the same hooks, and Dispose detaches every grid still
' registered. A left press on a row followed by a move past the system drag rectangle turns that
' row into a BelnorexDragDropLinkInfo, which becomes the drag data. At drag over and at drop, the
' row under the cursor is turned into a target info in the same way. All attached views share one
' field that holds the pressed row.
Imports System.Drawing
Imports System.Windows.Forms
Imports Belnorex.Data
Imports Belnorex.Data.Objects

Namespace xUi
''' <summary>
''' One instance can serve several grids; fAttachedGrids and fAttachedViews record them so Detach
''' and Dispose can find what was hooked.
''' </summary>
Public Class BelnorexDragDropLinkGridHelper
    Implements IBelnorexDragDropLinkHelper, IDisposable

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Constructs and attaches in one step; the parameterless constructor leaves the helper
    ''' attached to nothing until Attach is called.
    ''' </summary>
    Public Sub New(gridControl As DevExpress.XtraGrid.GridControl)
        Attach(gridControl)
    End Sub
    Public Sub Attach(grid As DevExpress.XtraGrid.GridControl)
        ' Handlers go on the view focused at call time. Detach unhooks that same view.
        Dim view As DevExpress.XtraGrid.Views.Base.BaseView = TryCast(grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)
        AddHandler view.MouseDown, AddressOf view_MouseDown
        AddHandler view.MouseMove, AddressOf view_MouseMove
        ' The view is keyed by grid, so Detach removes handlers from this view even if the grid's
        ' focus has since moved to another view.
        fAttachedViews(grid) = view

        AddHandler grid.DragOver, AddressOf grid_DragOver
        AddHandler grid.DragDrop, AddressOf grid_DragDrop
        ' Without AllowDrop the grid raises no DragOver or DragDrop events.
        grid.AllowDrop = True
        If Not fAttachedGrids.Contains(grid) Then
            fAttachedGrids.Add(grid)
        End If
    End Sub

    Public Sub Detach(grid As DevExpress.XtraGrid.GridControl)
        Dim view As DevExpress.XtraGrid.Views.Base.BaseView = Nothing
        ' Falls back to the currently focused view only when Attach did not record a view for this
        ' grid.
        If Not fAttachedViews.TryGetValue(grid, view) Then
            view = TryCast(grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)
        End If
        RemoveHandler view.MouseDown, AddressOf view_MouseDown
        RemoveHandler view.MouseMove, AddressOf view_MouseMove
        fAttachedViews.Remove(grid)

        RemoveHandler grid.DragOver, AddressOf grid_DragOver
        RemoveHandler grid.DragDrop, AddressOf grid_DragDrop
        grid.AllowDrop = False
        If fAttachedGrids.Contains(grid) Then
            fAttachedGrids.Remove(grid)
        End If
    End Sub

    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Detaching iterates a copy made by ToList because Detach removes each grid from
    ''' fAttachedGrids during the loop; disposedValue makes any later call do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                For Each grid In fAttachedGrids.ToList
                    Me.Detach(grid)
                Next
            End If
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
    End Sub
    ''' <summary>
    ''' Builds the info for a point given in the grid's client coordinates. On a data row, an XPView
    ''' source gives the type and reads the key from the ViewRecord, while an XPBaseCollection
    ''' source gives the row object itself and its GetID. Off a data row, an
    ''' IBelnorexAssociationCollection source stands for its related object. Any other source leaves
    ''' the type and ID unset.
    ''' </summary>
    Private Function GetDragDropInfo(gridControl As DevExpress.XtraGrid.GridControl, point As Point) As BelnorexDragDropLinkInfo
        Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = CType(gridControl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).CalcHitInfo(point)
        Dim mousePoint As New BelnorexDragDropLinkInfo()
        If hitInfo.InDataRow Then
            If TypeOf gridControl.DataSource Is DevExpress.Xpo.XPView Then
                Dim xpView = DirectCast(gridControl.DataSource, DevExpress.Xpo.XPView)
                mousePoint.DataType = xpView.ObjectType
                mousePoint.ID = CType(DirectCast(gridControl.FocusedView.GetRow(hitInfo.RowHandle), DevExpress.Xpo.ViewRecord)(xpView.ObjectClassInfo.KeyProperty.Name), Integer)
            ElseIf TypeOf gridControl.DataSource Is DevExpress.Xpo.XPBaseCollection Then
                Dim xpCollection = DirectCast(gridControl.DataSource, DevExpress.Xpo.XPBaseCollection)
                mousePoint.DataType = xpCollection.GetObjectClassInfo().ClassType
                mousePoint.CurrentObject = CType(gridControl.FocusedView.GetRow(hitInfo.RowHandle), BaseObject)
                mousePoint.ID = mousePoint.CurrentObject.GetID
            End If
        Else
            If TypeOf gridControl.DataSource Is IBelnorexAssociationCollection Then
                Dim associationCollection = DirectCast(gridControl.DataSource, IBelnorexAssociationCollection)
                mousePoint.DataType = associationCollection.RelatedObject().GetType
                mousePoint.CurrentObject = associationCollection.RelatedObject
                mousePoint.ID = mousePoint.CurrentObject.GetID
            End If
        End If
        ' The parent form and the column's field name are set whatever the data source, so even an
        ' info without a type carries them.
        mousePoint.ParentForm = gridControl.FindForm
        If Not hitInfo.Column Is Nothing Then
            mousePoint.Args.Add("field", hitInfo.Column.FieldName)
        End If
        Return mousePoint
    End Function
    Private Function GetDragDropInfo(gridControl As DevExpress.XtraGrid.GridControl, x As Integer, y As Integer) As BelnorexDragDropLinkInfo
        Return GetDragDropInfo(gridControl, New Point(x, y))
    End Function
    ''' <summary>
    ''' The drop point arrives in screen coordinates, so PointToClient converts it before the hit
    ''' test. IsDropAllowed is checked again here, before ProcessLinkDrop, and not only in DragOver.
    ''' </summary>
    Private Sub grid_DragDrop(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(GetType(BelnorexDragDropLinkInfo)) Then
            Dim grid = CType(sender, DevExpress.XtraGrid.GridControl)
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = CType(grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).CalcHitInfo(grid.PointToClient(New Point(e.X, e.Y)))
            Dim sourcePoint = CType(e.Data.GetData(GetType(BelnorexDragDropLinkInfo)), BelnorexDragDropLinkInfo)
            Dim targetPoint = GetDragDropInfo(sender, DirectCast(sender, DevExpress.XtraGrid.GridControl).PointToClient(New Point(e.X, e.Y)))
            Dim args As New BelnorexDragDropLinkEventArgs(Me, sourcePoint, targetPoint)
            If BelnorexDragDropLinkController.IsDropAllowed(args) Then
                BelnorexDragDropLinkController.ProcessLinkDrop(args)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only Link is offered, matching the effect passed to DoDragDrop; when the controller refuses,
    ''' the effect is not set here.
    ''' </summary>
    Private Sub grid_DragOver(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(GetType(BelnorexDragDropLinkInfo)) Then
            Dim data As BelnorexDragDropLinkInfo = CType(e.Data.GetData(GetType(BelnorexDragDropLinkInfo)), BelnorexDragDropLinkInfo)
            Dim targetPoint As BelnorexDragDropLinkInfo = GetDragDropInfo(sender, DirectCast(sender, DevExpress.XtraGrid.GridControl).PointToClient(New Point(e.X, e.Y)))
            Dim args As New BelnorexDragDropLinkEventArgs(Me, data, targetPoint)
            If BelnorexDragDropLinkController.IsDropAllowed(args) Then
                e.Effect = DragDropEffects.Link
            End If
        End If
    End Sub
    Private downHitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = Nothing

    ''' <summary>
    ''' Records the press only for a plain left click on a data row (handle 0 or higher); any other
    ''' press clears it, so a later move cannot start a drag.
    ''' </summary>
    Private Sub view_MouseDown(sender As Object, e As MouseEventArgs)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        downHitInfo = Nothing

        Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(New Point(e.X, e.Y))

        If Control.ModifierKeys = Keys.None AndAlso (e.Button = MouseButtons.Left And hitInfo.RowHandle >= 0) Then
            downHitInfo = hitInfo
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag once the cursor leaves a rectangle of SystemInformation.DragSize centred on
    ''' the press point. With a 4 by 4 drag size and a press at (100, 50), the rectangle covers x 98
    ''' to 101 and y 48 to 51, so a move to (103, 50) starts the drag.
    ''' </summary>
    Private Sub view_MouseMove(sender As Object, e As MouseEventArgs)
        Dim grid As DevExpress.XtraGrid.GridControl = DirectCast(sender, DevExpress.XtraGrid.Views.Base.BaseView).GridControl
        If e.Button = MouseButtons.Left And downHitInfo IsNot Nothing Then
            Dim dragSize As Size = SystemInformation.DragSize
            Dim dragRect As New Rectangle(New Point(CInt(downHitInfo.HitPoint.X - dragSize.Width / 2), CInt(downHitInfo.HitPoint.Y - dragSize.Height / 2)), dragSize)
            If Not dragRect.Contains(New Point(e.X, e.Y)) Then
                ' The source is the row under the press point. The target
                ' is filled in at drop.
                Dim draggedPoint As BelnorexDragDropLinkInfo = GetDragDropInfo(grid, downHitInfo.HitPoint)
                ' The target is still an empty info at this stage, so IsDragAllowed can judge only
                ' the source.
                Dim draggedArgs As New BelnorexDragDropLinkEventArgs(Me, draggedPoint, New BelnorexDragDropLinkInfo)
                If BelnorexDragDropLinkController.IsDragAllowed(draggedArgs) Then
                    ' DoDragDrop returns only when the drag operation ends. downHitInfo is then
                    ' cleared, so further moves need a new press, and the DevExpress mouse args
                    ' are marked handled.
                    grid.DoDragDrop(draggedPoint, DragDropEffects.Link)
                    downHitInfo = Nothing
                    DevExpress.Utils.DXMouseEventArgs.GetMouseArgs(e).Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Grids currently attached; Dispose detaches each of them.
    ''' </summary>
    Private fAttachedGrids As New List(Of DevExpress.XtraGrid.GridControl)
    Private fAttachedViews As New Dictionary(Of DevExpress.XtraGrid.GridControl, DevExpress.XtraGrid.Views.Base.BaseView)

End Class


End Namespace
