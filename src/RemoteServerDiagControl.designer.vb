<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteServerDiagControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteServerDiagControl))
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.grdDiag = New DevExpress.XtraGrid.GridControl()
        Me.grdvDiag = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTimestamp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.components = New System.ComponentModel.Container()
        Me.barmgrMain = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barMain = New DevExpress.XtraBars.Bar()
        Me.btnTest = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.barStatus = New DevExpress.XtraBars.Bar()
        Me.marInProgress = New DevExpress.XtraBars.BarEditItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvDiag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barmgrMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 2
        Me.colStatus.Width = 95
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.ProgressAnimationMode = DevExpress.Utils.Drawing.ProgressAnimationMode.PingPong
        Me.RepositoryItemMarqueeProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.RepositoryItemMarqueeProgressBar1.ShowTitle = True
        '
        'grdDiag
        '
        Me.grdDiag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDiag.Location = New System.Drawing.Point(0, 31)
        Me.grdDiag.MainView = Me.grdvDiag
        Me.grdDiag.Name = "grdDiag"
        Me.grdDiag.Size = New System.Drawing.Size(656, 421)
        Me.grdDiag.TabIndex = 0
        Me.grdDiag.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvDiag})
        '
        'grdvDiag
        '
        Me.grdvDiag.Appearance.Preview.BackColor = System.Drawing.Color.Transparent
        Me.grdvDiag.Appearance.Preview.Options.UseBackColor = True
        Me.grdvDiag.Appearance.Row.BackColor = System.Drawing.Color.Transparent
        Me.grdvDiag.Appearance.Row.Options.UseBackColor = True
        Me.grdvDiag.Appearance.RowSeparator.BackColor = System.Drawing.Color.Transparent
        Me.grdvDiag.Appearance.RowSeparator.Options.UseBackColor = True
        Me.grdvDiag.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.grdvDiag.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTimestamp, Me.colTitle, Me.colStatus})
        Me.grdvDiag.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        StyleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.Blue
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Column = Me.colStatus
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = 3.0R
        StyleFormatCondition2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition2.Appearance.ForeColor = System.Drawing.Color.Red
        StyleFormatCondition2.Appearance.Options.UseFont = True
        StyleFormatCondition2.Appearance.Options.UseForeColor = True
        StyleFormatCondition2.Column = Me.colStatus
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = 2.0R
        StyleFormatCondition3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition3.Appearance.Options.UseForeColor = True
        StyleFormatCondition3.Column = Me.colStatus
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition3.Value1 = 1.0R
        Me.grdvDiag.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3})
        Me.grdvDiag.GridControl = Me.grdDiag
        Me.grdvDiag.Name = "grdvDiag"
        Me.grdvDiag.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[True]
        Me.grdvDiag.OptionsBehavior.Editable = False
        Me.grdvDiag.OptionsDetail.EnableMasterViewMode = False
        Me.grdvDiag.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grdvDiag.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grdvDiag.OptionsView.AutoCalcPreviewLineCount = True
        Me.grdvDiag.OptionsView.ShowColumnHeaders = False
        Me.grdvDiag.OptionsView.ShowGroupBelnorexCollapseButtons = False
        Me.grdvDiag.OptionsView.ShowGroupPanel = False
        Me.grdvDiag.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvDiag.OptionsView.ShowIndicator = False
        Me.grdvDiag.OptionsView.ShowPreview = True
        Me.grdvDiag.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvDiag.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvDiag.PreviewFieldName = "Result"
        Me.grdvDiag.RowSeparatorHeight = 5
        '
        'colTimestamp
        '
        Me.colTimestamp.Caption = "Timestamp"
        Me.colTimestamp.DisplayFormat.FormatString = "HH:mm:ss"
        Me.colTimestamp.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colTimestamp.FieldName = "Timestamp"
        Me.colTimestamp.Name = "colTimestamp"
        Me.colTimestamp.Visible = True
        Me.colTimestamp.VisibleIndex = 0
        Me.colTimestamp.Width = 88
        '
        'colTitle
        '
        Me.colTitle.Caption = "Title"
        Me.colTitle.FieldName = "Name"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 1
        Me.colTitle.Width = 456
        '
        'barmgrMain
        '
        Me.barmgrMain.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMain, Me.barStatus})
        Me.barmgrMain.DockControls.Add(Me.barDockControlTop)
        Me.barmgrMain.DockControls.Add(Me.barDockControlBottom)
        Me.barmgrMain.DockControls.Add(Me.barDockControlLeft)
        Me.barmgrMain.DockControls.Add(Me.barDockControlRight)
        Me.barmgrMain.Form = Me
        Me.barmgrMain.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.marInProgress, Me.btnTest, Me.btnCopy})
        Me.barmgrMain.MaxItemId = 5
        Me.barmgrMain.StatusBar = Me.barStatus
        '
        'barMain
        '
        Me.barMain.BarName = "Tools"
        Me.barMain.DockCol = 0
        Me.barMain.DockRow = 0
        Me.barMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnTest, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnCopy, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.barMain.OptionsBar.AllowQuickCustomization = False
        Me.barMain.OptionsBar.DisableClose = True
        Me.barMain.OptionsBar.DisableCustomization = True
        Me.barMain.OptionsBar.DrawDragBorder = False
        Me.barMain.OptionsBar.UseWholeRow = True
        Me.barMain.Text = "Tools"
        '
        'btnTest
        '
        Me.btnTest.Caption = "Test Again"
        Me.btnTest.Enabled = False
        Me.btnTest.Glyph = CType(resources.GetObject("btnTest.Glyph"), System.Drawing.Image)
        Me.btnTest.Id = 3
        Me.btnTest.Name = "btnTest"
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnCopy.Caption = "Copy to Clipboard"
        Me.btnCopy.Enabled = False
        Me.btnCopy.Glyph = CType(resources.GetObject("btnCopy.Glyph"), System.Drawing.Image)
        Me.btnCopy.Id = 4
        Me.btnCopy.Name = "btnCopy"
        '
        'barStatus
        '
        Me.barStatus.BarName = "Status bar"
        Me.barStatus.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.[Bottom]
        Me.barStatus.DockCol = 0
        Me.barStatus.DockRow = 0
        Me.barStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.barStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.marInProgress, "", False, True, True, 257)})
        Me.barStatus.OptionsBar.AllowQuickCustomization = False
        Me.barStatus.OptionsBar.DrawDragBorder = False
        Me.barStatus.OptionsBar.UseWholeRow = True
        Me.barStatus.Text = "Status bar"
        '
        'marInProgress
        '
        Me.marInProgress.AutoFillWidth = True
        Me.marInProgress.Caption = "Testing in progress ... (this may take several minutes)"
        Me.marInProgress.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.marInProgress.EditHeight = 20
        Me.marInProgress.EditValue = "Testing in progress ... (this may take several minutes)"
        Me.marInProgress.Id = 2
        Me.marInProgress.Name = "marInProgress"
        Me.marInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(656, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 452)
        Me.barDockControlBottom.Size = New System.Drawing.Size(656, 25)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 421)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(656, 31)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 421)
        '
        'RemoteServerDiagControl
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdDiag)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "RemoteServerDiagControl"
        Me.Size = New System.Drawing.Size(656, 477)
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvDiag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barmgrMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdDiag As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvDiag As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTimestamp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barmgrMain As DevExpress.XtraBars.BarManager
    Friend WithEvents barMain As DevExpress.XtraBars.Bar
    Friend WithEvents btnTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barStatus As DevExpress.XtraBars.Bar
    Friend WithEvents marInProgress As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
End Class
