' Base control that shows an XPO collection in a derived class's grid, holding back the binding
' while the control is hidden or while the collection's session is still loading objects.
' Assigning Collection calls SetDatasource, VisibleChanged retries it, and during a load a
' one-time ObjectsLoaded handler retries it once loading ends. SessionLoadedHandled records
' whether that handler is attached, so it is added at most once and is detached when the
' collection is replaced.
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid
Imports Belnorex.Data

Namespace xUi
Public Class BaseDetailCollectionControl
#Region " Declarations "
    Private fCollection As XPBaseCollection
    Private SessionLoadedHandled As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Protected Properties "
    Public Property Collection As XPBaseCollection
        Get
            Return Me.fCollection
        End Get
        Set(value As XPBaseCollection)

            ' Detaches a pending load handler from the previous collection's session so that
            ' session no longer calls back into this control.
            If Me.SessionLoadedHandled AndAlso Me.fCollection IsNot Nothing Then
                RemoveHandler Me.fCollection.Session.ObjectsLoaded, AddressOf Me.SessionLoaded
            End If
            Me.SessionLoadedHandled = False
            Me.fCollection = value

            If value IsNot Nothing Then
                Me.OnDatasourceChanging(Me.fCollection)
                Me.SetDatasource()
            Else
                ' A Nothing collection clears the grid, but OnDatasourceChanged runs only when a
                ' grid exists; OnCollectionChanged runs in both branches.
                If Me.DatasourceControl IsNot Nothing Then
                    Me.Datasource = Nothing
                    Me.OnDatasourceChanged()
                End If
            End If
            Me.OnCollectionChanged()
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing here, which makes SetDatasource do nothing; derived controls override it to
    ''' supply their grid.
    ''' </summary>
    Protected Overridable ReadOnly Property DatasourceControl As GridControl
        Get
            Return Nothing
        End Get
    End Property
    Protected ReadOnly Property Session As Data.IBelnorexSession
        Get
            If Collection IsNot Nothing Then
                Return Collection.Session
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region " Private/protected Properties "
    Private Property Datasource As Object
        Get
            Return If(Me.DatasourceControl Is Nothing, Nothing, Me.DatasourceControl.DataSource)
        End Get
        Set(value As Object)
            If Me.DatasourceControl IsNot Nothing Then Me.DatasourceControl.DataSource = value
        End Set
    End Property
#End Region

#Region " Protected Methods "
    Protected Overridable Sub OnCollectionChanged()

    End Sub
    Protected Overridable Sub OnDatasourceChanged()

    End Sub
    Protected Overridable Sub OnDatasourceChanging(newCollection As XPBaseCollection)

    End Sub
#End Region

#Region " Private Methods "


    Private Sub BaseDetailCollectionControl_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Me.SetDatasource()
    End Sub


    Private Sub SessionLoaded(sender As Object, e As DevExpress.Xpo.ObjectsManipulationEventArgs)
        Dim loadingSession As DevExpress.Xpo.Session = DirectCast(sender, DevExpress.Xpo.Session)
        ' Ignores notifications raised while the session still reports loading, and binds only if
        ' the collection still uses the session that finished.
        If loadingSession.IsObjectsLoading = False Then
            RemoveHandler loadingSession.ObjectsLoaded, AddressOf Me.SessionLoaded
            Me.SessionLoadedHandled = False
            If Me.Collection IsNot Nothing AndAlso Me.Collection.Session Is loadingSession Then Me.SetDatasource()
        End If
    End Sub

    Private Sub SetDatasource()
        If Me.Visible = False OrElse Me.DatasourceControl Is Nothing Then Exit Sub

        ' When a handler is already attached, this check fails and the collection is assigned even
        ' though loading continues.
        If Me.Collection IsNot Nothing AndAlso
        Me.Collection.Session.IsObjectsLoading AndAlso
        Me.SessionLoadedHandled = False Then
            AddHandler Me.Collection.Session.ObjectsLoaded, AddressOf Me.SessionLoaded
            Me.SessionLoadedHandled = True
            Exit Sub
        End If

        Me.Datasource = Me.Collection
        Me.OnDatasourceChanged()
    End Sub
#End Region
End Class
End Namespace
