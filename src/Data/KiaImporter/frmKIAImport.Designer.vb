Namespace Data.KiaImporter
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKIAImport
    Inherits Belnorex.xUi.BaseForm 

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.gcMain = New DevExpress.XtraGrid.GridControl()
        Me.gvMain = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colThread = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProgress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkSkipTelstra = New DevExpress.XtraEditors.CheckEdit()
        Me.dteEnd = New DevExpress.XtraEditors.DateEdit()
        Me.dteStart = New DevExpress.XtraEditors.DateEdit()
        Me.txtSale = New DevExpress.XtraEditors.TextEdit()
        Me.txtSkip = New DevExpress.XtraEditors.TextEdit()
        Me.lstMessages = New DevExpress.XtraEditors.ListBoxControl()
        Me.txtKIA = New DevExpress.XtraEditors.ButtonEdit()
        Me.btnStart = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciMessages = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgKia = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgFilter = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciSkip = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSale = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DateTimeChartRangeControlClient1 = New DevExpress.XtraEditors.DateTimeChartRangeControlClient()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSkipTelstra.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEnd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSkip.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKIA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgKia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSkip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimeChartRangeControlClient1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(808, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 22)
        Me.btnCancel.StyleController = Me.LayoutControl1
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.gcMain)
        Me.LayoutControl1.Controls.Add(Me.chkSkipTelstra)
        Me.LayoutControl1.Controls.Add(Me.dteEnd)
        Me.LayoutControl1.Controls.Add(Me.dteStart)
        Me.LayoutControl1.Controls.Add(Me.txtSale)
        Me.LayoutControl1.Controls.Add(Me.txtSkip)
        Me.LayoutControl1.Controls.Add(Me.btnCancel)
        Me.LayoutControl1.Controls.Add(Me.lstMessages)
        Me.LayoutControl1.Controls.Add(Me.txtKIA)
        Me.LayoutControl1.Controls.Add(Me.btnStart)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2448, 299, 650, 400)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(921, 498)
        Me.LayoutControl1.TabIndex = 22
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'gcMain
        '
        Me.gcMain.Location = New System.Drawing.Point(12, 191)
        Me.gcMain.MainView = Me.gvMain
        Me.gcMain.Name = "gcMain"
        Me.gcMain.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemProgressBar1})
        Me.gcMain.Size = New System.Drawing.Size(897, 140)
        Me.gcMain.TabIndex = 31
        Me.gcMain.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvMain})
        '
        'gvMain
        '
        Me.gvMain.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colThread, Me.colTitle, Me.colProgress, Me.colStatus})
        Me.gvMain.GridControl = Me.gcMain
        Me.gvMain.Name = "gvMain"
        Me.gvMain.OptionsView.ShowGroupPanel = False
        Me.gvMain.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colThread, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colTitle, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colThread
        '
        Me.colThread.Caption = "#"
        Me.colThread.FieldName = "Thread"
        Me.colThread.Name = "colThread"
        Me.colThread.Visible = True
        Me.colThread.VisibleIndex = 1
        Me.colThread.Width = 38
        '
        'colTitle
        '
        Me.colTitle.Caption = "Title"
        Me.colTitle.FieldName = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 0
        Me.colTitle.Width = 97
        '
        'colProgress
        '
        Me.colProgress.Caption = "Progress"
        Me.colProgress.ColumnEdit = Me.RepositoryItemProgressBar1
        Me.colProgress.FieldName = "Progress"
        Me.colProgress.Name = "colProgress"
        Me.colProgress.Visible = True
        Me.colProgress.VisibleIndex = 2
        Me.colProgress.Width = 191
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Maximum = 10000
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.PercentView = False
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 3
        Me.colStatus.Width = 553
        '
        'chkSkipTelstra
        '
        Me.chkSkipTelstra.Location = New System.Drawing.Point(24, 108)
        Me.chkSkipTelstra.Name = "chkSkipTelstra"
        Me.chkSkipTelstra.Properties.Caption = "Skip Telstra Payment"
        Me.chkSkipTelstra.Size = New System.Drawing.Size(873, 19)
        Me.chkSkipTelstra.StyleController = Me.LayoutControl1
        Me.chkSkipTelstra.TabIndex = 30
        '
        'dteEnd
        '
        Me.dteEnd.EditValue = Nothing
        Me.dteEnd.Location = New System.Drawing.Point(92, 155)
        Me.dteEnd.Name = "dteEnd"
        Me.dteEnd.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteEnd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteEnd.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteEnd.Size = New System.Drawing.Size(366, 20)
        Me.dteEnd.StyleController = Me.LayoutControl1
        Me.dteEnd.TabIndex = 29
        '
        'dteStart
        '
        Me.dteStart.EditValue = Nothing
        Me.dteStart.Location = New System.Drawing.Point(92, 131)
        Me.dteStart.Name = "dteStart"
        Me.dteStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteStart.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteStart.Size = New System.Drawing.Size(366, 20)
        Me.dteStart.StyleController = Me.LayoutControl1
        Me.dteStart.TabIndex = 28
        '
        'txtSale
        '
        Me.txtSale.Location = New System.Drawing.Point(530, 155)
        Me.txtSale.Name = "txtSale"
        Me.txtSale.Size = New System.Drawing.Size(367, 20)
        Me.txtSale.StyleController = Me.LayoutControl1
        Me.txtSale.TabIndex = 27
        '
        'txtSkip
        '
        Me.txtSkip.EditValue = 0
        Me.txtSkip.Location = New System.Drawing.Point(530, 131)
        Me.txtSkip.Name = "txtSkip"
        Me.txtSkip.Properties.Mask.EditMask = "n0"
        Me.txtSkip.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtSkip.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtSkip.Size = New System.Drawing.Size(367, 20)
        Me.txtSkip.StyleController = Me.LayoutControl1
        Me.txtSkip.TabIndex = 26
        '
        'lstMessages
        '
        Me.lstMessages.Location = New System.Drawing.Point(12, 335)
        Me.lstMessages.Name = "lstMessages"
        Me.lstMessages.Size = New System.Drawing.Size(897, 151)
        Me.lstMessages.StyleController = Me.LayoutControl1
        Me.lstMessages.TabIndex = 19
        '
        'txtKIA
        '
        Me.txtKIA.Location = New System.Drawing.Point(92, 42)
        Me.txtKIA.Name = "txtKIA"
        Me.txtKIA.Properties.Appearance.Options.UseTextOptions = True
        Me.txtKIA.Properties.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisPath
        Me.txtKIA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtKIA.Size = New System.Drawing.Size(602, 20)
        Me.txtKIA.StyleController = Me.LayoutControl1
        Me.txtKIA.TabIndex = 14
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(710, 12)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(94, 22)
        Me.btnStart.StyleController = Me.LayoutControl1
        Me.btnStart.TabIndex = 15
        Me.btnStart.Text = "Start Import"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciStart, Me.lciMessages, Me.lciCancel, Me.lcgKia, Me.LayoutControlItem10, Me.lcgFilter})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(921, 498)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciStart
        '
        Me.lciStart.Control = Me.btnStart
        Me.lciStart.CustomizationFormText = "lciStart"
        Me.lciStart.Location = New System.Drawing.Point(698, 0)
        Me.lciStart.MaxSize = New System.Drawing.Size(98, 26)
        Me.lciStart.MinSize = New System.Drawing.Size(98, 26)
        Me.lciStart.Name = "lciStart"
        Me.lciStart.Size = New System.Drawing.Size(98, 66)
        Me.lciStart.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciStart.TextSize = New System.Drawing.Size(0, 0)
        Me.lciStart.TextVisible = False
        '
        'lciMessages
        '
        Me.lciMessages.Control = Me.lstMessages
        Me.lciMessages.CustomizationFormText = "lciMessages"
        Me.lciMessages.Location = New System.Drawing.Point(0, 323)
        Me.lciMessages.Name = "lciMessages"
        Me.lciMessages.Size = New System.Drawing.Size(901, 155)
        Me.lciMessages.TextSize = New System.Drawing.Size(0, 0)
        Me.lciMessages.TextVisible = False
        '
        'lciCancel
        '
        Me.lciCancel.Control = Me.btnCancel
        Me.lciCancel.CustomizationFormText = "lciCancel"
        Me.lciCancel.Location = New System.Drawing.Point(796, 0)
        Me.lciCancel.MaxSize = New System.Drawing.Size(105, 26)
        Me.lciCancel.MinSize = New System.Drawing.Size(105, 26)
        Me.lciCancel.Name = "lciCancel"
        Me.lciCancel.Size = New System.Drawing.Size(105, 66)
        Me.lciCancel.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCancel.TextVisible = False
        '
        'lcgKia
        '
        Me.lcgKia.BelnorexButtonVisible = True
        Me.lcgKia.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.lcgKia.Location = New System.Drawing.Point(0, 0)
        Me.lcgKia.Name = "lcgKia"
        Me.lcgKia.Size = New System.Drawing.Size(698, 66)
        Me.lcgKia.Text = "KIA Database:"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtKIA
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(674, 24)
        Me.LayoutControlItem1.Text = "Location:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(65, 13)
        '
        'lcgFilter
        '
        Me.lcgFilter.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciSkip, Me.LayoutControlItem9, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.lciSale})
        Me.lcgFilter.Location = New System.Drawing.Point(0, 66)
        Me.lcgFilter.Name = "lcgFilter"
        Me.lcgFilter.Size = New System.Drawing.Size(901, 113)
        Me.lcgFilter.Text = "Filter"
        '
        'lciSkip
        '
        Me.lciSkip.Control = Me.txtSkip
        Me.lciSkip.Location = New System.Drawing.Point(438, 23)
        Me.lciSkip.Name = "lciSkip"
        Me.lciSkip.Size = New System.Drawing.Size(439, 24)
        Me.lciSkip.Text = "Skip Records:"
        Me.lciSkip.TextSize = New System.Drawing.Size(65, 13)
        '
        'lciSale
        '
        Me.lciSale.Control = Me.txtSale
        Me.lciSale.Location = New System.Drawing.Point(438, 47)
        Me.lciSale.Name = "lciSale"
        Me.lciSale.Size = New System.Drawing.Size(439, 24)
        Me.lciSale.Text = "Specific Sale:"
        Me.lciSale.TextSize = New System.Drawing.Size(65, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.dteStart
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(438, 24)
        Me.LayoutControlItem7.Text = "Start Date:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(65, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.dteEnd
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 47)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(438, 24)
        Me.LayoutControlItem8.Text = "End Date:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(65, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.chkSkipTelstra
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(877, 23)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.gcMain
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 179)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(901, 144)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'frmKIAImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(921, 498)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "frmKIAImport"
        Me.Text = "KIA Importer"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.gcMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSkipTelstra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEnd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSkip.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKIA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgKia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSkip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimeChartRangeControlClient1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lstMessages As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents btnStart As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtKIA As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciMessages As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciCancel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgKia As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtSkip As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciSkip As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtSale As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciSale As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents dteEnd As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dteStart As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DateTimeChartRangeControlClient1 As DevExpress.XtraEditors.DateTimeChartRangeControlClient
    Friend WithEvents lcgFilter As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents chkSkipTelstra As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents gcMain As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvMain As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colThread As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProgress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
