' Declares the designer-managed members of a banded-grid detail control built on
' BaseDetailCollectionControl. These are in-cell repository editors, grid bands and banded
' columns, toolbar buttons, four navigation-bar items and a plain grid view. Alongside them it
' keeps private state: views for vendor and dealer payments and commissions, a check-selection
' helper, the current sale, a default-view string, and a cache of add-service controls keyed by
' service type.
Imports DevExpress.XtraGrid.Views.Base
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BelnorexGridVendorService
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' As repository items, these button editors are cell editors that several columns can share
    ''' rather than standalone controls.
    ''' </summary>
    Friend WithEvents rbteChangeProduct As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rbteUpgradeService As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colBandContractType As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' A lookup repository editor, so the cell shows a display value chosen from a bound list.
    ''' </summary>
    Friend WithEvents rluContractType As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bandMobile As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colBandMobileProvisionDate As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents bandMultiplier As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand9 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bandRevenue As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand10 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand8 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand7 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bandDPT As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colBandClaimReference As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OfficeNavigationBar1 As DevExpress.XtraBars.Navigation.OfficeNavigationBar
    ''' <summary>
    ''' WithEvents lets handlers bind to these navigation items through Handles clauses.
    ''' </summary>
    Friend WithEvents btnViewAll As DevExpress.XtraBars.Navigation.NavigationBarItem
    Friend WithEvents btnViewComplex As DevExpress.XtraBars.Navigation.NavigationBarItem
    Friend WithEvents btnViewFixed As DevExpress.XtraBars.Navigation.NavigationBarItem
    Friend WithEvents btnViewMobiles As DevExpress.XtraBars.Navigation.NavigationBarItem
    Friend WithEvents colBandTotalVendorCommissionEstimated As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colBandTotalSaleCommissionEstimated As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents btnAddDirect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gvVendorCommissions As DevExpress.XtraGrid.Views.Grid.GridView

    ''' <summary>
    ''' Typed as BaseView, the common DevExpress view base, so each field can hold a grid, banded or
    ''' other view kind.
    ''' </summary>
    Private fVendorPaymentView As BaseView
    Private fVendorCommissionView As BaseView

    Private fDealerPaymentView As BaseView
    Private fDealerCommissionView As BaseView

    Private selectionHelper As Belnorex.xUi.GridCheckSelectionBandedGridViewHelper

    ''' <summary>
    ''' Reference fields start as Nothing until assigned.
    ''' </summary>
    Private fCurrentSale As Belnorex.Data.Objects.Sale

    Private DefaultView As String

    ''' <summary>
    ''' A dictionary holds at most one control per VendorServiceTypeEnum value. Setting an existing
    ''' key through the indexer replaces the old entry, while Add with a duplicate key throws.
    ''' </summary>
    Private fAddServiceControlsCache As Dictionary(Of Belnorex.Data.Objects.VendorServiceTypeEnum, Belnorex.xUi.BelnorexGridVendorServiceAddBase)

End Class
