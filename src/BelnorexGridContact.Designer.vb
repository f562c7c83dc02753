<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridContact
    Inherits Belnorex.xUi.BaseDetailCollectionControl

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
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.gvPhone = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPhoneType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsPhonePrimary = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInactive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPhoneComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcContact = New DevExpress.XtraGrid.GridControl()
        Me.gvEmail = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colEmailAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoSpam = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUseForENS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsEmailPrimary = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvReports = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colReport = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvContact = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReportsTo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPrimaryEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPrimaryPhone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.gvPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvPhone
        '
        Me.gvPhone.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNumber, Me.colPhoneType, Me.colIsPhonePrimary, Me.colInactive, Me.colPhoneComment})
        Me.gvPhone.GridControl = Me.gcContact
        Me.gvPhone.Name = "gvPhone"
        Me.gvPhone.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.gvPhone.OptionsView.ShowGroupPanel = False
        Me.gvPhone.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colIsPhonePrimary, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colPhoneType, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.gvPhone.ViewCaption = "Phone Numbers"
        '
        'colNumber
        '
        Me.colNumber.Caption = "Number"
        Me.colNumber.Name = "colNumber"
        Me.colNumber.Visible = True
        Me.colNumber.VisibleIndex = 2
        Me.colNumber.Width = 172
        '
        'colPhoneType
        '
        Me.colPhoneType.Caption = "Phone Type"
        Me.colPhoneType.Name = "colPhoneType"
        Me.colPhoneType.Visible = True
        Me.colPhoneType.VisibleIndex = 1
        Me.colPhoneType.Width = 97
        '
        'colIsPhonePrimary
        '
        Me.colIsPhonePrimary.Caption = "Is Primary"
        Me.colIsPhonePrimary.Name = "colIsPhonePrimary"
        Me.colIsPhonePrimary.Visible = True
        Me.colIsPhonePrimary.VisibleIndex = 0
        Me.colIsPhonePrimary.Width = 74
        '
        'colInactive
        '
        Me.colInactive.Caption = "Inactive"
        Me.colInactive.Name = "colInactive"
        Me.colInactive.Visible = True
        Me.colInactive.VisibleIndex = 3
        Me.colInactive.Width = 172
        '
        'colPhoneComment
        '
        Me.colPhoneComment.Caption = "Comment"
        Me.colPhoneComment.Name = "colPhoneComment"
        Me.colPhoneComment.Visible = True
        Me.colPhoneComment.VisibleIndex = 4
        Me.colPhoneComment.Width = 180
        '
        'gcContact
        '
        Me.gcContact.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.gvPhone
        GridLevelNode1.RelationName = "PhoneNumbers"
        GridLevelNode2.LevelTemplate = Me.gvEmail
        GridLevelNode2.RelationName = "EmailAddresses"
        GridLevelNode3.LevelTemplate = Me.gvReports
        GridLevelNode3.RelationName = "Reports"
        Me.gcContact.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1, GridLevelNode2, GridLevelNode3})
        Me.gcContact.Location = New System.Drawing.Point(0, 29)
        Me.gcContact.MainView = Me.gvContact
        Me.gcContact.MenuManager = Me.BarManager1
        Me.gcContact.Name = "gcContact"
        Me.gcContact.ShowOnlyPredefinedDetails = True
        Me.gcContact.Size = New System.Drawing.Size(713, 389)
        Me.gcContact.TabIndex = 5
        Me.gcContact.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvEmail, Me.gvReports, Me.gvContact, Me.gvPhone})
        '
        'gvEmail
        '
        Me.gvEmail.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colEmailAddress, Me.colNoSpam, Me.colUseForENS, Me.colIsEmailPrimary})
        Me.gvEmail.GridControl = Me.gcContact
        Me.gvEmail.Name = "gvEmail"
        Me.gvEmail.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.gvEmail.OptionsView.ShowGroupPanel = False
        '
        'colEmailAddress
        '
        Me.colEmailAddress.Caption = "Email Address"
        Me.colEmailAddress.Name = "colEmailAddress"
        Me.colEmailAddress.Visible = True
        Me.colEmailAddress.VisibleIndex = 1
        Me.colEmailAddress.Width = 386
        '
        'colNoSpam
        '
        Me.colNoSpam.Caption = "No Spam"
        Me.colNoSpam.Name = "colNoSpam"
        Me.colNoSpam.Visible = True
        Me.colNoSpam.VisibleIndex = 2
        Me.colNoSpam.Width = 114
        '
        'colUseForENS
        '
        Me.colUseForENS.Caption = "Use for Note Notifications"
        Me.colUseForENS.Name = "colUseForENS"
        Me.colUseForENS.Visible = True
        Me.colUseForENS.VisibleIndex = 3
        Me.colUseForENS.Width = 121
        '
        'colIsEmailPrimary
        '
        Me.colIsEmailPrimary.Caption = "Is Primary"
        Me.colIsEmailPrimary.Name = "colIsEmailPrimary"
        Me.colIsEmailPrimary.Visible = True
        Me.colIsEmailPrimary.VisibleIndex = 0
        Me.colIsEmailPrimary.Width = 74
        '
        'gvReports
        '
        Me.gvReports.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colReport})
        Me.gvReports.GridControl = Me.gcContact
        Me.gvReports.Name = "gvReports"
        Me.gvReports.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.gvReports.OptionsView.ShowGroupPanel = False
        '
        'colReport
        '
        Me.colReport.Caption = "Report"
        Me.colReport.Name = "colReport"
        Me.colReport.Visible = True
        Me.colReport.VisibleIndex = 0
        '
        'gvContact
        '
        Me.gvContact.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFullName, Me.colPosition, Me.colReportsTo, Me.colPrimaryEmail, Me.colPrimaryPhone, Me.colContactComment})
        Me.gvContact.GridControl = Me.gcContact
        Me.gvContact.Name = "gvContact"
        Me.gvContact.OptionsDetail.AllowBelnorexEmptyDetails = True
        Me.gvContact.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.gvContact.OptionsView.ShowGroupPanel = False
        '
        'colFullName
        '
        Me.colFullName.Caption = "Fullname"
        Me.colFullName.Name = "colFullName"
        Me.colFullName.Visible = True
        Me.colFullName.VisibleIndex = 0
        '
        'colPosition
        '
        Me.colPosition.Caption = "Position"
        Me.colPosition.Name = "colPosition"
        Me.colPosition.Visible = True
        Me.colPosition.VisibleIndex = 1
        '
        'colReportsTo
        '
        Me.colReportsTo.Caption = "Reports To"
        Me.colReportsTo.Name = "colReportsTo"
        Me.colReportsTo.Visible = True
        Me.colReportsTo.VisibleIndex = 2
        '
        'colPrimaryEmail
        '
        Me.colPrimaryEmail.Caption = "Primary Email"
        Me.colPrimaryEmail.Name = "colPrimaryEmail"
        Me.colPrimaryEmail.Visible = True
        Me.colPrimaryEmail.VisibleIndex = 3
        '
        'colPrimaryPhone
        '
        Me.colPrimaryPhone.Caption = "Primary Phone"
        Me.colPrimaryPhone.Name = "colPrimaryPhone"
        Me.colPrimaryPhone.Visible = True
        Me.colPrimaryPhone.VisibleIndex = 4
        '
        'colContactComment
        '
        Me.colContactComment.Caption = "Comments"
        Me.colContactComment.Name = "colContactComment"
        Me.colContactComment.Visible = True
        Me.colContactComment.VisibleIndex = 5
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1})
        Me.BarManager1.MaxItemId = 1
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Add Contact"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(713, 29)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 418)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(713, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 389)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(713, 29)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 389)
        '
        'BelnorexGridContact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gcContact)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridContact"
        Me.Size = New System.Drawing.Size(713, 418)
        CType(Me.gvPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents gcContact As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPhone As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPhoneType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsPhonePrimary As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInactive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPhoneComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gvEmail As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvReports As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvContact As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPosition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReportsTo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPrimaryEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPrimaryPhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmailAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNoSpam As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUseForENS As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsEmailPrimary As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReport As DevExpress.XtraGrid.Columns.GridColumn


End Class
