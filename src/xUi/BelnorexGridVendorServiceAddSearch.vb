' Lets the user pick a vendor service product from a searchable lookup grid and attaches it to the
' current vendor service. The constructor sets up the lookup's columns, sort order, preview line
' and two grey row appearances. Each time the form is about to show, row-format rules are rebuilt
' from the service's best submission date, and a product load starts without being awaited. A new
' service takes this control's ServiceType and binds its Product to the lookup, and validation
' requires a product. The search boxes, the Search button and tab changes all trigger reloads, and
' UpdateSize refits the host form around the control.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraLayout
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi
Imports Belnorex.xUtils

Namespace xUi
Public Class BelnorexGridVendorServiceAddSearch
    ''' <summary>
    ''' Backing field for ServiceType, which is copied onto each new service and supplies the form
    ''' caption.
    ''' </summary>
    Private fServiceType As VendorServiceTypeEnum
    Private filterChanges As New List(Of String)
    Private FutureAppearance As New AppearanceObjectEx
    Private gridCustomisation As New GridCustomisationHelper
    Private ObsoleteAppearance As New AppearanceObjectEx
    ''' <summary>
    ''' True only while LoadProductsAsync is in progress, from before the awaited load until the
    ''' search boxes have been cleared.
    ''' </summary>
    Private UpdatingProducts As Boolean
    Private viewProducts As DevExpress.Xpo.XPView
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        basebtnSaveAndNew.Visible = False

        ' Columns are cleared and then added through this helper, so the lookup view shows only
        ' the columns listed below.
        gridCustomisation.Attach(GetType(VendorServiceProduct), "BelnorexGridVendorServiceAdd", SearchLookUpEdit1View, Nothing, Nothing, Nothing, Nothing)

        With gridCustomisation
            SearchLookUpEdit1View.Columns.Clear()
            ' Rows sort by Title ascending (SortIndex 0), then by EffectiveFrom descending
            ' (SortIndex 1), so two rows with the same title list the later effective date first.
            With gridCustomisation.AddColumn(VendorServiceProduct.Fields.Title, False, BindType.Normal, Nothing)
                .Width = 380
                .SortOrder = ColumnSortOrder.Ascending
                .SortIndex = 0
            End With
            gridCustomisation.AddColumn(VendorServiceProduct.Fields.TotalBaseSaleCommission, False, BindType.Normal, Nothing).Width = 100
            gridCustomisation.AddColumn(VendorServiceProduct.Fields.CommissionCode, False, BindType.Normal, Nothing).Width = 70
            With gridCustomisation.AddColumn(VendorServiceProduct.Fields.EffectiveFrom, False, BindType.Normal, Nothing)
                .Width = 100
                .DisplayFormat.FormatType = FormatType.DateTime
                ' Shows the day, the abbreviated month name and a two-digit year.
                .DisplayFormat.FormatString = "dd/MMM/yy"
                .SortOrder = ColumnSortOrder.Descending
                .SortIndex = 1
            End With
            With gridCustomisation.AddColumn(VendorServiceProduct.Fields.EffectiveTill, False, BindType.Normal, Nothing)
                .Width = 100
                .DisplayFormat.FormatType = FormatType.DateTime
                .DisplayFormat.FormatString = "dd/MMM/yy"
            End With
            .AddColumn(VendorServiceProduct.Fields.Data1, False, BindType.Normal, Nothing).Width = 100
            .AddColumn(VendorServiceProduct.Fields.Data2, False, BindType.Normal, Nothing).Width = 100
            .AddColumn(VendorServiceProduct.Fields.Data3, False, BindType.Normal, Nothing).Width = 100
            .AddColumn(VendorServiceProduct.Fields.Data4, False, BindType.Normal, Nothing).Width = 100
            .AddColumn(VendorServiceProduct.Fields.Data5, False, BindType.Normal, Nothing).Width = 100
            .RetainColumnOnHide = True
        End With
        SearchLookUpEdit1View.OptionsView.ShowAutoFilterRow = True
        sluProduct.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth
        ' Each product's Description appears as a preview line under its row, with no separating
        ' lines.
        SearchLookUpEdit1View.PreviewFieldName = VendorServiceProduct.Fields.Description.PropertyName
        SearchLookUpEdit1View.OptionsView.ShowPreview = True
        SearchLookUpEdit1View.OptionsView.ShowPreviewRowLines = DefaultBoolean.False

        Dim skin = GridSkins.GetSkin(UserLookAndFeel.Default)
        Dim rowStyle = skin(GridSkins.SkinGridRow)
        ' Both appearances use the same grey text, so obsolete and future rows differ only in font
        ' style: regular for obsolete, italic for future.
        FutureAppearance.ForeColor = skin.TranslateColor(SystemColors.GrayText)
        ObsoleteAppearance.ForeColor = skin.TranslateColor(SystemColors.GrayText)

        ObsoleteAppearance.FontStyleDelta = FontStyle.Regular
        FutureAppearance.FontStyleDelta = FontStyle.Italic

        sluProduct.Properties.DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
        sluProduct.Properties.ValueMember = VendorServiceProduct.Fields.ID.PropertyName
        sluProduct.Properties.PopupFormSize = New Size(600, sluProduct.Properties.PopupFormSize.Height)

        txtTitle.MinimumSize = New Size(320, 0)
        Me.AutoSize = True
    End Sub

    Public Property ServiceType As VendorServiceTypeEnum
        Get
            Return fServiceType
        End Get
        Set
            fServiceType = Value
        End Set
    End Property

    Protected Overrides Sub OnAfterShowForm()
        MyBase.OnAfterShowForm()
        gridCustomisation.SetParentForm(CurrentDisplayForm)
    End Sub

    Protected Overrides Sub OnBeforeShowForm()
        MyBase.OnBeforeShowForm()
        Dim obsoleteConditionText As CriteriaOperator = Nothing
        ' The obsolete rule is EffectiveTill not null And EffectiveTill before the best submission
        ' date, so a product with no end date is never greyed as obsolete.
        obsoleteConditionText = obsoleteConditionText.AddWith(VendorServiceProduct.Fields.EffectiveTill.IsNotNull, GroupOperatorType.And)
        obsoleteConditionText = obsoleteConditionText.AddWith(VendorServiceProduct.Fields.EffectiveTill < CurrentService.GetBestSubmissionDate.ToOperandValue, GroupOperatorType.And)

        Dim futureConditionText As CriteriaOperator = Nothing
        futureConditionText = futureConditionText.AddWith(VendorServiceProduct.Fields.EffectiveFrom.IsNotNull, GroupOperatorType.And)
        ' The future rule is EffectiveFrom not null And EffectiveFrom after the submission date. A
        ' product that starts exactly on that date matches neither rule and keeps normal styling.
        futureConditionText = futureConditionText.AddWith(VendorServiceProduct.Fields.EffectiveFrom > CurrentService.GetBestSubmissionDate.ToOperandValue, GroupOperatorType.And)

        Dim obsoleteCondition As New DevExpress.XtraGrid.StyleFormatCondition(DevExpress.XtraGrid.FormatConditionEnum.Expression)
        obsoleteCondition.ApplyToRow = True
        obsoleteCondition.Expression = obsoleteConditionText.ToString
        obsoleteCondition.Appearance.Assign(ObsoleteAppearance)

        Dim futureCondition As New DevExpress.XtraGrid.StyleFormatCondition(DevExpress.XtraGrid.FormatConditionEnum.Expression)
        futureCondition.ApplyToRow = True
        futureCondition.Expression = futureConditionText.ToString
        futureCondition.Appearance.Assign(FutureAppearance)

        ' Clearing first keeps repeated showings from stacking duplicate conditions built from an
        ' older submission date.
        SearchLookUpEdit1View.FormatConditions.Clear()

        SearchLookUpEdit1View.FormatConditions.Add(obsoleteCondition)
        SearchLookUpEdit1View.FormatConditions.Add(futureCondition)

        ' The caption is the enum's display text with its Pascal-case words split apart.
        CurrentDisplayForm.Text = DevExpress.XtraEditors.EnumDisplayTextHelper.GetDisplayText(ServiceType).SplitPascalCaseString
        CurrentDisplayForm.Icon = Images.VendorServiceSvg.ToIcon(CoreUiSvgExtensions.IconSizeEnum.All)
        ' Started without awaiting, so the form opens while products are still loading.
        LoadProductsAsync.DoNotAwait()
    End Sub

    Protected Overrides Sub OnNewVendorService()
        MyBase.OnNewVendorService()
        ' ServiceType must be set before a new service is created, because it is copied here.
        CurrentService.ServiceType = Me.ServiceType
        ' Bound by key, so the lookup's ID value member maps to the service's Product.
        sluProduct.Bind(CurrentService, VendorService.Fields.Product, BindType.Key, Nothing)
    End Sub

    Protected Overrides Function OnValidateService() As Boolean
        ' Earlier errors are cleared so a corrected selection does not keep a stale marker. A
        ' missing product returns before the service's own errors are checked.
        baseErrorProvider.ClearErrors()
        If sluProduct.EditValue Is Nothing Then
            baseErrorProvider.SetError(sluProduct, "Must select a product", ErrorType.Critical)
            Return False
        End If
        Return Not CurrentService.HasErrors
    End Function

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Reloads only when at least one of the three boxes has text. Or evaluates all three
        ' tests, not just until one is true.
        If Not String.IsNullOrEmpty(txtTitle.EditValue) Or
                Not String.IsNullOrEmpty(txtCommissionCode.EditValue) Or
                Not String.IsNullOrEmpty(txtBaseComm.EditValue) Then LoadProductsAsync.DoNotAwait()
    End Sub

    Private Sub sluProduct_EditValueChanged(sender As Object, e As EventArgs) Handles sluProduct.EditValueChanged
        ' Layout is suspended around any product-dependent changes, then the form is resized to
        ' fit.
        LayoutControl1.SuspendLayout()

        Select Case CurrentService.Product?.Descriptor?.UiConfig
        End Select
        LayoutControl1.ResumeLayout()
        UpdateSize()
    End Sub

    Private Sub tgMain_SelectedPageChanged(sender As Object, e As LayoutTabPageChangedEventArgs) Handles tgMain.SelectedPageChanged
        ' The search fields appear only on the search tab. Every tab change reloads the products
        ' and refits the form.
        lciCommissionCode.SetVisible(tgMain.SelectedTabPage Is tabSearch)
        lciBaseComm.SetVisible(tgMain.SelectedTabPage Is tabSearch)
        lciTitle.SetVisible(tgMain.SelectedTabPage Is tabSearch)
        lciSearch.SetVisible(tgMain.SelectedTabPage Is tabSearch)
        LoadProductsAsync.DoNotAwait()
        UpdateSize()
    End Sub

    Private Sub txtTitle_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTitle.KeyDown, txtCommissionCode.KeyDown, txtBaseComm.KeyDown
        ' Enter and Return share a key code. Routing through btnSearch applies the same empty-box
        ' check as a click.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then btnSearch.PerformClick()
    End Sub

    Private Sub UpdateSize()
        Me.SuspendLayout()
        Try
            ' Returning inside Try still runs Finally, so ResumeLayout always pairs with
            ' SuspendLayout.
            If CurrentDisplayForm Is Nothing Then Return
            ' Example: a preferred height of 500 against a client height of 400 gives 100, so the
            ' form moves up 50 and grows evenly above and below. CInt rounds halves to even, so
            ' 101 gives 50.5, which becomes 50.
            Dim ChangeinHeight = Me.PreferredSize.Height - CurrentDisplayForm.ClientSize.Height
            CurrentDisplayForm.ClientSize = Me.PreferredSize
            CurrentDisplayForm.Location = New Point(CurrentDisplayForm.Location.X, CurrentDisplayForm.Location.Y - CInt(ChangeinHeight / 2))
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Async Function LoadProductsAsync() As Task
        ' The lookup is disabled and its null text blanked while the data loads.
        sluProduct.Enabled = False
        UpdatingProducts = True
        sluProduct.Properties.NullText = String.Empty
        Await LoadProductsDataAsync()
        ' The search boxes are cleared only after the load completes, so the load can still read
        ' what the user typed.
        txtTitle.EditValue = Nothing
        txtBaseComm.EditValue = Nothing
        txtCommissionCode.EditValue = Nothing
        UpdatingProducts = False
    End Function
End Class
End Namespace
