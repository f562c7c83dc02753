' Stand-in for DevExpress.XtraGrid.GridControl: a WinForms control that shows its main view (a view draws itself in a child control).
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Registrator
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Public Const AutoFilterRowHandle As Integer = Integer.MinValue + 2

        Private fMainView As BaseView
        Private fFocusedView As BaseView
        Private fDataSource As Object
        Private fDataMember As String = ""
        Private fAvailable As InfoCollection
        Private fInit As Integer

        Public Event FocusedViewChanged As ViewFocusEventHandler
        Public Event ViewRegistered As ViewOperationEventHandler
        Public Event ViewRemoved As ViewOperationEventHandler
        Public Event PaintEx As PaintExEventHandler
        Public Event ProcessGridKey As KeyEventHandler

        Public Sub New()
            ViewCollection = New ViewRepositoryCollection(Me)
            LevelTree = New GridLevelNode With {.Grid = Me}
            RepositoryItems = New RepositoryItemCollection
            EmbeddedNavigator = New ControlNavigator
            Size = New Size(400, 200)
        End Sub

        Public ReadOnly Property ViewCollection As ViewRepositoryCollection
        Public ReadOnly Property Views As ViewRepositoryCollection
            Get
                Return ViewCollection
            End Get
        End Property
        Public ReadOnly Property LevelTree As GridLevelNode
        Public ReadOnly Property RepositoryItems As RepositoryItemCollection
        Public Property ExternalRepository As PersistentRepository
        Public ReadOnly Property EmbeddedNavigator As ControlNavigator
        Private fNavigator As NavigatorBar
        Private fUseNavigator As Boolean

        Public Property UseEmbeddedNavigator As Boolean
            Get
                Return fUseNavigator
            End Get
            Set(value As Boolean)
                fUseNavigator = value
                If value AndAlso fNavigator Is Nothing Then
                    fNavigator = New NavigatorBar(Me)
                    Controls.Add(fNavigator)
                End If
                If fNavigator IsNot Nothing Then
                    fNavigator.Visible = value
                    If value Then fNavigator.Rebuild()
                End If
            End Set
        End Property

        Friend ReadOnly Property CurrentMainView As BaseView
            Get
                Return fMainView
            End Get
        End Property

        ''' <summary>Called by the main view when its focused row or row count changes.</summary>
        Friend Sub OnViewRowsChanged()
            If fUseNavigator Then fNavigator?.UpdateText()
        End Sub
        Public Property ShowOnlyPredefinedDetails As Boolean
        Public Property MenuManager As Object
        Public Property ToolTipController As DevExpress.Utils.ToolTipController
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return fInit = 0 AndAlso IsHandleCreated
            End Get
        End Property

        Protected ReadOnly Property AvailableViews As InfoCollection
            Get
                If fAvailable Is Nothing Then
                    fAvailable = New InfoCollection
                    RegisterAvailableViewsCore(fAvailable)
                End If
                Return fAvailable
            End Get
        End Property

        ''' <summary>
        ''' Only these five view kinds are registered in this stub, while the DevExpress grid also
        ''' offers others, such as CardView. So CreateView given a name like "CardView" finds no
        ''' registrator and falls back to a GridView.
        ''' </summary>
        Protected Overridable Sub RegisterAvailableViewsCore(collection As InfoCollection)
            collection.Add(New GridInfoRegistrator)
            collection.Add(New BandedGridInfoRegistrator)
            collection.Add(New AdvBandedGridInfoRegistrator)
            collection.Add(New LayoutViewInfoRegistrator)
            collection.Add(New TileViewInfoRegistrator)
        End Sub

        Public Function CreateView(viewName As String) As BaseView
            Dim reg = AvailableViews.Item(viewName)
            If reg Is Nothing Then reg = AvailableViews.Item("GridView")
            Dim v = reg.CreateView(Me)
            v.GridControl = Me
            v.Registrator = reg
            Return v
        End Function

        Protected Overridable Function CreateDefaultView() As BaseView
            Return CreateView("GridView")
        End Function

        Public Property MainView As BaseView
            Get
                If fMainView Is Nothing AndAlso fInit = 0 AndAlso Not IsDisposed Then Me.MainView = CreateDefaultView()
                Return fMainView
            End Get
            Set(value As BaseView)
                If value Is fMainView Then Return
                If fMainView IsNot Nothing Then fMainView.DetachFromGrid()
                fMainView = value
                If value IsNot Nothing Then
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                    value.GridControl = Me
                    AssignRegistrator(value)
                    value.AttachToGrid(Me)
                    If AllowDrop Then SetAllowDrop(value.HostControl, True)
                    value.SetDataSource(Me, fDataSource, fDataMember)
                End If
                fFocusedView = value
            End Set
        End Property

        Public Property DefaultView As BaseView
            Get
                Return MainView
            End Get
            Set(value As BaseView)
                MainView = value
            End Set
        End Property

        Public Property FocusedView As BaseView
            Get
                Return If(fFocusedView, fMainView)
            End Get
            Set(value As BaseView)
                If value Is fFocusedView Then Return
                Dim prev = fFocusedView
                fFocusedView = value
                RaiseEvent FocusedViewChanged(Me, New ViewFocusEventArgs(TryCast(value, ColumnView), TryCast(prev, ColumnView)))
            End Set
        End Property

        <AttributeProvider(GetType(IListSource))>
        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                If value Is fDataSource AndAlso value IsNot Nothing Then Return
                fDataSource = value
                If fInit = 0 Then MainView?.SetDataSource(Me, fDataSource, fDataMember)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return fDataMember
            End Get
            Set(value As String)
                fDataMember = If(value, "")
                If fInit = 0 AndAlso fMainView IsNot Nothing Then fMainView.SetDataSource(Me, fDataSource, fDataMember)
            End Set
        End Property

        Public Sub RefreshDataSource()
            fMainView?.RefreshData()
        End Sub

        Public Sub ForceInitialize()
            If fMainView Is Nothing Then MainView = CreateDefaultView()
            fMainView.RefreshData()
        End Sub

        Public Sub BeginUpdate()
            fMainView?.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            fMainView?.EndUpdate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInit -= 1
            If fInit = 0 AndAlso fUseNavigator Then fNavigator?.Rebuild()
            If fInit = 0 Then
                Dim v = MainView
                v?.SetDataSource(Me, fDataSource, fDataMember)
            End If
        End Sub

        ''' <summary>Finds the registration whose view name is the view's class name.</summary>
        Friend Sub AssignRegistrator(v As BaseView)
            If v.Registrator IsNot Nothing Then Return
            For Each reg In AvailableViews
                If reg.ViewName = v.GetType().Name Then v.Registrator = reg
            Next
        End Sub

        Friend Sub OnViewRegistered(v As BaseView, added As Boolean)
            If added Then AssignRegistrator(v)
            If added Then
                RaiseEvent ViewRegistered(Me, New ViewOperationEventArgs(v))
            Else
                RaiseEvent ViewRemoved(Me, New ViewOperationEventArgs(v))
            End If
        End Sub

        Friend Function RaiseProcessGridKey(e As KeyEventArgs) As Boolean
            RaiseEvent ProcessGridKey(Me, e)
            Return e.Handled
        End Function

        Friend Sub RaisePaintEx(g As Graphics, r As Rectangle)
            Using c As New DevExpress.Utils.Drawing.GraphicsCache(g)
                RaiseEvent PaintEx(Me, New PaintExEventArgs(c, r))
            End Using
        End Sub

        ' The view's own control reports mouse and key input as the grid's.
        Friend Sub ForwardMouse(kind As Integer, e As MouseEventArgs)
            Select Case kind
                Case 0 : OnMouseDown(e)
                Case 1 : OnMouseUp(e)
                Case 2 : OnMouseMove(e)
                Case 3 : OnMouseClick(e) : OnClick(e)
                Case 4 : OnMouseDoubleClick(e) : OnDoubleClick(e)
            End Select
        End Sub

        Friend Sub ForwardKey(kind As Integer, e As KeyEventArgs)
            If kind = 0 Then OnKeyDown(e) Else OnKeyUp(e)
        End Sub

        Friend Sub ForwardKeyPress(e As KeyPressEventArgs)
            OnKeyPress(e)
        End Sub

        Friend Sub ForwardDrag(kind As Integer, e As DragEventArgs)
            Select Case kind
                Case 0 : OnDragEnter(e)
                Case 1 : OnDragOver(e)
                Case 2 : OnDragDrop(e)
            End Select
        End Sub

        Public Overrides Property AllowDrop As Boolean
            Get
                Return MyBase.AllowDrop
            End Get
            Set(value As Boolean)
                MyBase.AllowDrop = value
                If fMainView IsNot Nothing Then SetAllowDrop(fMainView.HostControl, value)
            End Set
        End Property

        Private Shared Sub SetAllowDrop(c As Control, value As Boolean)
            c.AllowDrop = value
            For Each child As Control In c.Controls
                SetAllowDrop(child, value)
            Next
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            FocusedView?.Focus()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If fMainView Is Nothing Then MainView = CreateDefaultView()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each v In ViewCollection.ToArray()
                    v.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The views a grid owns: the main view and the level templates.</summary>
    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)

        Private ReadOnly fGrid As GridControl

        Friend Sub New(grid As GridControl)
            fGrid = grid
        End Sub

        Public Sub AddRange(views As BaseView())
            For Each v In views
                If Not Contains(v) Then Add(v)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseView)
            MyBase.InsertItem(index, item)
            item.GridControl = fGrid
            fGrid.OnViewRegistered(item, True)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim v = Me(index)
            MyBase.RemoveItem(index)
            fGrid.OnViewRegistered(v, False)
        End Sub
    End Class

    ''' <summary>One level of the master-detail tree: the relation name and the view shown for it.</summary>
    Public Class GridLevelNode
        Public Sub New()
            Nodes = New GridLevelNodeCollection(Me)
        End Sub
        Friend Property Grid As GridControl
        Public Property Parent As GridLevelNode
        Public Property RelationName As String = ""
        Public Property LevelTemplate As BaseView
        Public ReadOnly Property Nodes As GridLevelNodeCollection

        Public ReadOnly Property IsRootLevel As Boolean
            Get
                Return Parent Is Nothing
            End Get
        End Property

        Friend Function Find(relation As String) As GridLevelNode
            For Each n In Nodes
                If String.Equals(n.RelationName, relation, StringComparison.OrdinalIgnoreCase) Then Return n
            Next
            Return Nothing
        End Function
    End Class

    Public Class GridLevelNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridLevelNode)

        Private ReadOnly fOwner As GridLevelNode

        Friend Sub New(owner As GridLevelNode)
            fOwner = owner
        End Sub

        Public Sub AddRange(nodes As GridLevelNode())
            For Each n In nodes : Add(n) : Next
        End Sub

        Public Overloads Function Add(relationName As String, template As BaseView) As GridLevelNode
            Dim n As New GridLevelNode With {.RelationName = relationName, .LevelTemplate = template}
            Add(n)
            Return n
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridLevelNode)
            item.Parent = fOwner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>The navigator bar settings and, with UseEmbeddedNavigator, the bar under the view.</summary>
    Public Class ControlNavigator
        Public ReadOnly Property Buttons As New NavigatorButtons
        Public Property TextStringFormat As String = "Record {0} of {1}"
    End Class

    Public Class NavigatorButtons
        Public ReadOnly Property First As New NavigatorButton
        Public ReadOnly Property PrevPage As New NavigatorButton
        Public ReadOnly Property Prev As New NavigatorButton
        Public ReadOnly Property [Next] As New NavigatorButton
        Public ReadOnly Property NextPage As New NavigatorButton
        Public ReadOnly Property Last As New NavigatorButton
        Public ReadOnly Property Append As New NavigatorButton
        Public ReadOnly Property Remove As New NavigatorButton
        Public ReadOnly Property Edit As New NavigatorButton
        Public ReadOnly Property EndEdit As New NavigatorButton
        Public ReadOnly Property CancelEdit As New NavigatorButton
    End Class

    Public Class NavigatorButton
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
    End Class

    ''' <summary>The navigator bar: move, append, remove, post and cancel buttons and the record text.</summary>
    Friend Class NavigatorBar
        Inherits FlowLayoutPanel

        Private ReadOnly fGrid As GridControl
        Private ReadOnly fText As New Label With {.AutoSize = True, .Margin = New Padding(6, 5, 0, 0)}

        Public Sub New(grid As GridControl)
            fGrid = grid
            Dock = DockStyle.Bottom
            Height = 26
            WrapContents = False
        End Sub

        Private Function View() As ColumnView
            Return TryCast(fGrid.MainView, ColumnView)
        End Function

        Public Sub Rebuild()
            SuspendLayout()
            Controls.Clear()
            Dim b = fGrid.EmbeddedNavigator.Buttons
            Add(b.First, "|<", Sub() View()?.MoveFirst())
            ' In this stub PrevPage and NextPage move a single row, the same as Prev and Next. The
            ' DevExpress navigator moves a whole page for these two buttons.
            Add(b.PrevPage, "<<", Sub() View()?.MovePrev())
            Add(b.Prev, "<", Sub() View()?.MovePrev())
            Add(b.Next, ">", Sub() View()?.MoveNext())
            Add(b.NextPage, ">>", Sub() View()?.MoveNext())
            Add(b.Last, ">|", Sub() View()?.MoveLast())
            Add(b.Append, "+", Sub() View()?.AddNewRow())
            Add(b.Remove, "-", Sub()
                                   Dim v = View()
                                   If v IsNot Nothing AndAlso v.IsValidRowHandle(v.FocusedRowHandle) Then v.DeleteRow(v.FocusedRowHandle)
                               End Sub)
            Add(b.Edit, "Edit", Sub() View()?.ShowEditor())
            Add(b.EndEdit, "OK", Sub() View()?.UpdateCurrentRow())
            Add(b.CancelEdit, "X", Sub() View()?.CancelUpdateCurrentRow())
            Controls.Add(fText)
            ResumeLayout()
            UpdateText()
        End Sub

        Private Sub Add(button As NavigatorButton, caption As String, click As Action)
            If Not button.Visible Then Return
            ' A button's Enabled flag is copied only when the bar is rebuilt and is never changed
            ' by the focused position. The DevExpress navigator disables buttons by position
            ' itself, for example First and Prev on the first record.
            Dim c As New Button With {.Text = caption, .Width = 34, .Height = 22, .Margin = New Padding(1, 1, 0, 0), .Padding = Padding.Empty, .Enabled = button.Enabled, .TextAlign = ContentAlignment.MiddleCenter}
            AddHandler c.Click, Sub() click()
            Controls.Add(c)
        End Sub

        Public Sub UpdateText()
            Dim v = View()
            Dim count = If(v Is Nothing, 0, v.DataRowCount)
            Dim index = If(v Is Nothing OrElse Not v.IsDataRow(v.FocusedRowHandle), 0, v.FocusedRowHandle + 1)
            Try
                fText.Text = String.Format(If(fGrid.EmbeddedNavigator.TextStringFormat, ""), index, count)
            Catch ex As FormatException
                fText.Text = fGrid.EmbeddedNavigator.TextStringFormat
            End Try
        End Sub
    End Class

    Public Class ViewFocusEventArgs
        Inherits EventArgs
        Public Sub New(view As ColumnView, previousView As ColumnView)
            Me.View = view
            Me.PreviousView = previousView
        End Sub
        Public ReadOnly Property View As ColumnView
        Public ReadOnly Property PreviousView As ColumnView
    End Class
    Public Delegate Sub ViewFocusEventHandler(sender As Object, e As ViewFocusEventArgs)

    Public Class PaintExEventArgs
        Inherits EventArgs
        Public Sub New(cache As DevExpress.Utils.Drawing.GraphicsCache, clip As Rectangle)
            Me.Cache = cache
            ClipRectangle = clip
        End Sub
        Public ReadOnly Property Cache As DevExpress.Utils.Drawing.GraphicsCache
        Public ReadOnly Property ClipRectangle As Rectangle
    End Class
    Public Delegate Sub PaintExEventHandler(sender As Object, e As PaintExEventArgs)

    Public Class GridToolTipInfo
        Public Sub New(view As BaseView, obj As Object)
            Me.View = view
            Me.Object = obj
        End Sub
        Public ReadOnly Property View As BaseView
        Public ReadOnly Property [Object] As Object
    End Class

    Public Enum ColumnSortMode
        [Default]
        Value
        DisplayText
        Custom
    End Enum

    Public Enum ColumnFilterMode
        Value
        DisplayText
    End Enum

    Public Enum ColumnGroupInterval
        [Default]
        Value
        [Date]
        DateMonth
        DateYear
        DateRange
        Alphabetical
        DisplayText
    End Enum

    Public Enum FormatConditionEnum
        None
        Equal
        NotEqual
        Between
        NotBetween
        Less
        Greater
        GreaterOrEqual
        LessOrEqual
        Expression
    End Enum

End Namespace
