' Gives a DevExpress grid control views whose footer panel can take a fixed height. The control
' keeps the stock view registrations and adds two more. Both create a BelnorexBandedGridView
' paired with BelnorexBandedGridViewInfo; they differ only in the name each is registered under.
' The control's default view is looked up by the name "BelnorexGridView". When the footer is laid
' out, the view info reads the view's FooterHeight.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraGrid.Views.BandedGrid.Handler
Imports DevExpress.XtraGrid.Views.BandedGrid.Drawing
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Registrator
Public Class BelnorexBandedGridViewInfo
    Inherits AdvBandedGridViewInfo

    Public Sub New(ByVal AView As AdvBandedGridView)
        MyBase.New(AView)
    End Sub

    ''' <summary>
    ''' A positive FooterHeight on a BelnorexBandedGridView replaces the computed footer height, so
    ''' 30 gives a 30-pixel footer. Zero or a negative value falls back to the base height, as does
    ''' any other kind of view.
    ''' </summary>
    Protected Overrides Function GetFooterPanelHeight() As Integer
        If View IsNot Nothing AndAlso TypeOf View Is BelnorexBandedGridView Then
            If CType(View, BelnorexBandedGridView).FooterHeight > 0 Then
                Return CType(View, BelnorexBandedGridView).FooterHeight
            Else
                Return MyBase.GetFooterPanelHeight
            End If
        Else
            Return MyBase.GetFooterPanelHeight
        End If
    End Function
End Class

''' <summary>
''' Pairs the custom banded view with the footer-aware view info under the name
''' BelnorexBandedGridView.
''' </summary>
Public Class BelnorexBandedGridViewRegistration
    Inherits AdvBandedGridInfoRegistrator

    Public Overrides Function CreateView(ByVal grid As GridControl) As BaseView
        Return New BelnorexBandedGridView(grid)
    End Function
    Public Overrides Function CreateViewInfo(ByVal view As BaseView) As DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo
        ' The cast relies on the view being the one CreateView built above.
        Return New BelnorexBandedGridViewInfo(CType(view, AdvBandedGridView))
    End Function
    Public Overrides ReadOnly Property ViewName() As String
        Get
            ' This string must match any name passed to CreateView for this registration to be
            ' chosen.
            Return "BelnorexBandedGridView"
        End Get
    End Property
End Class
Public Class BelnorexGridControl
    Inherits GridControl


    Protected Overrides Function CreateDefaultView() As BaseView
        ' The name is resolved against the registrations added in RegisterAvailableViewsCore, so
        ' BelnorexGridViewRegistration must stay in that list for the default view to be found.
        Return CreateView("BelnorexGridView")
    End Function

    Protected Overrides Sub RegisterAvailableViewsCore(collection As InfoCollection)
        ' Calling the base first keeps the stock views available alongside the custom ones.
        MyBase.RegisterAvailableViewsCore(collection)

        collection.Add(New BelnorexBandedGridViewRegistration)
        collection.Add(New BelnorexGridViewRegistration)
    End Sub
End Class

''' <summary>
''' This name is the one CreateDefaultView in BelnorexGridControl asks for.
''' </summary>
Public Class BelnorexGridViewRegistration
    Inherits GridInfoRegistrator

    Public Overrides Function CreateView(ByVal grid As GridControl) As BaseView
        Return New BelnorexBandedGridView(grid)
    End Function
    Public Overrides Function CreateViewInfo(ByVal view As BaseView) As DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo
        Return New BelnorexBandedGridViewInfo(CType(view, AdvBandedGridView))
    End Function
    Public Overrides ReadOnly Property ViewName() As String
        Get
            ' This is the name that CreateDefaultView requests.
            Return "BelnorexGridView"
        End Get
    End Property
End Class
