' Stand-in for DevExpress.XtraGrid.Views.Base.BaseView: a view of a grid's data, drawn in a child control of the grid.
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base.ViewInfo

Namespace DevExpress.XtraGrid.Views.Base

    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private fGrid As GridControl
        Private fHost As Control
        Protected fInitializing As Integer
        Protected fUpdating As Integer

        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event GotFocus As EventHandler
        Public Event LostFocus As EventHandler
        Public Event BeforeLoadLayout As LayoutAllowEventHandler
        Public Event LayoutUpgrade As LayoutUpgradeEventHandler
        Public Event DataSourceChanged As EventHandler

        Public Sub New()
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ViewCaption As String = ""
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
        Public Property SynchronizeClones As Boolean = True
        Public ReadOnly Property OptionsLayout As New OptionsLayoutGrid
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)

        Public Property GridControl As GridControl
            Get
                Return fGrid
            End Get
            Set(value As GridControl)
                fGrid = value
            End Set
        End Property

        ''' <summary>The registration the view kind was created from (it makes the view info).</summary>
        Friend Property Registrator As DevExpress.XtraGrid.Registrator.BaseInfoRegistrator

        ''' <summary>The view this one is a detail of, or Nothing for a top-level view.</summary>
        Public Property ParentView As BaseView
        Public Property SourceRowHandle As Integer = GridControl.InvalidRowHandle

        Public ReadOnly Property IsDetailView As Boolean
            Get
                Return ParentView IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property DetailLevel As Integer
            Get
                Return If(ParentView Is Nothing, 0, ParentView.DetailLevel + 1)
            End Get
        End Property

        Public ReadOnly Property IsFocusedView As Boolean
            Get
                Return fGrid IsNot Nothing AndAlso fGrid.FocusedView Is Me
            End Get
        End Property

        Public ReadOnly Property IsLoading As Boolean
            Get
                Return fInitializing > 0
            End Get
        End Property

        ''' <summary>The control the view draws in (created on first use).</summary>
        Protected Friend ReadOnly Property HostControl As Control
            Get
                If fHost Is Nothing Then fHost = CreateHostControl()
                Return fHost
            End Get
        End Property

        Protected MustOverride Function CreateHostControl() As Control

        Friend Sub AttachToGrid(grid As GridControl)
            Dim h = HostControl
            h.Dock = DockStyle.Fill
            If h.Parent IsNot grid Then grid.Controls.Add(h)
            h.BringToFront()
        End Sub

        Friend Sub DetachFromGrid()
            If fHost IsNot Nothing AndAlso fHost.Parent IsNot Nothing Then fHost.Parent.Controls.Remove(fHost)
        End Sub

        Friend MustOverride Sub SetDataSource(grid As GridControl, dataSource As Object, dataMember As String)

        Public MustOverride Function GetRow(rowHandle As Integer) As Object

        Public Overridable Sub RefreshData()
        End Sub

        Public Overridable Sub LayoutChanged()
        End Sub

        Public Overridable Sub BeginUpdate()
            fUpdating += 1
        End Sub

        Public Overridable Sub EndUpdate()
            If fUpdating > 0 Then fUpdating -= 1
            If fUpdating = 0 Then LayoutChanged()
        End Sub

        Public Sub BeginDataUpdate()
            BeginUpdate()
        End Sub

        Public Sub EndDataUpdate()
            EndUpdate()
        End Sub

        Public Overridable Function PostEditor() As Boolean
            Return True
        End Function

        Public Overridable Function UpdateCurrentRow() As Boolean
            Return True
        End Function

        Public Overridable Sub Focus()
            If fHost IsNot Nothing Then fHost.Focus()
        End Sub

        Public Overridable Sub Invalidate()
            fHost?.Invalidate()
        End Sub

        Public Overridable Function GetViewInfo() As BaseViewInfo
            If Registrator IsNot Nothing Then Return Registrator.CreateViewInfo(Me)
            Return New BaseViewInfo(Me)
        End Function

        ''' <summary>Copies settings and columns from another view; with copyEvents its handlers too.</summary>
        Public Overridable Sub Assign(v As BaseView, copyEvents As Boolean)
            If v Is Nothing Then Return
            Name = v.Name
            ViewCaption = v.ViewCaption
            OptionsLayout.Assign(v.OptionsLayout)
            If copyEvents Then CopyEventHandlers(v)
        End Sub

        Private Sub CopyEventHandlers(source As BaseView)
            Dim t = source.GetType()
            While t IsNot Nothing AndAlso t IsNot GetType(Component)
                For Each f In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                    If GetType([Delegate]).IsAssignableFrom(f.FieldType) AndAlso f.DeclaringType.IsAssignableFrom(Me.GetType()) Then
                        f.SetValue(Me, f.GetValue(source))
                    End If
                Next
                t = t.BaseType
            End While
        End Sub

        ' Input from the host control is raised as the view's own events and the grid's.
        Protected Friend Sub RaiseMouse(kind As Integer, e As MouseEventArgs)
            Select Case kind
                Case 0 : RaiseEvent MouseDown(Me, e)
                Case 1 : RaiseEvent MouseUp(Me, e)
                Case 2 : RaiseEvent MouseMove(Me, e)
                Case 3 : RaiseEvent Click(Me, e)
                Case 4 : RaiseEvent DoubleClick(Me, e)
            End Select
            fGrid?.ForwardMouse(kind, e)
        End Sub

        Protected Friend Sub RaiseKey(kind As Integer, e As KeyEventArgs)
            If kind = 0 Then RaiseEvent KeyDown(Me, e) Else RaiseEvent KeyUp(Me, e)
            If Not e.Handled Then fGrid?.ForwardKey(kind, e)
        End Sub

        Protected Friend Sub RaiseKeyPress(e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
            If Not e.Handled Then fGrid?.ForwardKeyPress(e)
        End Sub

        Protected Friend Sub RaiseFocus(got As Boolean)
            If got Then
                If fGrid IsNot Nothing Then fGrid.FocusedView = Me
                RaiseEvent GotFocus(Me, EventArgs.Empty)
            Else
                RaiseEvent LostFocus(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Sub RaiseDataSourceChanged()
            RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
        End Sub

        ' ---- layout persistence: an XML document of the view's settings ----

        Protected Overridable Sub SaveLayoutCore(root As XElement)
        End Sub

        Protected Overridable Sub RestoreLayoutCore(root As XElement, options As OptionsLayoutGrid)
        End Sub

        Private Function BuildLayout() As XDocument
            Dim root As New XElement("ViewLayout", New XAttribute("View", Me.GetType().Name), New XAttribute("Version", If(OptionsLayout.LayoutVersion, "")))
            SaveLayoutCore(root)
            Return New XDocument(root)
        End Function

        Private Sub ApplyLayout(doc As XDocument, options As OptionsLayoutGrid)
            Dim root = doc.Root
            If root Is Nothing OrElse root.Name.LocalName <> "ViewLayout" Then Return
            Dim version = CStr(root.Attribute("Version"))
            Dim e As New LayoutAllowEventArgs(version)
            RaiseEvent BeforeLoadLayout(Me, e)
            If Not e.Allow Then Return
            BeginUpdate()
            Try
                RestoreLayoutCore(root, If(options, OptionsLayout))
            Finally
                EndUpdate()
            End Try
            If version <> If(OptionsLayout.LayoutVersion, "") Then RaiseEvent LayoutUpgrade(Me, New LayoutUpgradeEventArgs(version))
        End Sub

        Public Sub SaveLayoutToStream(stream As Stream)
            BuildLayout().Save(stream)
        End Sub

        ''' <summary>
        ''' The options argument is ignored here, so everything SaveLayoutCore writes is saved. In
        ''' DevExpress the options choose which settings go into the layout.
        ''' </summary>
        Public Sub SaveLayoutToStream(stream As Stream, options As OptionsLayoutGrid)
            SaveLayoutToStream(stream)
        End Sub

        Public Sub RestoreLayoutFromStream(stream As Stream)
            RestoreLayoutFromStream(stream, Nothing)
        End Sub

        ''' <summary>Applies a saved layout; a layout in another format is ignored.</summary>
        Public Sub RestoreLayoutFromStream(stream As Stream, options As OptionsLayoutGrid)
            Dim doc As XDocument
            Try
                doc = XDocument.Load(stream)
            Catch ex As Xml.XmlException
                Return
            End Try
            ApplyLayout(doc, options)
        End Sub

        Public Sub SaveLayoutToXml(xmlFile As String)
            BuildLayout().Save(xmlFile)
        End Sub

        ''' <summary>
        ''' As in the stream overload, the options are ignored here, whereas DevExpress saves only
        ''' the settings they select.
        ''' </summary>
        Public Sub SaveLayoutToXml(xmlFile As String, options As OptionsLayoutGrid)
            SaveLayoutToXml(xmlFile)
        End Sub

        Public Sub RestoreLayoutFromXml(xmlFile As String)
            RestoreLayoutFromXml(xmlFile, Nothing)
        End Sub

        Public Sub RestoreLayoutFromXml(xmlFile As String, options As OptionsLayoutGrid)
            If Not File.Exists(xmlFile) Then Return
            Using s = File.OpenRead(xmlFile)
                RestoreLayoutFromStream(s, options)
            End Using
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing += 1
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            If fInitializing > 0 Then fInitializing -= 1
            If fInitializing = 0 Then OnEndInit()
        End Sub

        Protected Overridable Sub OnEndInit()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fHost IsNot Nothing Then
                fHost.Dispose()
                fHost = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base.ViewInfo

    Public Class BaseViewInfo
        Public Sub New(view As BaseView)
            Me.View = view
        End Sub
        Public ReadOnly Property View As BaseView
        Public Property Bounds As Rectangle
        Public Overridable Sub CalcViewInfo()
        End Sub
    End Class

    Public Class BaseHitInfo
        Public Property HitPoint As Point
    End Class

End Namespace
