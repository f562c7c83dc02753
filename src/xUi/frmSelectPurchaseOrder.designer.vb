Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPurchaseOrder
    Inherits Belnorex.xUi.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grdPO = New DevExpress.XtraGrid.GridControl()
        Me.grdvPO = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnShowSent = New DevExpress.XtraBars.BarButtonItem()
        Me.btnShowClosed = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.grdPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPO
        '
        Me.grdPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPO.Location = New System.Drawing.Point(0, 26)
        Me.grdPO.MainView = Me.grdvPO
        Me.grdPO.Name = "grdPO"
        Me.grdPO.Size = New System.Drawing.Size(566, 163)
        Me.grdPO.TabIndex = 0
        Me.grdPO.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvPO})
        '
        'grdvPO
        '
        Me.grdvPO.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colSupplier, Me.colStatus, Me.colCreatedBy, Me.colCreated})
        Me.grdvPO.GridControl = Me.grdPO
        Me.grdvPO.Name = "grdvPO"
        Me.grdvPO.OptionsBehavior.Editable = False
        Me.grdvPO.OptionsDetail.EnableMasterViewMode = False
        Me.grdvPO.OptionsView.ColumnAutoWidth = False
        Me.grdvPO.OptionsView.ShowAutoFilterRow = True
        Me.grdvPO.OptionsView.ShowGroupPanel = False
        Me.grdvPO.OptionsView.ShowIndicator = False
        '
        'colID
        '
        Me.colID.Caption = "PO #"
        Me.colID.Name = "colID"
        Me.colID.Visible = True
        Me.colID.VisibleIndex = 0
        Me.colID.Width = 60
        '
        'colSupplier
        '
        Me.colSupplier.Caption = "Supplier"
        Me.colSupplier.Name = "colSupplier"
        Me.colSupplier.Visible = True
        Me.colSupplier.VisibleIndex = 1
        Me.colSupplier.Width = 227
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 2
        Me.colStatus.Width = 93
        '
        'colCreatedBy
        '
        Me.colCreatedBy.Caption = "Created By"
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.Visible = True
        Me.colCreatedBy.VisibleIndex = 3
        Me.colCreatedBy.Width = 65
        '
        'colCreated
        '
        Me.colCreated.Caption = "Created"
        Me.colCreated.DisplayFormat.FormatString = "dd/MM/yy HH:mm"
        Me.colCreated.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCreated.Name = "colCreated"
        Me.colCreated.Visible = True
        Me.colCreated.VisibleIndex = 4
        Me.colCreated.Width = 94
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnShowSent, Me.btnShowClosed, Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 5
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowSent, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowClosed, True)})
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Refresh"
        Me.BarButtonItem1.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.RefreshSvg
        Me.BarButtonItem1.Id = 4
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'btnShowSent
        '
        Me.btnShowSent.Caption = "Show Sent Orders"
        Me.btnShowSent.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnShowSent.Id = 0
        Me.btnShowSent.Name = "btnShowSent"
        '
        'btnShowClosed
        '
        Me.btnShowClosed.Caption = "Show Closed Orders"
        Me.btnShowClosed.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnShowClosed.Id = 1
        Me.btnShowClosed.Name = "btnShowClosed"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(566, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 189)
        Me.barDockControlBottom.Size = New System.Drawing.Size(566, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 163)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(566, 26)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 163)
        '
        'frmSelectPurchaseOrder
        '
        Me.ClientSize = New System.Drawing.Size(566, 189)
        Me.Controls.Add(Me.grdPO)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmSelectPurchaseOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Purchase Order"
        CType(Me.grdPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPO As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvPO As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreated As DevExpress.XtraGrid.Columns.GridColumn

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents btnShowSent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnShowClosed As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
