' Declares the controls and disposal logic for a grid-based note list control that derives from
' BaseDetailCollectionControl. The Friend WithEvents fields expose editors, layout items, bar
' items, a flyout panel and a notifications grid with its view and columns, so handler methods
' elsewhere in the class can bind to them through Handles clauses. A few private fields hold
' per-instance state that the designer does not manage. Dispose releases the components container
' before passing control to the base class.
Imports pririVel.Core.DataCore
Imports DevExpress.Utils.Paint
Imports Belnorex.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BelnorexGridNoteList
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on the explicit Dispose path, not during finalization.
        ' The Nothing check covers a control whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal always runs last, after this class's own container, on both the disposing
        ' and the finalizing paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one of them moves its
    ''' Handles-bound handlers to that instance and detaches them from the previous one.
    ''' </summary>
    Friend WithEvents chkInternal As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lciInternal As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciInternalManagement As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents mnuColumnsAutoWidth As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents DxErrorProvider2 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents pnlNotificationDetail As DevExpress.Utils.FlyoutPanel
    Friend WithEvents pnlNotificationDetailControl As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents lblNoteNotificationDetail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents rbtnReply As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents txtInternalNote As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents txtManagementNote As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtMeaningWith As DevExpress.XtraEditors.TextEdit
    Friend WithEvents dteMeetingOn As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lciMeetingWith As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciMeetingOn As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cboMeetingType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lciMeetingType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnShowMeeting As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnShowNotifications As DevExpress.XtraBars.BarCheckItem
    ''' <summary>
    ''' The notifications grid control, its view, its columns and its layout group are separate
    ''' fields, so handlers can target the view and each column individually.
    ''' </summary>
    Friend WithEvents colState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tabNotifications As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents gcNotifications As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifications As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNotificationOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotificationFrom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotificationSentTo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgMeeting As DevExpress.XtraLayout.LayoutControlGroup

    ''' <summary>
    ''' These private fields are neither WithEvents nor part of the components container. Any events
    ''' they raise need AddHandler rather than Handles clauses, and the Dispose override above never
    ''' touches them.
    ''' </summary>
    Private CurrentBoundNote As Belnorex.Data.Objects.Note
    Private NoteToMakeVisible As Belnorex.Data.Objects.Note
    Private gvReply As DevExpress.XtraGrid.Views.Grid.GridView
    Private fGCache As DevExpress.Utils.Drawing.GraphicsCache
    Private btneSave As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
End Class
