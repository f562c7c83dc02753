' Sets up a banded service grid with master-detail tabs, menu options and drag-and-drop, and draws
' a 4-pixel strip under each visible row in the skin's header colour. The constructor subscribes
' to the application-wide look-and-feel StyleChanged event and to the grid's PaintEx event. A
' style change reapplies the skin's odd and even row colours and refreshes the grid, which raises
' PaintEx again. Dispose detaches both handlers and disposes the helpers and any detail views that
' exist.
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Localization
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports belnoRex.Core
Imports belnoRex.Data
Imports Belnorex.Core.BusinessModule
Imports Belnorex.xUi
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class BelnorexGridVendorService
    Inherits xUi.BaseDetailCollectionControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on explicit disposal, not from the finalizer path.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            GridCustomisation = Nothing
            dragDropHelper.Dispose()

            ' Each of the four detail views may never have been created, so each is checked for
            ' Nothing first.
            If fVendorPaymentView IsNot Nothing Then
                fVendorPaymentView.Dispose()
            End If

            If fVendorCommissionView IsNot Nothing Then
                fVendorCommissionView.Dispose()
            End If

            If fDealerPaymentView IsNot Nothing Then
                fDealerPaymentView.Dispose()
            End If

            If fDealerCommissionView IsNot Nothing Then
                fDealerCommissionView.Dispose()
            End If

            ' The default look-and-feel is shared across the application. While subscribed, it
            ' would keep this control alive and call it after disposal. VB delegates compare by
            ' target and method, so this new delegate still removes the one added in the
            ' constructor.
            RemoveHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, New System.EventHandler(AddressOf UserLookAndFeel_StyleChanged)
            RemoveHandler gcService.PaintEx, AddressOf gcService_PaintEx
            Collection = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Private fAllowNew As Boolean = True

    ''' <summary>
    ''' Attached to gcService in the constructor and disposed in Dispose.
    ''' </summary>
    Private dragDropHelper As BelnorexDragDropLinkGridHelper = New BelnorexDragDropLinkGridHelper
    Private GridCustomisation As New GridCustomisationHelper
    Private SitesCollection As New BindingList(Of Data.Objects.Entity)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Created after InitializeComponent because gvServiceBand exists only once the designer
        ' code has run.
        selectionHelper = New GridCheckSelectionBandedGridViewHelper(gvServiceBand)

        AddHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf UserLookAndFeel_StyleChanged
        ' Scrolling redraws the whole view rather than only part of it, so the strips drawn in
        ' gcService_PaintEx are repainted along with the rows.
        gvServiceBand.OptionsBehavior.AllowPartialRedrawOnScrolling = False

        ' Only detail levels defined on the grid are shown as tabs, embedded under their master
        ' row.
        gcService.ShowOnlyPredefinedDetails = True
        gvServiceBand.OptionsDetail.EnableMasterViewMode = True
        gvServiceBand.OptionsDetail.SmartDetailBelnorexButtonMode = DetailBelnorexButtonMode.CheckAllDetails
        gvServiceBand.OptionsMenu.ShowGroupSummaryEditorItem = True
        gvServiceBand.OptionsMenu.ShowGroupSortSummaryItems = True
        gvServiceBand.OptionsMenu.ShowConditionalFormattingItem = True

        gvServiceBand.OptionsMenu.ShowAddNewSummaryItem = DefaultBoolean.True

        gvServiceBand.OptionsMenu.ShowAutoFilterRowItem = True
        gvServiceBand.OptionsMenu.ShowDateTimeGroupIntervalItems = True

        gvServiceBand.OptionsView.ShowDetailButtons = True
        ' Rows scroll whole, so TopRowIndex is the first row drawn at the top.
        gvServiceBand.OptionsBehavior.AllowPixelScrolling = DefaultBoolean.False
        ' Rows with no detail data get no belnorex action.
        gvServiceBand.OptionsDetail.AllowBelnorexEmptyDetails = False
        gvServiceBand.OptionsDetail.ShowDetailTabs = True
        gvServiceBand.OptionsDetail.DetailMode = DetailMode.Embedded

        dragDropHelper.Attach(gcService)

        gcService.Dock = DockStyle.Fill

        AddHandler gcService.PaintEx, AddressOf gcService_PaintEx

    End Sub


    Private Sub UserLookAndFeel_StyleChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetGridAppearance()
        Me.gcService.Refresh()
    End Sub
    ''' <summary>
    ''' Reads both row colours from the active skin. Only the odd-row appearance is enabled, so even
    ''' rows keep the view's default background.
    ''' </summary>
    Private Sub SetGridAppearance()
        Dim skin As Skin = GridSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveLookAndFeel)
        Dim evenRow As Color = skin(GridSkins.SkinGridEvenRow).Color.BackColor
        Dim oddRow As Color = skin(GridSkins.SkinGridOddRow).Color.BackColor
        ' Style the Banded Grid View
        Me.gvServiceBand.Appearance.EvenRow.BackColor = evenRow
        Me.gvServiceBand.Appearance.OddRow.BackColor = oddRow
        Me.gvServiceBand.OptionsView.EnableAppearanceOddRow = True
        Me.gvServiceBand.OptionsView.EnableAppearanceEvenRow = False
    End Sub

    Private Sub gcService_PaintEx(ByVal sender As Object, ByVal e As PaintExEventArgs)
        If Me.DesignMode Then Return
        ' TranslateColor resolves the skin header colour into a concrete colour for the current
        ' look and feel.
        Dim headerColor As Color = GridSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel).TranslateColor(GridSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel)(GridSkins.SkinHeader).Color.BackColor)
        Dim viewInfo As GridViewInfo = TryCast(Me.gvServiceBand.GetViewInfo(), GridViewInfo)
        If viewInfo Is Nothing Then Return

        ' Walks visible indices from the top row. GetGridRowInfo returns Nothing once past the
        ' rows laid out on screen, which ends the loop.
        For i As Integer = Me.gvServiceBand.TopRowIndex To Me.gvServiceBand.RowCount - 1
            Dim row As GridRowInfo = viewInfo.GetGridRowInfo(Me.gvServiceBand.GetVisibleRowHandle(i))
            If row Is Nothing Then
                Exit For
            End If
            ' Rows whose bottom lies outside the rows area are skipped. For example, with the area
            ' spanning 40 to 400, a row ending at 410 gets no strip.
            If row.Bounds.Bottom > viewInfo.ViewRects.Rows.Bottom Or row.Bounds.Bottom < viewInfo.ViewRects.Rows.Top Then
                Continue For
            End If
            ' The strip covers the row's last 4 pixels and spans the columns plus the indicator.
            ' For example, a row at X=0 with Bottom=62 fills y 58 to 62.
            e.Cache.FillRectangle(e.Cache.GetSolidBrush(headerColor), New Rectangle(row.Bounds.X, row.Bounds.Bottom - 4, viewInfo.ViewRects.ColumnTotalWidth + viewInfo.ViewRects.MinIndicatorWidth, 4))
        Next
    End Sub

End Class
