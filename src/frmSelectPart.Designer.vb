<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectPart
    Inherits Belnorex.xUi.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPart))
        Me.grdPart = New DevExpress.XtraGrid.GridControl()
        Me.grdvPart = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colPart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostPrice = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSellPrice = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRRP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colObsolete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSupercededBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobilePhone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPrepaid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedByInitials = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btneSuperceded = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkCategory = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkSearchBy = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkExact = New DevExpress.XtraEditors.CheckEdit()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSearch = New DevExpress.XtraEditors.TextEdit()
        CType(Me.grdPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btneSuperceded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.chkCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSearchBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPart
        '
        Me.grdPart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPart.Location = New System.Drawing.Point(0, 53)
        Me.grdPart.MainView = Me.grdvPart
        Me.grdPart.Name = "grdPart"
        Me.grdPart.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.btneSuperceded})
        Me.grdPart.ShowOnlyPredefinedDetails = True
        Me.grdPart.Size = New System.Drawing.Size(932, 428)
        Me.grdPart.TabIndex = 0
        Me.grdPart.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvPart})
        '
        'grdvPart
        '
        Me.grdvPart.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colPart, Me.colDescription, Me.colCostPrice, Me.colSellPrice, Me.colRRP, Me.colSupplier, Me.colObsolete, Me.colSupercededBy, Me.colMobilePhone, Me.colPrepaid, Me.colLastModifiedOn, Me.colLastModifiedByInitials, Me.colID})
        Me.grdvPart.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grdvPart.GridControl = Me.grdPart
        Me.grdvPart.Name = "grdvPart"
        Me.grdvPart.OptionsBehavior.ReadOnly = True
        Me.grdvPart.OptionsDetail.EnableMasterViewMode = False
        Me.grdvPart.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grdvPart.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grdvPart.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grdvPart.OptionsView.ColumnAutoWidth = False
        Me.grdvPart.OptionsView.ShowGroupPanel = False
        Me.grdvPart.PreviewFieldName = "Description"
        '
        'colPart
        '
        Me.colPart.Caption = "Code"
        Me.colPart.FieldName = "Code"
        Me.colPart.Name = "colPart"
        Me.colPart.OptionsColumn.AllowEdit = False
        Me.colPart.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colPart.OptionsColumn.AllowIncrementalSearch = False
        Me.colPart.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colPart.OptionsColumn.AllowMove = False
        Me.colPart.OptionsColumn.AllowShowHide = False
        Me.colPart.OptionsColumn.ReadOnly = True
        Me.colPart.Visible = True
        Me.colPart.VisibleIndex = 0
        Me.colPart.Width = 90
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 1
        Me.colDescription.Width = 236
        '
        'colCostPrice
        '
        Me.colCostPrice.Caption = "Cost Price"
        Me.colCostPrice.DisplayFormat.FormatString = "c2"
        Me.colCostPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCostPrice.FieldName = "UnitCostPrice"
        Me.colCostPrice.Name = "colCostPrice"
        Me.colCostPrice.OptionsColumn.AllowEdit = False
        Me.colCostPrice.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCostPrice.OptionsColumn.AllowIncrementalSearch = False
        Me.colCostPrice.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCostPrice.OptionsColumn.AllowMove = False
        Me.colCostPrice.OptionsColumn.AllowShowHide = False
        Me.colCostPrice.OptionsColumn.ReadOnly = True
        Me.colCostPrice.Visible = True
        Me.colCostPrice.VisibleIndex = 2
        Me.colCostPrice.Width = 70
        '
        'colSellPrice
        '
        Me.colSellPrice.Caption = "Sell Price"
        Me.colSellPrice.DisplayFormat.FormatString = "c2"
        Me.colSellPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colSellPrice.FieldName = "UnitSellPrice"
        Me.colSellPrice.Name = "colSellPrice"
        Me.colSellPrice.OptionsColumn.AllowEdit = False
        Me.colSellPrice.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSellPrice.OptionsColumn.AllowIncrementalSearch = False
        Me.colSellPrice.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSellPrice.OptionsColumn.AllowMove = False
        Me.colSellPrice.OptionsColumn.AllowShowHide = False
        Me.colSellPrice.OptionsColumn.ReadOnly = True
        Me.colSellPrice.Visible = True
        Me.colSellPrice.VisibleIndex = 3
        Me.colSellPrice.Width = 70
        '
        'colRRP
        '
        Me.colRRP.Caption = "RRP"
        Me.colRRP.DisplayFormat.FormatString = "c2"
        Me.colRRP.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRRP.Name = "colRRP"
        Me.colRRP.Visible = True
        Me.colRRP.VisibleIndex = 4
        Me.colRRP.Width = 70
        '
        'colSupplier
        '
        Me.colSupplier.Caption = "Preferred Supplier"
        Me.colSupplier.Name = "colSupplier"
        Me.colSupplier.Visible = True
        Me.colSupplier.VisibleIndex = 5
        Me.colSupplier.Width = 114
        '
        'colObsolete
        '
        Me.colObsolete.Caption = "Obsolete"
        Me.colObsolete.Name = "colObsolete"
        Me.colObsolete.Visible = True
        Me.colObsolete.VisibleIndex = 6
        Me.colObsolete.Width = 60
        '
        'colSupercededBy
        '
        Me.colSupercededBy.Caption = "Superceded By"
        Me.colSupercededBy.Name = "colSupercededBy"
        Me.colSupercededBy.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colSupercededBy.Visible = True
        Me.colSupercededBy.VisibleIndex = 7
        Me.colSupercededBy.Width = 124
        '
        'colMobilePhone
        '
        Me.colMobilePhone.Caption = "Is Mobile Phone"
        Me.colMobilePhone.Name = "colMobilePhone"
        Me.colMobilePhone.Width = 79
        '
        'colPrepaid
        '
        Me.colPrepaid.Caption = "Is Prepaid Phone"
        Me.colPrepaid.Name = "colPrepaid"
        Me.colPrepaid.Width = 79
        '
        'colLastModifiedOn
        '
        Me.colLastModifiedOn.Caption = "Last Modified On"
        Me.colLastModifiedOn.Name = "colLastModifiedOn"
        Me.colLastModifiedOn.Width = 79
        '
        'colLastModifiedByInitials
        '
        Me.colLastModifiedByInitials.Caption = "Last Modified By"
        Me.colLastModifiedByInitials.Name = "colLastModifiedByInitials"
        Me.colLastModifiedByInitials.Width = 96
        '
        'colID
        '
        Me.colID.Caption = "ID"
        Me.colID.Name = "colID"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'btneSuperceded
        '
        Me.btneSuperceded.AutoHeight = False
        Me.btneSuperceded.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Search, "", -1, True, True, True, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "Find this part", Nothing, Nothing, True)})
        Me.btneSuperceded.Name = "btneSuperceded"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl3)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.chkCategory)
        Me.PanelControl1.Controls.Add(Me.chkSearchBy)
        Me.PanelControl1.Controls.Add(Me.chkExact)
        Me.PanelControl1.Controls.Add(Me.chkObsolete)
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.txtSearch)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(932, 53)
        Me.PanelControl1.TabIndex = 1
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(476, 8)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl3.TabIndex = 11
        Me.LabelControl3.Text = "Category Filter:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(289, 8)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl2.TabIndex = 10
        Me.LabelControl2.Text = "Search By:"
        '
        'chkCategory
        '
        Me.chkCategory.EditValue = ""
        Me.chkCategory.Location = New System.Drawing.Point(476, 27)
        Me.chkCategory.Name = "chkCategory"
        Me.chkCategory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.chkCategory.Properties.NullText = "(everything)"
        Me.chkCategory.Properties.NullValuePrompt = "(everything)"
        Me.chkCategory.Properties.NullValuePromptShowForEmptyValue = True
        Me.chkCategory.Properties.SelectAllItemCaption = "(everything)"
        Me.chkCategory.Size = New System.Drawing.Size(175, 20)
        Me.chkCategory.TabIndex = 9
        '
        'chkSearchBy
        '
        Me.chkSearchBy.EditValue = ""
        Me.chkSearchBy.Location = New System.Drawing.Point(289, 27)
        Me.chkSearchBy.Name = "chkSearchBy"
        Me.chkSearchBy.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.chkSearchBy.Properties.NullText = "(everything)"
        Me.chkSearchBy.Properties.NullValuePrompt = "(everything)"
        Me.chkSearchBy.Properties.NullValuePromptShowForEmptyValue = True
        Me.chkSearchBy.Properties.SelectAllItemCaption = "(everything)"
        Me.chkSearchBy.Size = New System.Drawing.Size(175, 20)
        Me.chkSearchBy.TabIndex = 8
        '
        'chkExact
        '
        Me.chkExact.Location = New System.Drawing.Point(139, 5)
        Me.chkExact.Name = "chkExact"
        Me.chkExact.Properties.Caption = "Exact Match"
        Me.chkExact.Size = New System.Drawing.Size(88, 19)
        Me.chkExact.TabIndex = 6
        '
        'chkObsolete
        '
        Me.chkObsolete.Location = New System.Drawing.Point(139, 28)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.Caption = "Show Obsolete Parts"
        Me.chkObsolete.Size = New System.Drawing.Size(133, 19)
        Me.chkObsolete.TabIndex = 5
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Image = CType(resources.GetObject("SimpleButton1.Image"), System.Drawing.Image)
        Me.SimpleButton1.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton1.Location = New System.Drawing.Point(58, 2)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "Search"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(5, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(12, 28)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(121, 20)
        Me.txtSearch.TabIndex = 1
        '
        'frmSelectPart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 481)
        Me.Controls.Add(Me.grdPart)
        Me.Controls.Add(Me.PanelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSelectPart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Part Search"
        CType(Me.grdPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btneSuperceded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.chkCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSearchBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPart As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvPart As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colPart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostPrice As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSellPrice As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRRP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colObsolete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSupercededBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobilePhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPrepaid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedByInitials As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btneSuperceded As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkExact As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkCategory As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents chkSearchBy As DevExpress.XtraEditors.CheckedComboBoxEdit
End Class
