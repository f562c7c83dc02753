<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBelnorexGridVendorServiceDPTResult
    Inherits xUi.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBelnorexGridVendorServiceDPTResult))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.gcResult = New DevExpress.XtraGrid.GridControl()
        Me.gvResult = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnnualProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbteProduct = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colOnceOffProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ButtonEdit1 = New Belnorex.xUi.BelnorexButtonEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblSkip = New DevExpress.XtraEditors.LabelControl()
        Me.lblOK = New DevExpress.XtraEditors.LabelControl()
        Me.prgMain = New DevExpress.XtraEditors.ProgressBarControl()
        Me.prgUnknown = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.gcResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.prgMain.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prgUnknown.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcResult
        '
        Me.gcResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcResult.Location = New System.Drawing.Point(0, 64)
        Me.gcResult.MainView = Me.gvResult
        Me.gcResult.Name = "gcResult"
        Me.gcResult.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbteProduct})
        Me.gcResult.ShowOnlyPredefinedDetails = True
        Me.gcResult.Size = New System.Drawing.Size(991, 342)
        Me.gcResult.TabIndex = 0
        Me.gcResult.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvResult})
        '
        'gvResult
        '
        Me.gvResult.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRow, Me.colDescription, Me.colAnnualProduct, Me.colOnceOffProduct})
        Me.gvResult.GridControl = Me.gcResult
        Me.gvResult.Name = "gvResult"
        Me.gvResult.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvResult.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvResult.OptionsSelection.MultiSelect = True
        Me.gvResult.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.gvResult.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.gvResult.OptionsView.ShowGroupPanel = False
        Me.gvResult.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colRow, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colRow
        '
        Me.colRow.Caption = "Row"
        Me.colRow.Name = "colRow"
        Me.colRow.OptionsColumn.FixedWidth = True
        Me.colRow.Visible = True
        Me.colRow.VisibleIndex = 1
        Me.colRow.Width = 54
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 2
        Me.colDescription.Width = 400
        '
        'colAnnualProduct
        '
        Me.colAnnualProduct.Caption = "Annual Product"
        Me.colAnnualProduct.ColumnEdit = Me.rbteProduct
        Me.colAnnualProduct.FieldName = "colAnnualProduct"
        Me.colAnnualProduct.Name = "colAnnualProduct"
        Me.colAnnualProduct.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colAnnualProduct.Visible = True
        Me.colAnnualProduct.VisibleIndex = 3
        Me.colAnnualProduct.Width = 237
        '
        'rbteProduct
        '
        Me.rbteProduct.AutoHeight = False
        EditorButtonImageOptions1.SvgImage = CType(resources.GetObject("EditorButtonImageOptions1.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.rbteProduct.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbteProduct.Name = "rbteProduct"
        Me.rbteProduct.NullText = "Skip Import"
        Me.rbteProduct.NullValuePrompt = "Skip Import"
        Me.rbteProduct.NullValuePromptShowForEmptyValue = True
        '
        'colOnceOffProduct
        '
        Me.colOnceOffProduct.Caption = "Once Off Product"
        Me.colOnceOffProduct.ColumnEdit = Me.rbteProduct
        Me.colOnceOffProduct.FieldName = "colOnceOffProduct"
        Me.colOnceOffProduct.Name = "colOnceOffProduct"
        Me.colOnceOffProduct.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colOnceOffProduct.Visible = True
        Me.colOnceOffProduct.VisibleIndex = 4
        Me.colOnceOffProduct.Width = 251
        '
        'ButtonEdit1
        '
        Me.ButtonEdit1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonEdit1.Location = New System.Drawing.Point(0, 477)
        Me.ButtonEdit1.Name = "ButtonEdit1"
        Me.ButtonEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ButtonEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.ButtonEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions2.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(24, 24)
        EditorButtonImageOptions3.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.ButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Import", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Cancel", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.ButtonEdit1.Properties.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ButtonEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.ButtonEdit1.Size = New System.Drawing.Size(991, 28)
        Me.ButtonEdit1.TabIndex = 1
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lblSkip)
        Me.PanelControl1.Controls.Add(Me.lblOK)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 406)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(991, 71)
        Me.PanelControl1.TabIndex = 2
        '
        'lblSkip
        '
        Me.lblSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSkip.Appearance.FontSizeDelta = 3
        Me.lblSkip.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.lblSkip.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lblSkip.Appearance.Options.UseFont = True
        Me.lblSkip.Appearance.Options.UseForeColor = True
        Me.lblSkip.Appearance.Options.UseTextOptions = True
        Me.lblSkip.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblSkip.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblSkip.Location = New System.Drawing.Point(327, 35)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.Size = New System.Drawing.Size(659, 30)
        Me.lblSkip.TabIndex = 1
        Me.lblSkip.Text = "LabelControl2"
        '
        'lblOK
        '
        Me.lblOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOK.Appearance.FontSizeDelta = 3
        Me.lblOK.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.lblOK.Appearance.ForeColor = System.Drawing.Color.Green
        Me.lblOK.Appearance.Options.UseFont = True
        Me.lblOK.Appearance.Options.UseForeColor = True
        Me.lblOK.Appearance.Options.UseTextOptions = True
        Me.lblOK.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblOK.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblOK.Location = New System.Drawing.Point(327, 5)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(659, 30)
        Me.lblOK.TabIndex = 0
        Me.lblOK.Text = "LabelControl1"
        '
        'prgMain
        '
        Me.prgMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.prgMain.Location = New System.Drawing.Point(0, 0)
        Me.prgMain.Name = "prgMain"
        Me.prgMain.Size = New System.Drawing.Size(991, 18)
        Me.prgMain.TabIndex = 3
        Me.prgMain.Visible = False
        '
        'prgUnknown
        '
        Me.prgUnknown.Dock = System.Windows.Forms.DockStyle.Top
        Me.prgUnknown.EditValue = 0
        Me.prgUnknown.Location = New System.Drawing.Point(0, 18)
        Me.prgUnknown.Name = "prgUnknown"
        Me.prgUnknown.Size = New System.Drawing.Size(991, 18)
        Me.prgUnknown.TabIndex = 4
        Me.prgUnknown.Visible = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.FontSizeDelta = 3
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl1.Location = New System.Drawing.Point(0, 36)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.LabelControl1.Size = New System.Drawing.Size(991, 28)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "LabelControl1"
        Me.LabelControl1.Visible = False
        '
        'frmBelnorexGridVendorServiceDPTResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 505)
        Me.Controls.Add(Me.gcResult)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.prgUnknown)
        Me.Controls.Add(Me.prgMain)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.ButtonEdit1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBelnorexGridVendorServiceDPTResult"
        Me.Text = "DPT Results"
        CType(Me.gcResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.prgMain.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prgUnknown.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gcResult As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvResult As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colRow As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnnualProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rbteProduct As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents ButtonEdit1 As Belnorex.xUi.BelnorexButtonEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblSkip As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOK As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colOnceOffProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents prgMain As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents prgUnknown As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class
