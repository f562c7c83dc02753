' Stand-in for DevExpress.XtraGrid.Registrator: the named view kinds a grid can create.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Base.ViewInfo

Namespace DevExpress.XtraGrid.Registrator

    ''' <summary>
    ''' A registrator in this stub only names a view kind and creates the view and its view info,
    ''' while the DevExpress registrator also creates the kind's painter and input handler.
    ''' LayoutView and TileView keep the plain BaseViewInfo from this base class, unlike DevExpress,
    ''' where each of these kinds has its own view info.
    ''' </summary>
    Public MustInherit Class BaseInfoRegistrator
        Public MustOverride ReadOnly Property ViewName As String
        Public MustOverride Function CreateView(grid As GridControl) As BaseView
        Public Overridable Function CreateViewInfo(view As BaseView) As BaseViewInfo
            Return New BaseViewInfo(view)
        End Function
    End Class

    Public Class GridInfoRegistrator
        Inherits BaseInfoRegistrator
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return "GridView"
            End Get
        End Property
        Public Overrides Function CreateView(grid As GridControl) As BaseView
            Return New Views.Grid.GridView(grid)
        End Function
        Public Overrides Function CreateViewInfo(view As BaseView) As BaseViewInfo
            Return New Views.Grid.ViewInfo.GridViewInfo(CType(view, Views.Grid.GridView))
        End Function
    End Class

    Public Class BandedGridInfoRegistrator
        Inherits GridInfoRegistrator
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return "BandedGridView"
            End Get
        End Property
        Public Overrides Function CreateView(grid As GridControl) As BaseView
            Return New Views.BandedGrid.BandedGridView(grid)
        End Function
        Public Overrides Function CreateViewInfo(view As BaseView) As BaseViewInfo
            Return New Views.BandedGrid.ViewInfo.BandedGridViewInfo(CType(view, Views.BandedGrid.BandedGridView))
        End Function
    End Class

    Public Class AdvBandedGridInfoRegistrator
        Inherits BandedGridInfoRegistrator
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return "AdvBandedGridView"
            End Get
        End Property
        Public Overrides Function CreateView(grid As GridControl) As BaseView
            Return New Views.BandedGrid.AdvBandedGridView(grid)
        End Function
        Public Overrides Function CreateViewInfo(view As BaseView) As BaseViewInfo
            Return New Views.BandedGrid.ViewInfo.AdvBandedGridViewInfo(CType(view, Views.BandedGrid.AdvBandedGridView))
        End Function
    End Class

    Public Class LayoutViewInfoRegistrator
        Inherits BaseInfoRegistrator
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return "LayoutView"
            End Get
        End Property
        Public Overrides Function CreateView(grid As GridControl) As BaseView
            Return New Views.Layout.LayoutView(grid)
        End Function
    End Class

    Public Class TileViewInfoRegistrator
        Inherits BaseInfoRegistrator
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return "TileView"
            End Get
        End Property
        Public Overrides Function CreateView(grid As GridControl) As BaseView
            Return New Views.Tile.TileView(grid)
        End Function
    End Class

    ''' <summary>The registrators a grid knows, found by view name.</summary>
    Public Class InfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseInfoRegistrator)

        Default Public Overloads ReadOnly Property Item(viewName As String) As BaseInfoRegistrator
            Get
                For i = Count - 1 To 0 Step -1
                    If String.Equals(Me(i).ViewName, viewName, StringComparison.Ordinal) Then Return Me(i)
                Next
                Return Nothing
            End Get
        End Property
    End Class

End Namespace
