Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceAddSearch
    Inherits BelnorexGridVendorServiceAddBase

    'UserControl1 overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceAddSearch))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnSearch = New DevExpress.XtraEditors.SimpleButton()
        Me.txtBaseComm = New DevExpress.XtraEditors.TextEdit()
        Me.txtTitle = New DevExpress.XtraEditors.TextEdit()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.sluProduct = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtCommissionCode = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tgMain = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.tabSearch = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciCommissionCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciBaseComm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSearch = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTitle = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtBaseComm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluProduct.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCommissionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciBaseComm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AutoSize = True
        Me.LayoutControl1.Controls.Add(Me.btnSearch)
        Me.LayoutControl1.Controls.Add(Me.txtBaseComm)
        Me.LayoutControl1.Controls.Add(Me.txtTitle)
        Me.LayoutControl1.Controls.Add(Me.chkObsolete)
        Me.LayoutControl1.Controls.Add(Me.sluProduct)
        Me.LayoutControl1.Controls.Add(Me.txtCommissionCode)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(464, 222)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btnSearch
        '
        Me.btnSearch.AutoWidthInLayoutControl = True
        Me.btnSearch.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnSearch.ImageOptions.ImageToTextIndent = 6
        Me.btnSearch.ImageOptions.SvgImage = CType(resources.GetObject("btnSearch.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnSearch.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnSearch.Location = New System.Drawing.Point(196, 121)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(72, 30)
        Me.btnSearch.StyleController = Me.LayoutControl1
        Me.btnSearch.TabIndex = 23
        Me.btnSearch.Text = "Search"
        '
        'txtBaseComm
        '
        Me.txtBaseComm.Location = New System.Drawing.Point(114, 97)
        Me.txtBaseComm.Name = "txtBaseComm"
        Me.txtBaseComm.Size = New System.Drawing.Size(326, 20)
        Me.txtBaseComm.StyleController = Me.LayoutControl1
        Me.txtBaseComm.TabIndex = 22
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(114, 49)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(326, 20)
        Me.txtTitle.StyleController = Me.LayoutControl1
        Me.txtTitle.TabIndex = 21
        '
        'chkObsolete
        '
        Me.chkObsolete.Location = New System.Drawing.Point(102, 191)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.Caption = "Show Obsolete Products?"
        Me.chkObsolete.Size = New System.Drawing.Size(350, 19)
        Me.chkObsolete.StyleController = Me.LayoutControl1
        Me.chkObsolete.TabIndex = 19
        '
        'sluProduct
        '
        Me.sluProduct.Location = New System.Drawing.Point(102, 167)
        Me.sluProduct.MinimumSize = New System.Drawing.Size(350, 0)
        Me.sluProduct.Name = "sluProduct"
        Me.sluProduct.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.sluProduct.Properties.NullText = ""
        Me.sluProduct.Properties.NullValuePrompt = "<select product>"
        Me.sluProduct.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.sluProduct.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth
        Me.sluProduct.Size = New System.Drawing.Size(350, 20)
        Me.sluProduct.StyleController = Me.LayoutControl1
        Me.sluProduct.TabIndex = 12
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'txtCommissionCode
        '
        Me.txtCommissionCode.Location = New System.Drawing.Point(114, 73)
        Me.txtCommissionCode.Name = "txtCommissionCode"
        Me.txtCommissionCode.Size = New System.Drawing.Size(326, 20)
        Me.txtCommissionCode.StyleController = Me.LayoutControl1
        Me.txtCommissionCode.TabIndex = 20
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem1, Me.tgMain})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(464, 222)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.sluProduct
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 155)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(444, 24)
        Me.LayoutControlItem7.Text = "Product:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(87, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkObsolete
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 179)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(444, 23)
        Me.LayoutControlItem1.Text = " "
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(87, 13)
        '
        'tgMain
        '
        Me.tgMain.Location = New System.Drawing.Point(0, 0)
        Me.tgMain.Name = "tgMain"
        Me.tgMain.SelectedTabPage = Me.tabSearch
        Me.tgMain.Size = New System.Drawing.Size(444, 155)
        Me.tgMain.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tabSearch})
        '
        'tabSearch
        '
        Me.tabSearch.CaptionImageOptions.SvgImage = CType(resources.GetObject("tabSearch.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tabSearch.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabSearch.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciCommissionCode, Me.lciBaseComm, Me.lciSearch, Me.lciTitle})
        Me.tabSearch.Location = New System.Drawing.Point(0, 0)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Size = New System.Drawing.Size(420, 106)
        Me.tabSearch.Text = "Search"
        '
        'lciCommissionCode
        '
        Me.lciCommissionCode.Control = Me.txtCommissionCode
        Me.lciCommissionCode.Location = New System.Drawing.Point(0, 24)
        Me.lciCommissionCode.Name = "lciCommissionCode"
        Me.lciCommissionCode.Size = New System.Drawing.Size(420, 24)
        Me.lciCommissionCode.Text = "Commission Code:"
        Me.lciCommissionCode.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciBaseComm
        '
        Me.lciBaseComm.Control = Me.txtBaseComm
        Me.lciBaseComm.Location = New System.Drawing.Point(0, 48)
        Me.lciBaseComm.Name = "lciBaseComm"
        Me.lciBaseComm.Size = New System.Drawing.Size(420, 24)
        Me.lciBaseComm.Text = "Base Comm:"
        Me.lciBaseComm.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciSearch
        '
        Me.lciSearch.Control = Me.btnSearch
        Me.lciSearch.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.lciSearch.Location = New System.Drawing.Point(0, 72)
        Me.lciSearch.Name = "lciSearch"
        Me.lciSearch.Size = New System.Drawing.Size(420, 34)
        Me.lciSearch.TextSize = New System.Drawing.Size(0, 0)
        Me.lciSearch.TextVisible = False
        '
        'lciTitle
        '
        Me.lciTitle.Control = Me.txtTitle
        Me.lciTitle.Location = New System.Drawing.Point(0, 0)
        Me.lciTitle.Name = "lciTitle"
        Me.lciTitle.Size = New System.Drawing.Size(420, 24)
        Me.lciTitle.Text = "Title:"
        Me.lciTitle.TextSize = New System.Drawing.Size(87, 13)
        '
        'BelnorexGridVendorServiceAddSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexGridVendorServiceAddSearch"
        Me.Size = New System.Drawing.Size(464, 269)
        Me.Controls.SetChildIndex(Me.LayoutControl1, 0)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtBaseComm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluProduct.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCommissionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciBaseComm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents sluProduct As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtBaseComm As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCommissionCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tgMain As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents tabSearch As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciCommissionCode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciBaseComm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSearch As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
