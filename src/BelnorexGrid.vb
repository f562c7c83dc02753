Imports DevExpress.Utils
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Extensions
Imports Belnorex.xUi

''' <summary>
''' A grid of one record type with its own toolbar (in the BarManager given): saved views and
''' added columns through Info (a GridCustomisationHelper), toolbar buttons added by the host,
''' and a refresh button when asked for. LoadDefaultView asks the host for the default columns.
''' </summary>
Public Class BelnorexGrid
    Inherits BaseControl

    Private ReadOnly fDock As New StandaloneBarDockControl With {.Dock = DockStyle.Top, .AutoSize = True}
    Private fBar As Bar
    Private fBarManager As BarManager
    Private fCollection As XPBaseCollection
    Private fRefreshButton As BelnorexBarItem(Of BarButtonItem)

    Public Event LoadDefaultView As EventHandler

    Public Sub New()
        GridControl = New GridControl With {.Dock = DockStyle.Fill}
        GridView = New GridView(GridControl)
        GridControl.MainView = GridView
        Controls.Add(GridControl)
        Controls.Add(fDock)
        Info = New GridCustomisationHelper
        AddHandler Info.LoadDefaultView, Sub(s, e) RaiseEvent LoadDefaultView(Me, e)
    End Sub

    Public ReadOnly Property GridControl As GridControl
    Public ReadOnly Property GridView As GridView
    Public ReadOnly Property Info As GridCustomisationHelper
    Public Property DataType As Type
    Public Property CustomisationKey As String
    Public Property ShowEmptyGridText As DefaultBoolean = DefaultBoolean.Default

    ''' <summary>The records shown.</summary>
    Public Property Collection As XPBaseCollection
        Get
            Return fCollection
        End Get
        Set(value As XPBaseCollection)
            fCollection = value
            GridControl.DataSource = value
        End Set
    End Property

    ''' <summary>The bar manager the grid's toolbar is placed in.</summary>
    Public Property BarManager As BarManager
        Get
            Return fBarManager
        End Get
        Set(value As BarManager)
            fBarManager = value
            fBar = Nothing
            If value Is Nothing Then Return
            value.DockControls.Add(fDock)
            fBar = New Bar(value, "BelnorexGrid") With {.DockStyle = BarDockStyle.Standalone, .StandaloneBarDockControl = fDock}
            value.Bars.Add(fBar)
            UpdateRefreshButton()
        End Set
    End Property

    Private fShowRefreshButton As Boolean
    Public Property ShowRefreshButton As Boolean
        Get
            Return fShowRefreshButton
        End Get
        Set(value As Boolean)
            fShowRefreshButton = value
            UpdateRefreshButton()
        End Set
    End Property

    Private Sub UpdateRefreshButton()
        If fBar Is Nothing Then Return
        If fRefreshButton Is Nothing AndAlso fShowRefreshButton Then
            fRefreshButton = AddToolbarButton(Of BarButtonItem)(Nothing)
            AddHandler fRefreshButton.ItemClick, Sub() fCollection?.Reload()
        End If
        If fRefreshButton Is Nothing Then Return
        If fShowRefreshButton Then fRefreshButton.Show("Refresh", Resources.Images.RefreshSvg) Else fRefreshButton.Hide()
    End Sub

    ''' <summary>Adds a button to the grid's toolbar (hidden until shown).</summary>
    Public Function AddToolbarButton(Of T As {BarItem, New})(Optional item As T = Nothing) As BelnorexBarItem(Of T)
        Dim b As New BelnorexBarItem(Of T)(item)
        b.BarLink = fBar?.AddItem(b.Item)
        Return b
    End Function

    ''' <summary>Once loaded, the saved views of the grid's type come into use (the user's default first).</summary>
    Private Sub BelnorexGrid_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DesignMode OrElse DataType Is Nothing Then Return
        Info.Attach(DataType, $"{FindForm()?.Name}{CustomisationKey}", GridView, fBar, Nothing, FindForm)
        Info.LoadUserDefaultView().DoNotAwait()
    End Sub
End Class
