' Provides a reusable product-catalogue grid control that lists vendor service products and lets
' the user pick or add one. Every instance shares one XPView, loaded once through GetProductView
' under a semaphore and then bound to the grid when the control loads. The text box, the obsolete
' check box, the product type, group and Data1–Data5 lookups, and the Filter property all call
' SetProductFilter again whenever they change. Choosing a product raises AddProduct, and in select
' mode CloseButtonClick as well. The two shared helpers host the control either in a normal form
' or in a flyout panel that waits until it is closed.
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports Belnorex.Extensions
Imports DevExpress.XtraPdfViewer
Imports DevExpress.XtraGrid
Imports DevExpress.Utils.Animation
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Drawing
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.XtraLayout
Imports System.Threading.Tasks
Imports Belnorex.Data
Imports Belnorex.xUtils
Imports Belnorex.xUi
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Belnorex.Data.Objects

Partial Public Class BelnorexGridVendorServiceProduct

    ''- https://documentation.devexpress.com/WindowsForms/6546/Controls-and-Libraries/Common-Use-Cases/Pop-up-Layout-Form

    Private Shared ReadOnly ProductViewLock As New SemaphoreSlim(1, 1)
    ''' <summary>
    ''' Shared by every instance, so each open grid binds the same loaded view. It is set only
    ''' inside GetProductView while ProductViewLock is held, and GetUniqueList reads it directly.
    ''' </summary>
    Private Shared fProductView As XPView
    ''' <summary>
    ''' The values are single bits, so they combine with Or. For example, Mobile Or Mro gives 5 and
    ''' Aro Or Installation gives 18, with None as the empty set.
    ''' </summary>
    <Flags()>
    Public Enum ProductFilterEnum
        None = 0
        Mobile = 1
        Aro = 2
        Mro = 4
        MobileDevice = 8
        Installation = 16
    End Enum

    ''' <summary>
    ''' Backing field for Filter. Writing it through the property also calls SetProductFilter again.
    ''' </summary>
    Private fFilter As ProductFilterEnum
    Private fHideAdd As Boolean
    ''' <summary>
    ''' When set, a click on the Add button also raises CloseButtonClick, so the host can close
    ''' after a single choice.
    ''' </summary>
    Private fSelectProductMode As Boolean

    ''' <summary>
    ''' Subscribers read the chosen ProductID from e. For a bulk add from the right-click menu they
    ''' also get BatchProductIds.
    ''' </summary>
    Public Delegate Sub AddProductEventHandler(sender As Object, e As AddProductEventArgs)
    Public Event AddProduct As AddProductEventHandler
    Public Event CloseButtonClick As EventHandler

    Public Sub New()
        InitializeComponent()
        lcProduct.Dock = DockStyle.Fill
        ' Takes the even and odd row back colours from the grid skin of the active look and feel,
        ' so the grid matches the current theme.
        Dim gridSkin As Skin = GridSkins.GetSkin(UserLookAndFeel.Default.ActiveLookAndFeel)
        Dim evenRowColor As Color = gridSkin(GridSkins.SkinGridEvenRow).Color.BackColor
        Dim oddRowColor As Color = gridSkin(GridSkins.SkinGridOddRow).Color.BackColor
        gvProduct.OptionsView.EnableAppearanceEvenRow = True
        ' Only the even-row appearance is turned on, so the odd-row colour set below does not show
        ' while this flag stays False.
        gvProduct.OptionsView.EnableAppearanceOddRow = False
        gvProduct.Appearance.EvenRow.BackColor = evenRowColor
        gvProduct.Appearance.OddRow.BackColor = oddRowColor
        ' With the text editor turned off, the Add cell takes clicks only on its button and the
        ' user cannot type in it.
        rbteAdd.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' The type lookup is filled from VendorServiceTypeEnum. Each lookup gets a clear button,
        ' and clearing one sets its EditValue to Nothing, which drives the handlers further down.
        LookupEditSetupProvider.SetupLookupEditAsync(Of VendorServiceTypeEnum)(luProductType, Nothing, False, False, False, False)
        LookupEditSetupProvider.SetupClearButton(luProductType)
        LookupEditSetupProvider.SetupClearButton(luGroup)
        LookupEditSetupProvider.SetupClearButton(luData1)
        LookupEditSetupProvider.SetupClearButton(luData2)
        LookupEditSetupProvider.SetupClearButton(luData3)
        LookupEditSetupProvider.SetupClearButton(luData4)
        LookupEditSetupProvider.SetupClearButton(luData5)
    End Sub

    ''' <summary>
    ''' Lazy, thread-safe loader for the shared view. The semaphore allows one caller at a time, so
    ''' callers that arrive together wait and then get the same cached instance instead of building
    ''' a second one.
    ''' </summary>
    Public Shared Async Function GetProductView() As Task(Of XPView)
        Await ProductViewLock.WaitAsync()
        Try
            If BelnorexGridVendorServiceProduct.fProductView Is Nothing Then
                Dim sess As BelnorexSession = DataModule.CreateSession
                ' If no session can be made, Nothing is returned and the cache stays empty. The
                ' Finally block still releases the lock, and the next call tries again.
                If sess Is Nothing Then Return Nothing
                ' The view is built on a worker thread so that its query does not hold up the UI
                ' thread that awaits it.
                Dim pv = Await Task.Run(Function()
                                            ' Keeps products that have no EffectiveTill, or whose
                                            ' EffectiveTill falls after 1 July of three years
                                            ' before the year FinancialYear returns. For example,
                                            ' a value of Y gives a cutoff of 1 July of Y − 3.
                                            Dim kv = New XPView(sess, GetType(VendorServiceProduct)) With {
                                                .Criteria =
                                                    CriteriaOperator.Or(CType(VendorServiceProduct.Fields.EffectiveTill, CriteriaOperator).IsNull(),
                                                                        CType(VendorServiceProduct.Fields.EffectiveTill,
                                                                              CriteriaOperator) > New Date(DateTime.Now.FinancialYear - 3, 7, 1))}

                                            ' Only the properties added here become columns of
                                            ' each ViewRecord. The grid columns, GetUniqueList and
                                            ' the Add handlers all index records by these fields,
                                            ' so any field they use must be listed.
                                            kv.AddProperty(VendorServiceProduct.Fields.ID)
                                            kv.AddProperty(VendorServiceProduct.Fields.ProductCode)
                                            kv.AddProperty(VendorServiceProduct.Fields.CommissionCode)
                                            kv.AddProperty(VendorServiceProduct.Fields.Title)
                                            kv.AddProperty(VendorServiceProduct.Fields.Group)
                                            kv.AddProperty(VendorServiceProduct.Fields.Category)
                                            kv.AddProperty(VendorServiceProduct.Fields.Term)
                                            kv.AddProperty(VendorServiceProduct.Fields.TotalBaseSaleCommission)
                                            kv.AddProperty(VendorServiceProduct.Fields.AnnualRetailRevenue)
                                            kv.AddProperty(VendorServiceProduct.Fields.IsObsolete)
                                            kv.AddProperty(VendorServiceProduct.Fields.IsDevice)
                                            kv.AddProperty(VendorServiceProduct.Fields.IsMro)
                                            kv.AddProperty(VendorServiceProduct.Fields.IsAro)
                                            kv.AddProperty(VendorServiceProduct.Fields.IsInstallation)
                                            kv.AddProperty(VendorServiceProduct.Fields.ObsoleteOn)
                                            kv.AddProperty(VendorServiceProduct.Fields.AllowMultiplePerOrderLine)
                                            kv.AddProperty(VendorServiceProduct.Fields.Description)
                                            kv.AddProperty(VendorServiceProduct.Fields.ServiceType)
                                            kv.AddProperty(VendorServiceProduct.Fields.EffectiveFrom)
                                            kv.AddProperty(VendorServiceProduct.Fields.EffectiveTill)
                                            kv.AddProperty(VendorServiceProduct.Fields.Data1)
                                            kv.AddProperty(VendorServiceProduct.Fields.Data2)
                                            kv.AddProperty(VendorServiceProduct.Fields.Data3)
                                            kv.AddProperty(VendorServiceProduct.Fields.Data4)
                                            kv.AddProperty(VendorServiceProduct.Fields.Data5)
                                            ' Reading Count makes the view fetch its rows at this
                                            ' point, on the worker thread, instead of later when
                                            ' the grid first touches it.
                                            Dim kcount = kv.Count
                                            Return kv

                                        End Function)
                ' Cached only after the task finishes, and still under the lock, so no caller ever
                ' sees a view that is half built.
                BelnorexGridVendorServiceProduct.fProductView = pv

            End If
            Return BelnorexGridVendorServiceProduct.fProductView
        Finally
            ProductViewLock.Release()
        End Try
    End Function

    ''' <summary>
    ''' Opens the catalogue as a browse-only window. The Add column is hidden, and the window closes
    ''' when the control raises CloseButtonClick.
    ''' </summary>
    Public Shared Sub ShowProductCatalog()
        Dim frm As Form = New XtraForm
        Dim product As New BelnorexGridVendorServiceProduct
        frm.Controls.Add(product)
        frm.Text = "Product Catalog"
        frm.Icon = Resources.Images.ElteraLogoSvg.ToIcon(Extensions.CoreUiSvgExtensions.IconSizeEnum.All)
        Dim gp = product
        gp.Dock = DockStyle.Fill
        ' SelectProductMode is set before HideAdd, so the button icon is already chosen by the
        ' time the band is hidden. With HideAdd True the icon is not visible anyway.
        gp.SelectProductMode = True
        gp.Location = New Point(2, 2)
        gp.txtFilter.Properties.EditValueChangedDelay = 200

        gp.Name = "gridProduct"
        gp.Size = New Size(611, 486)
        gp.HideAdd = True
        AddHandler gp.CloseButtonClick, Sub() frm.Close()

        xUi.DefaultFormHandler.Handler.OpenForm(frm, xUi.FormHandlerBase.OpenFormType.Normal)
        ' Clears the captured locals once the form closes, so the lambdas stop holding the control
        ' and the form.
        AddHandler frm.FormClosed, Sub()
                                       product = Nothing
                                       frm = Nothing
                                   End Sub
    End Sub

    ''' <summary>
    ''' Shows the catalogue in a flyout over parentControl and completes with the ID of the product
    ''' the user chose, or -1 if the panel was hidden without a choice. The await returns only after
    ''' the panel has closed.
    ''' </summary>
    Public Async Shared Function SelectProductAsync(parentControl As Control, Optional FilterText As String = "", Optional HideAdd As Boolean = False, Optional Filter As ProductFilterEnum = ProductFilterEnum.None) As Task(Of Integer)

        Dim pnlProduct As New FlyoutPanel
        Dim pnlProductFlyoutControl As New FlyoutPanelControl
        Dim gridProduct As New BelnorexGridVendorServiceProduct

        ' BeginInit and SuspendLayout are paired with EndInit and ResumeLayout after the set-up
        ' below, so the panel and the grid are laid out once and not after every property change.
        CType(pnlProduct, ISupportInitialize).BeginInit()
        pnlProduct.SuspendLayout()
        CType(pnlProductFlyoutControl, ISupportInitialize).BeginInit()
        pnlProductFlyoutControl.SuspendLayout()

        parentControl.Controls.Add(pnlProduct)

        pnlProduct.Controls.Add(pnlProductFlyoutControl)
        pnlProduct.OwnerControl = parentControl
        pnlProduct.Location = New Point(1057, 5)
        pnlProduct.Name = "pnlProduct"
        pnlProduct.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Center
        pnlProduct.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        pnlProduct.OptionsButtonPanel.ButtonPanelLocation = FlyoutPanelButtonPanelLocation.Top
        Dim btn As New ButtonsPanelControl.ButtonImageOptions()
        btn.SvgImage = Resources.Images.CancelSvg
        btn.SvgImageSize = New Size(24, 24)
        pnlProduct.OptionsButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.Utils.PeekFormButton("Cancel", True, btn, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, String.Empty, -1, True, Nothing, True, False, True, "cancel", -1, False)})
        ' The Cancel button is registered but the button panel is hidden, so the ButtonClick
        ' handler below runs only if a caller shows the panel.
        pnlProduct.OptionsButtonPanel.ShowButtonPanel = False
        ' The 30-pixel bottom padding keeps the hosted grid clear of the bottom edge of the panel.
        pnlProduct.Padding = New Padding(0, 0, 0, 30)
        ' For a form, ClientSize leaves out the borders and title bar, so the panel covers only
        ' the usable area. Other controls use their full Size.
        If TypeOf (parentControl) Is Form Then
            pnlProduct.Size = CType(parentControl, Form).ClientSize
        Else
            pnlProduct.Size = parentControl.Size
        End If
        pnlProduct.TabIndex = 2

        pnlProductFlyoutControl.Controls.Add(gridProduct)
        pnlProductFlyoutControl.Dock = DockStyle.Fill
        pnlProductFlyoutControl.FlyoutPanel = pnlProduct
        pnlProductFlyoutControl.Location = New Point(0, 0)
        pnlProductFlyoutControl.Name = "pnlProductFlyoutControl"
        pnlProductFlyoutControl.Size = New Size(615, 490)
        pnlProductFlyoutControl.TabIndex = 0

        Dim gp = gridProduct
        gp.Dock = DockStyle.Fill
        gp.SelectProductMode = True
        gp.Location = New Point(2, 2)
        gp.txtFilter.Properties.EditValueChangedDelay = 200
        ' The initial search text goes into the box before Filter is set, so the first
        ' SetProductFilter call already uses it.
        gp.txtFilter.EditValue = FilterText
        gp.Name = "gridProduct"
        gp.Size = New Size(611, 486)
        gp.HideAdd = HideAdd
        gp.Filter = Filter

        CType(pnlProduct, ISupportInitialize).EndInit()
        pnlProduct.ResumeLayout(False)
        CType(pnlProductFlyoutControl, ISupportInitialize).EndInit()
        pnlProductFlyoutControl.ResumeLayout(False)

        Dim closing As Boolean = False
        ' Stays -1 unless the AddProduct handler stores an ID before the panel hides, and that
        ' value is what the function returns.
        Dim productID As Integer = -1
        AddHandler gp.CloseButtonClick, Sub(o, e)
                                            pnlProduct.HidePopup()
                                        End Sub

        ' rbteAdd_ButtonClick raises AddProduct before CloseButtonClick, so productID is already
        ' stored when either handler hides the panel. Either path then sets closing through
        ' Hidden.
        AddHandler gp.AddProduct, Sub(o, e)
                                      productID = e.ProductID
                                      pnlProduct.HidePopup()
                                  End Sub
        AddHandler pnlProduct.ButtonClick, Sub(o, e) pnlProduct.HidePopup()
        AddHandler pnlProduct.Hidden, Sub(o, e) closing = True
        pnlProduct.ShowPopup()
        ' Polls the Hidden flag every 500 ms instead of awaiting an event. The function can
        ' therefore return up to half a second after the panel closes, and it then disposes both
        ' the grid and the panel.
        Do
            Await Task.Delay(500)
            If closing Then
                gridProduct.Dispose()
                gridProduct = Nothing
                pnlProduct.Dispose()
                pnlProduct = Nothing
                Return productID
            End If
        Loop
    End Function


    ''' <summary>
    ''' Async Sub started from Load. The busy overlay stays up while the shared view loads, and the
    ''' column bindings run only after the data source is set.
    ''' </summary>
    Private Async Sub SetupProductListing()

        ' In the designer nothing is loaded, so the form can be designed without a database
        ' session.
        If IsDesignMode() Then Return

        ' Forces the grid to create its views first, so that the overlay and the DataSource
        ' assignment have an initialised grid to work on.
        Me.gcProduct.ForceInitialize()
        Me.gcProduct.ShowBusyOverlay(True)
        Dim gc = gcProduct
        gc.DataSource = Await GetProductView()
        ' Applies the current text, type and filter settings to the newly bound data before the
        ' columns are bound.
        SetProductFilter()

        colProductCode.Bind(VendorServiceProduct.Fields.ProductCode, BindType.Normal)
        colProductTitle.Bind(VendorServiceProduct.Fields.Title, BindType.Normal)
        colProductGroup.Bind(VendorServiceProduct.Fields.Group, BindType.Normal)
        colProductCategory.Bind(VendorServiceProduct.Fields.Category, BindType.Normal)
        colProductTerm.Bind(VendorServiceProduct.Fields.Term, BindType.Normal)
        colProductTotalSalesCommission.Bind(VendorServiceProduct.Fields.TotalBaseSaleCommission, BindType.Normal)
        colProductAnnualRetailRevenue.Bind(VendorServiceProduct.Fields.AnnualRetailRevenue, BindType.Normal)
        colProductIsObsolete.Bind(VendorServiceProduct.Fields.IsObsolete, BindType.Normal)
        colProductObsoleteOn.Bind(VendorServiceProduct.Fields.ObsoleteOn, BindType.Normal)
        colProductDescription.Bind(VendorServiceProduct.Fields.Description, BindType.Normal)
        colProductData1.Bind(VendorServiceProduct.Fields.Data1, BindType.Normal)
        colProductData2.Bind(VendorServiceProduct.Fields.Data2, BindType.Normal)
        colProductData3.Bind(VendorServiceProduct.Fields.Data3, BindType.Normal)
        colProductData4.Bind(VendorServiceProduct.Fields.Data4, BindType.Normal)
        colProductData5.Bind(VendorServiceProduct.Fields.Data5, BindType.Normal)
        colCommCode.Bind(VendorServiceProduct.Fields.CommissionCode, BindType.Normal)
        colEffectiveFrom.Bind(VendorServiceProduct.Fields.EffectiveFrom, BindType.Normal)
        colEffectiveTill.Bind(VendorServiceProduct.Fields.EffectiveTill, BindType.Normal)
        gcProduct.HideBusyOverlay()
    End Sub

    Public Sub SetFilter(filter As String)
        Me.txtFilter.EditValue = filter
    End Sub

    Private Function IsDesignMode() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
    End Function

    ''' <summary>
    ''' Sends right-clicks on any cell of the Add column to the bulk-add prompt, even when that
    ''' cell's editor is not active.
    ''' </summary>
    Private Sub gvProduct_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gvProduct.MouseDown
        Dim h = gvProduct.CalcHitInfo(e.Location)
        If h IsNot Nothing Then
            If h.InRowCell Then
                If h.Column Is colProductAdd Then
                    If e.Button = MouseButtons.Right Then
                        rbteAdd_MouseDown(sender, e)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right-click offers to add every row the view currently holds. The single ProductID comes
    ''' from the focused row, and BatchProductIds lists the ID of each data row, in view order.
    ''' </summary>
    Private Sub rbteAdd_MouseDown(sender As Object, e As MouseEventArgs) Handles rbteAdd.MouseDown
        If e.Button = MouseButtons.Right Then
            If XtraMessageBox.Show("Do you wish to add all current visible products?", "Add All Visible Products", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim rv As ViewRecord = TryCast(gvProduct.GetFocusedRow, ViewRecord)
                ' With no focused record nothing is raised, even if the view holds rows.
                If rv Is Nothing Then Return
                Dim ape As New AddProductEventArgs(CInt(rv(VendorServiceProduct.Fields.ID)), Decimal.One)
                Dim prodids As New List(Of Integer)
                ' DataRowCount counts only the data rows that pass the current filter, so the
                ' batch matches what the user sees. Group rows are not ViewRecords and are
                ' skipped.
                For c = 0 To gvProduct.DataRowCount - 1
                    Dim r As ViewRecord = TryCast(gvProduct.GetRow(c), ViewRecord)
                    If r IsNot Nothing Then prodids.Add(CInt(r(VendorServiceProduct.Fields.ID)))
                Next
                ape.BatchProductIds = prodids.ToArray
                RaiseEvent AddProduct(Me, ape)
            End If
        End If
    End Sub

    Private Sub BelnorexGridVendorServiceProduct_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupProductListing()
    End Sub

    ''' <summary>
    ''' The 200 ms EditValueChangedDelay set by both shared helpers means typing triggers one
    ''' refilter after a pause, not one per keystroke.
    ''' </summary>
    Private Sub txtFilter_EditValueChanged(sender As Object, e As EventArgs) Handles txtFilter.EditValueChanged
        SetProductFilter()
    End Sub

    Private Sub chkMeta_CheckedChanged(sender As Object, e As EventArgs) Handles chkMeta.CheckedChanged
        ' The large indices push the columns past any existing row or position. Data1 starts the
        ' last row of the band and Data2 to Data5 follow it in that row. Unchecking only hides the
        ' columns.
        If chkMeta.Checked Then
            gvProduct.SetColumnPosition(colProductData1, 999, 0)
            gvProduct.SetColumnPosition(colProductData2, colProductData1.RowIndex, 999)
            gvProduct.SetColumnPosition(colProductData3, colProductData1.RowIndex, 999)
            gvProduct.SetColumnPosition(colProductData4, colProductData1.RowIndex, 999)
            gvProduct.SetColumnPosition(colProductData5, colProductData1.RowIndex, 999)
        Else
            colProductData1.Visible = False
            colProductData2.Visible = False
            colProductData3.Visible = False
            colProductData4.Visible = False
            colProductData5.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Button 0 opens the flyout that holds the type, group and Data lookups. Button 1 applies the
    ''' filter again without changing any value.
    ''' </summary>
    Private Sub txtFilter_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtFilter.ButtonClick
        If e.Button.Index = 0 Then
            Me.FlyoutPanel1.ShowPopup()
        ElseIf e.Button.Index = 1 Then
            SetProductFilter()
        End If
    End Sub

    Private Sub chkShowDates_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDates.CheckedChanged
        If chkShowDates.Checked Then
            ' Both date columns are moved into gridBand12 before they are positioned, so they land
            ' in that band's last row, From first and Till after it.
            colEffectiveFrom.OwnerBand = gridBand12
            colEffectiveTill.OwnerBand = gridBand12
            gvProduct.SetColumnPosition(colEffectiveFrom, 999, 0)
            gvProduct.SetColumnPosition(colEffectiveTill, colEffectiveFrom.RowIndex, 999)
        Else
            colEffectiveFrom.Visible = False
            colEffectiveTill.Visible = False
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent CloseButtonClick(Me, New EventArgs)
    End Sub

    Private Sub gvProduct_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvProduct.FocusedRowChanged
    End Sub

    ''' <summary>
    ''' Only fires for a real ButtonEdit with a focused record. In select mode the close event
    ''' follows the add event, which the flyout host relies on.
    ''' </summary>
    Private Sub rbteAdd_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbteAdd.ButtonClick
        Dim be As ButtonEdit = TryCast(sender, ButtonEdit)
        Dim rv As ViewRecord = TryCast(gvProduct.GetFocusedRow, ViewRecord)
        If be IsNot Nothing AndAlso rv IsNot Nothing Then
            RaiseEvent AddProduct(Me, New AddProductEventArgs(CInt(rv(VendorServiceProduct.Fields.ID)), Decimal.One))
            If SelectProductMode Then
                RaiseEvent CloseButtonClick(Me, New EventArgs)
            End If
        End If
    End Sub

    Private Sub chkObsolete_CheckedChanged(sender As Object, e As EventArgs) Handles chkObsolete.CheckedChanged
        SetProductFilter()
    End Sub

    ''' <summary>
    ''' Setting the property applies the filter right away, so the assignment order in
    ''' SelectProductAsync decides which filter pass runs last.
    ''' </summary>
    Public Property Filter As ProductFilterEnum
        Get
            Return fFilter
        End Get
        Set(value As ProductFilterEnum)
            fFilter = value
            SetProductFilter()
        End Set
    End Property

    Public Property HideAdd As Boolean
        Get
            Return fHideAdd
        End Get
        Set(value As Boolean)
            fHideAdd = value
            ' Hides the whole Add band instead of just one column, so both the click and the
            ' right-click add paths go away.
            bandAdd.Visible = Not HideAdd
        End Set
    End Property

    Public Property SelectProductMode As Boolean
        Get
            Return fSelectProductMode
        End Get
        Set(value As Boolean)
            fSelectProductMode = value
            If SelectProductMode Then
                ' The button icon shows the mode: OK for pick-and-close, Add for adding while the
                ' grid stays open. Both images are forced to 16×16.
                rbteAdd.Buttons(0).ImageOptions.SvgImage = Resources.Images.OkSvg
            Else
                rbteAdd.Buttons(0).ImageOptions.SvgImage = Resources.Images.AddSvg
            End If
            rbteAdd.Buttons(0).ImageOptions.SvgImageSize = New Size(16, 16)
        End Set
    End Property

    ''' <summary>
    ''' Builds sorted distinct values from the whole cached catalogue, not from the filtered grid
    ''' rows, and skips obsolete products. If the shared view has not been loaded, the list is empty. Matching
    ''' is case-sensitive.
    ''' </summary>
    Private Function GetUniqueList(prop As OperandProperty) As List(Of String)
        GetUniqueList = New List(Of String)
        If fProductView Is Nothing Then Exit Function
        For Each v As ViewRecord In fProductView
            Dim val As String = CStr(v(prop))
            Dim isObs As Boolean = CBool(v(VendorServiceProduct.Fields.IsObsolete))
            If Not GetUniqueList.Contains(val) And Not isObs Then
                GetUniqueList.Add(val)
            End If
        Next
        GetUniqueList.Sort()
    End Function

    ''' <summary>
    ''' Splits a comma-separated EditValue into trimmed operand values. For example, "A, B" gives
    ''' "A" and "B". A Nothing or empty value gives an empty array.
    ''' </summary>
    Private Function GetCheckedValues(edit As BaseEdit) As OperandValue()
        Dim alist As New List(Of OperandValue)
        If String.IsNullOrEmpty(CStr(edit.EditValue)) Then
            GetCheckedValues = alist.ToArray
        Else
            For Each s As String In edit.EditValue.ToString.Split(","c)
                alist.Add(New OperandValue(s.Trim))
            Next
            GetCheckedValues = alist.ToArray
        End If
    End Function

    Private Sub luFilters_EditValueChanged(sender As Object, e As EventArgs) Handles luData1.EditValueChanged, luData2.EditValueChanged, luData3.EditValueChanged, luData4.EditValueChanged, luData5.EditValueChanged
        SetProductFilter()
    End Sub

    ''' <summary>
    ''' A lookup that has focus keeps its current list, so the list is not swapped out while the
    ''' user is working in it. Its list is refreshed on a later call once focus has moved.
    ''' </summary>
    Private Sub UpdateFilters()

        If ActiveControl IsNot luData1 Then luData1.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Data1)
        If ActiveControl IsNot luData2 Then luData2.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Data2)
        If ActiveControl IsNot luData3 Then luData3.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Data3)
        If ActiveControl IsNot luData4 Then luData4.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Data4)
        If ActiveControl IsNot luData5 Then luData5.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Data5)

    End Sub

    ''' <summary>
    ''' Leaving the group lookup clears all five Data lookups and filters again. Each cleared value
    ''' also fires luFilters_EditValueChanged, and then the Data lists are rebuilt.
    ''' </summary>
    Private Sub luGroup_Leave(sender As Object, e As EventArgs) Handles luGroup.Leave
        luData1.EditValue = Nothing
        luData2.EditValue = Nothing
        luData3.EditValue = Nothing
        luData4.EditValue = Nothing
        luData5.EditValue = Nothing
        SetProductFilter()
        UpdateFilters()
    End Sub

    Private Sub luProductType_EditValueChanged(sender As Object, e As EventArgs) Handles luProductType.EditValueChanged
        ' The group and Data lookups are shown only while a product type is chosen. Clearing the
        ' type hides them and resets their values.
        lciGroup.SetVisible(luProductType.EditValue IsNot Nothing)
        lciData1.SetVisible(luProductType.EditValue IsNot Nothing)
        lciData2.SetVisible(luProductType.EditValue IsNot Nothing)
        lciData3.SetVisible(luProductType.EditValue IsNot Nothing)
        lciData4.SetVisible(luProductType.EditValue IsNot Nothing)
        lciData5.SetVisible(luProductType.EditValue IsNot Nothing)
        luGroup.EditValue = Nothing
        luData1.EditValue = Nothing
        luData2.EditValue = Nothing
        luData3.EditValue = Nothing
        luData4.EditValue = Nothing
        luData5.EditValue = Nothing
        SetProductFilter()
        ' The group list is built after the refilter and before UpdateFilters. GetUniqueList reads
        ' the whole cached view, so the lists do not depend on the rows the filter leaves.
        luGroup.Properties.DataSource = GetUniqueList(VendorServiceProduct.Fields.Group)
        UpdateFilters()
    End Sub

End Class
