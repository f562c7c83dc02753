' Holds the designer-managed part of a detail form that derives from BaseForm and implements
' IDetailForm. It declares the component container that is released with the form, the toolbar,
' menu, header, panel, label, button, timer, alert and tooltip controls as WithEvents fields, and
' the private state fields the rest of the class works with. Dispose is the only method here, so
' no call order between members is shown. Every field starts at its type's default value except
' the action list, which is created along with the instance.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Paint
Imports DevExpress.Utils.Text
Imports DevExpress.Utils.Text.Internal
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.Utils.Layout
Imports Belnorex.xUi
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data.Helpers
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraGrid.Editors
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraWizard
Imports BELNOREX.Xpo.TypeConversion
Imports Belnorex.xUi.CustomControls
Imports Belnorex.Note
Imports Belnorex.Security
Imports Belnorex.Logging
Imports Belnorex.Communication.Services
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraLayout.Utils
Imports System.Diagnostics.CodeAnalysis
Imports System.IO
Imports System.Linq
Imports System.Timers
Imports Belnorex.CustomException
Imports Belnorex.Data
Imports Belnorex.Data.CustomFunctionOperators
Imports Belnorex.Data.Functions
Imports Belnorex.Data.Objects
Imports Belnorex.Data.Reports
Imports Belnorex.Resources
Imports Belnorex.Data.ValidationRuleHelper
Imports pririVel.Data
Imports pririVel.UI.utilities
Imports pririVel.Data.Desktop
Imports pririVel.Core.Desktop
Imports pririVel.Core.Setting
Imports System.ComponentModel
Imports System.Threading
Imports System.Threading.Tasks
Imports Belnorex.Money

Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BaseDetailForm
    Inherits BaseForm
    Implements IDetailForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not on the finalizer path,
        ' where managed objects may already be gone. The Nothing check covers forms whose designer
        ' never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class cleanup runs whether or not disposing is True, so BaseForm always gets to
        ' release its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any Handles clause on these fields follow the control, because assigning the
    ''' field detaches handlers from the old instance and attaches them to the new one. Friend gives
    ''' other code in the same assembly access.
    ''' </summary>
    Friend WithEvents basemnuView As DevExpress.XtraBars.BarSubItem
    Friend WithEvents baseHeaderPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents baseDetailFlowPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents baseUIIDLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents baseDetailUIViewerHeader As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can touch controls
    ''' directly. A Nothing field here would leave its Handles clauses unwired.
    ''' </summary>
    Friend WithEvents basetmrCheck As System.Windows.Forms.Timer
    Friend WithEvents basebarMain As DevExpress.XtraBars.Bar
    Friend WithEvents basemnuSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents basemnuCancel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents basemnuClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents basemnuReport As DevExpress.XtraBars.BarSubItem
    Friend WithEvents baseUITradingNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BaseUIContactNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BaseUIContactPhoneLabel As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' This is a second UI-thread timer, separate from basetmrCheck, so the two can run on
    ''' different intervals and be enabled independently.
    ''' </summary>
    Friend WithEvents basetmrSave As System.Windows.Forms.Timer
    Friend WithEvents basealertMain As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents basemnuMain As DevExpress.XtraBars.BarSubItem
    Friend WithEvents baseDetailUIPictureEdit As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents basemnuAudit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents basemnuSaveClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents basepanelReadOnly As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents baselblReadOnly As DevExpress.XtraEditors.LabelControl
    Friend WithEvents baseBtnUnlock As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents basemnuHeaderVisible As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents basepanelInactivity As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents basebtnUpdateTouch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents baselblInactivity As DevExpress.XtraEditors.LabelControl
    Friend WithEvents basebtnAwaiting As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents basetipController As DevExpress.Utils.DefaultToolTipController
    Friend WithEvents basepanelAwaitingUsers As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents baselblAwaitingUsers As DevExpress.XtraEditors.LabelControl
    Friend WithEvents basepanelSaleReady As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents basebtnOpenSale As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents baselblSaleReady As DevExpress.XtraEditors.LabelControl


    ''' <summary>
    ''' Typed as Object, so any key type can be stored. It is Nothing until assigned, and callers
    ''' must allow for that.
    ''' </summary>
    Public DetailKey As Object


    ''' <summary>
    ''' This is False unless a derived form or other member sets it.
    ''' </summary>
    Protected CommitChangesOnSave As Boolean


    Protected fDetailItem As BaseObject

    ''' <summary>
    ''' Shared, so one value applies to every instance of this form and of forms derived from it,
    ''' and changing it on one form affects all of them.
    ''' </summary>
    Private Shared fShowShortTitle As Boolean

    ''' <summary>
    ''' The list is created with the form, so it starts empty rather than Nothing. Each entry takes
    ''' the form as its argument.
    ''' </summary>
    Private ActionsToPerformWhenItemLoaded As New List(Of Action(Of BaseDetailForm))

    Private AwaitingUsers As AwaitingUsersResult

    Private CurrentLinkTooltipShown As StringBlock

    ''' <summary>
    ''' Stream containing the details form layout
    ''' </summary>
    Private DefaultLayout As MemoryStream

    Private fAccessSecurityGroup As AccessSecurityGroup

    '''	<summary>
    ''' 	<b>True</b> if all changes are to be saved when exiting
    '''	</summary>
    Private fAutoSaveChangesOnClose As Boolean

    ''' <summary>
    ''' List holding all boundfields in the form
    ''' </summary>
    Private fBoundFields As List(Of String)

    Private fCurrentUICustomisation As UICustomisation


    Private fDetailFormReadOnly As Boolean

    ''' <summary>
    ''' Color is a structure, so an unassigned value is Color.Empty rather than Nothing.
    ''' </summary>
    Private fHeaderColor As Color

    ''' <summary>
    ''' 	<b>True</b> if the form should be closed without any warnings regarding unsaved changes
    ''' </summary>
    Private fIgnoreChangesOnClose As Boolean

    ''' <summary>
    ''' This is an Integer that defaults to 0 until assigned; its unit is not fixed by this
    ''' declaration.
    ''' </summary>
    Private FileInactivityClosureTime As Integer

    ''' <summary>
    ''' Kept separate from FileInactivityClosureTime so the two values can differ, and it also
    ''' defaults to 0.
    ''' </summary>
    Private FileInactivityWarningTime As Integer

    ''' <summary>
    ''' An unassigned DateTime holds DateTime.MinValue, not Nothing.
    ''' </summary>
    Private fLastTouched As DateTime

    ''' <summary>
    ''' Layout control
    ''' </summary>
    Private fLayoutControl As LayoutControl

    ''' <summary>
    ''' Tabbed group
    ''' </summary>
    ''' <remarks>
    ''' The main tabbed group on the form. Inherited forms can add a tabbedcontrolgroup to this one instead of adding layoutcontrolgroups to the layoutcontrol directly
    ''' </remarks>
    Private fLayoutControlTabGroup As TabbedControlGroup

    Private fLockedControls As BMSLockedControlCollection

    Private fReportSession As BelnorexSession

    Private fTitlePrefix As String

    Private fTitlePrefixShort As String

    Private fUICustomisations As XPView

    ''' <summary>
    ''' This Boolean starts False.
    ''' </summary>
    Private IsCheckingLockStatus As Boolean

    ''' <summary>
    ''' Flag to indicate that the form is a nested part of another form
    ''' </summary>
    Private IsNestedForm As Boolean

    ''' <summary>
    ''' Like fLastTouched, this starts at DateTime.MinValue until it is first assigned.
    ''' </summary>
    Private LastLockCheck As Date

    ''' <summary>
    ''' Nullable, so Nothing can mean "not yet recorded", as distinct from any real date including
    ''' MinValue.
    ''' </summary>
    Private loadFinish As Date?

    Private LoadingRecord As Boolean

    ''' <summary>
    ''' The task's result is typed only as Object, so consumers must cast it. The field is Nothing
    ''' until a task is assigned.
    ''' </summary>
    Private LoadingTask As Task(Of Object)

    ''' <summary>
    ''' Nullable like loadFinish, so start and finish can each be checked for HasValue
    ''' independently.
    ''' </summary>
    Private loadStart As Date?

    Private ReopenFile As Boolean

    ''' <summary>
    ''' This is a second BaseObject reference kept apart from fDetailItem, so both can be held at
    ''' once.
    ''' </summary>
    Private ToBeOpenedDetailItem As BaseObject

    Private ToolbarBarItemsAdded As Boolean

    ''' <summary>
    ''' Whether the record is considered new or not
    ''' </summary>
    ''' <remarks>
    ''' Stored separately from the record's new <b>status</b> in order to solve some problems
    ''' </remarks>
    Private WasNew As Boolean

#Region "Events"


#End Region

End Class
End Namespace
