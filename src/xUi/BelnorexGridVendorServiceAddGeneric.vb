' Lets the user pick a product for a new vendor service, either by choosing a product family and
' narrowing by up to five data values, or by a text search on a second tab. Switching tabs,
' picking or clearing a family, or clicking search all run LoadProductsAsync. That method resets
' the data lookups, shows fields and grid columns according to the family's UI flags and data
' titles, then awaits LoadProductsDataAsync. Each data lookup change records the lookup's name in
' filterChanges and calls FilterProducts, which rebuilds the viewProducts filter and refills the
' unselected lookups from the products that remain. OnBeforeShowForm sets up row formatting and
' starts LoadFamiliesAsync, and OnCurrentServiceChanged binds the editors to the current service.
Imports System.ComponentModel
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUtils
Imports Belnorex.xUi.My.Resources
Imports Belnorex.xUtils.Translations

Namespace xUi

Partial Public Class BelnorexGridVendorServiceAddGeneric
	Inherits BelnorexGridVendorServiceAddBase


#Region "Private Fields"


    ''' <summary>
    ''' Names of the data lookups in the order their values last changed, with the newest at the
    ''' end. FilterProducts reads it backwards and removes any entry whose value would leave no
    ''' products.
    ''' </summary>
    Private filterChanges As New List(Of String)
    ''' <summary>
    ''' Re-entrancy guard. FilterProducts clears lookup values, which raises their EditValueChanged
    ''' handler and calls FilterProducts again; while this is True that nested call returns at once.
    ''' </summary>
    Private FilteringProducts As Boolean = False

	''' <summary>
	''' Backing field for ServiceType.
	''' </summary>
	Private fServiceType As VendorServiceTypeEnum
    ''' <summary>
    ''' Row look for products that are not yet effective on the submission date: gray, italic. It is
    ''' copied into a grid format condition in OnBeforeShowForm.
    ''' </summary>
    Private FutureAppearance As New DevExpress.Utils.AppearanceObjectEx
    ''' <summary>
    ''' Builds and manages the columns of the product popup grid.
    ''' </summary>
    Private gridCustomisation As New GridCustomisationHelper
    ''' <summary>
    ''' Row look for products that have expired by the submission date: gray, regular style. Only
    ''' the italic style tells these rows apart from future rows.
    ''' </summary>
    Private ObsoleteAppearance As New DevExpress.Utils.AppearanceObjectEx

    ''' <summary>
    ''' True while LoadProductsAsync runs, and set back to False when it finishes.
    ''' </summary>
    Private UpdatingProducts As Boolean


    ''' <summary>
    ''' Family records; LoadProductsAsync checks for Nothing before it reads the selected family.
    ''' </summary>
    Private viewFamilies As XPView
    ''' <summary>
    ''' Product records; FilterProducts replaces its Filter and enumerates the rows that match.
    ''' </summary>
    Private viewProducts As XPView


#End Region


#Region "Public Constructors"


    ''' <summary>
    ''' Builds the popup grid columns, sets up the lookups, and hides the order-related fields until
    ''' a family or product flags them as used.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

		' Connects the helper to the popup grid view, then clears the designer columns so only the
		' columns added below remain.
		gridCustomisation.Attach(GetType(VendorServiceProduct), "BelnorexGridVendorServiceAdd", Me.SearchLookUpEdit1View, Nothing, Nothing, Nothing, Nothing)
        Me.SearchLookUpEdit1View.Columns.Clear()
        ' Title is sort key 0 (ascending) and EffectiveFrom is key 1 (descending), so products
        ' with the same title list the latest effective start first.
        With gridCustomisation.AddColumn(VendorServiceProduct.Fields.Title, False, BindType.Normal, Nothing)
            .Width = 380
            .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            .SortIndex = 0
        End With
		gridCustomisation.AddColumn(VendorServiceProduct.Fields.TotalBaseSaleCommission, False, BindType.Normal, Nothing).Width = 100
		gridCustomisation.AddColumn(VendorServiceProduct.Fields.CommissionCode, False, BindType.Normal, Nothing).Width = 70
        With gridCustomisation.AddColumn(VendorServiceProduct.Fields.EffectiveFrom, False, BindType.Normal, Nothing)
            .Width = 100
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            ' Shows day, abbreviated month name and two-digit year.
            .DisplayFormat.FormatString = "dd/MMM/yy"
            .SortOrder = DevExpress.Data.ColumnSortOrder.Descending
            .SortIndex = 1
        End With

        With gridCustomisation.AddColumn(VendorServiceProduct.Fields.EffectiveTill, False, BindType.Normal, Nothing)
            .Width = 100
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            .DisplayFormat.FormatString = "dd/MMM/yy"
        End With

        ' The five Data columns are hidden or renamed later from the selected family's data titles
        ' in LoadProductsAsync.
        gridCustomisation.AddColumn(VendorServiceProduct.Fields.Data1, False, BindType.Normal, Nothing).Width = 100
        gridCustomisation.AddColumn(VendorServiceProduct.Fields.Data2, False, BindType.Normal, Nothing).Width = 100
        gridCustomisation.AddColumn(VendorServiceProduct.Fields.Data3, False, BindType.Normal, Nothing).Width = 100
        gridCustomisation.AddColumn(VendorServiceProduct.Fields.Data4, False, BindType.Normal, Nothing).Width = 100
        gridCustomisation.AddColumn(VendorServiceProduct.Fields.Data5, False, BindType.Normal, Nothing).Width = 100
        gridCustomisation.RetainColumnOnHide = True

		Me.SearchLookUpEdit1View.OptionsView.ShowAutoFilterRow = True
        Me.sluProduct.Properties.PopupWidthMode = PopupWidthMode.UseEditorWidth
        ' Each product row shows its Description as a preview line, with no separating lines.
        Me.SearchLookUpEdit1View.PreviewFieldName = VendorServiceProduct.Fields.Description.PropertyName
        Me.SearchLookUpEdit1View.OptionsView.ShowPreview = True
        Me.SearchLookUpEdit1View.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.False

		' Gray is translated through the current grid skin so both appearances match the active
		' skin.
		Dim skin = DevExpress.Skins.GridSkins.GetSkin( DevExpress.LookAndFeel.UserLookAndFeel.Default )
		Dim info = skin(DevExpress.Skins.GridSkins.SkinGridRow)

		Me.FutureAppearance.ForeColor = skin.TranslateColor(System.Drawing.SystemColors.GrayText)
		Me.ObsoleteAppearance.ForeColor = skin.TranslateColor(System.Drawing.SystemColors.GrayText)
		Me.ObsoleteAppearance.FontStyleDelta = System.Drawing.FontStyle.Regular

        Me.tgMain.SelectedTabPage = Me.tabSelect
        Me.FutureAppearance.FontStyleDelta = System.Drawing.FontStyle.Italic

        With Me.sluProduct.Properties
            .DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
            ' The value is the product ID, which matches the Key binding of sluProduct to the
            ' service's Product in OnCurrentServiceChanged.
            .ValueMember = CType(VendorServiceProduct.Fields, BaseObjectWithID.FieldsClass).ID.PropertyName
            ' Widens the popup to 600 pixels and keeps its current height.
            .PopupFormSize = New System.Drawing.Size(600, .PopupFormSize.Height)
        End With

        Me.txtTitle.MinimumSize = New Size(320, 0)

        xUtils.LookupEditSetupProvider.SetupClearButton(Me.luData1)
        xUtils.LookupEditSetupProvider.SetupClearButton(Me.luData2)
        xUtils.LookupEditSetupProvider.SetupClearButton(Me.luData3)
        xUtils.LookupEditSetupProvider.SetupClearButton(Me.luData4)
        xUtils.LookupEditSetupProvider.SetupClearButton(Me.luData5)

        ' Empty NullText makes a cleared data lookup show blank instead of placeholder text.
        Me.luData1.Properties.NullText = String.Empty
        Me.luData2.Properties.NullText = String.Empty
        Me.luData3.Properties.NullText = String.Empty
        Me.luData4.Properties.NullText = String.Empty
        Me.luData5.Properties.NullText = String.Empty

        ' The family lookup shows each descriptor's Description and holds its ID.
        With Me.luFamily.Properties
            .DisplayMember = VendorServiceProductDescriptor.Fields.Description.PropertyName
            .ValueMember = VendorServiceProductDescriptor.Fields.ID.PropertyName
        End With

        xUtils.LookupEditSetupProvider.SetupClearButton(luFamily)

        ' These stay hidden until LoadProductsAsync or sluProduct_EditValueChanged reads UI flags
        ' that turn them on.
        Me.lciSubmitted.SetVisible(False)
        Me.lciOrderReference.SetVisible(False)
        Me.lciQuantity.SetVisible(False)
        Me.LayoutControlItem4.SetVisible(False) 'Order Type
        Me.AutoSize = True


    End Sub


#End Region


#Region "Public Methods"



	''' <summary>
	''' Rebuilds the product filter from scratch and then narrows the value lists of the empty data
	''' lookups to the values the remaining products still have. When it finishes it re-enables
	''' sluProduct and resizes the form.
	''' </summary>
	Public Sub FilterProducts()
		

        'A filter to prevent the tabbedcontrol events firring before the filter was realized causing a small hang on startup
        If FilteringProducts Then Exit Sub

		FilteringProducts = True
        Try


#Region "CheckFilters"

            ' Starting with no filter lets a cleared or changed lookup widen the result again.
            Me.viewProducts.Filter = Nothing

            If Me.filterChanges.Count > 0 Then 'Validate the current set of filter changes
                ' Filters are re-applied newest first, because the change handler moves each
                ' changed lookup to the end of the list. An older filter is dropped if it would
                ' empty the result. For example, with {luData1, luData3}, luData3 is applied
                ' first; if adding luData1 then leaves 0 products, luData1 is cleared and removed.
                ' Walking backwards also lets an entry be removed without skipping another.
                For i As Integer = Me.filterChanges.Count - 1 To 0 Step - 1
                    Dim currentLookup As DevExpress.XtraEditors.LookUpEdit = Nothing
                    Dim criteriaProperty As DevExpress.Data.Filtering.OperandProperty = Nothing
                    ' CStr of a Nothing EditValue gives Nothing, so a cleared lookup adds no
                    ' criterion but stays in filterChanges.
                    Dim criteriaValue As String = Nothing
                    Select Case filterChanges(i)
                        Case NameOf(luData1)
                            currentLookup = Me.luData1
                            criteriaProperty = VendorServiceProduct.Fields.Data1
                            criteriaValue = CStr(Me.luData1.EditValue)

                        Case NameOf(luData2)
                            currentLookup = Me.luData2
                            criteriaProperty = VendorServiceProduct.Fields.Data2
                            criteriaValue = CStr(Me.luData2.EditValue)

                        Case NameOf(luData3)
                            currentLookup = Me.luData3
                            criteriaProperty = VendorServiceProduct.Fields.Data3
                            criteriaValue = CStr(Me.luData3.EditValue)

                        Case NameOf(luData4)
                            currentLookup = Me.luData4
                            criteriaProperty = VendorServiceProduct.Fields.Data4
                            criteriaValue = CStr(Me.luData4.EditValue)

                        Case NameOf(luData5)
                            currentLookup = Me.luData5
                            criteriaProperty = VendorServiceProduct.Fields.Data5
                            criteriaValue = CStr(Me.luData5.EditValue)
                    End Select

                    If criteriaValue IsNot Nothing Then
                        Dim savedFilter = Me.viewProducts.Filter
                        ' AND-joins an equality test on the matching Data field with this lookup's
                        ' value.
                        Me.viewProducts.Filter = Me.viewProducts.Filter.AddWith(criteriaProperty = New DevExpress.Data.Filtering.OperandValue(criteriaValue), DevExpress.Data.Filtering.GroupOperatorType.And)
                        ' Count reflects the new filter. A value that would empty the list is
                        ' undone so the user never filters down to zero products.
                        If Me.viewProducts.Count = 0 Then
                            Me.viewProducts.Filter = savedFilter
                            ' This raises EditValueChanged; the nested FilterProducts call returns
                            ' at once because FilteringProducts is True.
                            currentLookup.EditValue = Nothing
                            filterChanges.Remove(currentLookup.Name)
                        End If

                    End If
                Next
            End If

            ' Distinct values per Data field, in first-seen order, taken from the products that
            ' pass the final filter.
            Dim data1Values As New List(Of String)
            Dim data2Values As New List(Of String)
            Dim data3Values As New List(Of String)
            Dim data4Values As New List(Of String)
            Dim data5Values As New List(Of String)
            For Each currentProductResult As ViewRecord In Me.viewProducts
                Dim data1 = CStr(currentProductResult(VendorServiceProduct.Fields.Data1))
                Dim data2 = CStr(currentProductResult(VendorServiceProduct.Fields.Data2))
                Dim data3 = CStr(currentProductResult(VendorServiceProduct.Fields.Data3))
                Dim data4 = CStr(currentProductResult(VendorServiceProduct.Fields.Data4))
                Dim data5 = CStr(currentProductResult(VendorServiceProduct.Fields.Data5))

                If Not data1Values.Contains(data1) Then data1Values.Add(data1)
                If Not data2Values.Contains(data2) Then data2Values.Add(data2)
                If Not data3Values.Contains(data3) Then data3Values.Add(data3)
                If Not data4Values.Contains(data4) Then data4Values.Add(data4)
                If Not data5Values.Contains(data5) Then data5Values.Add(data5)

                ' Only lookups with no selection get a narrowed list; a lookup with a value keeps
                ' its list so its current choice stays valid. For example, with luData1 set to A
                ' and luData2 empty, luData2 lists only the Data2 values of products whose Data1
                ' is A. If no product remains, the loop body never runs and every list stays as it
                ' was.
                If Me.luData1.EditValue Is Nothing Then Me.luData1.Properties.DataSource = data1Values
                If Me.luData2.EditValue Is Nothing Then Me.luData2.Properties.DataSource = data2Values
                If Me.luData3.EditValue Is Nothing Then Me.luData3.Properties.DataSource = data3Values
                If Me.luData4.EditValue Is Nothing Then Me.luData4.Properties.DataSource = data4Values
                If Me.luData5.EditValue Is Nothing Then Me.luData5.Properties.DataSource = data5Values
            Next
#End Region

        Finally
            ' Cleared in Finally so an exception cannot leave later calls blocked.
            FilteringProducts = False
        End Try

        UpdateSize
		Me.sluProduct.Enabled = True
	End Sub


    ''' <summary>
    ''' Clears the data filters and the inactive tab's inputs. On the select tab with a family
    ''' chosen, it configures fields and columns from that family and loads products; on the search
    ''' tab it loads directly. On the select tab with no family, nothing loads and sluProduct stays
    ''' disabled.
    ''' </summary>
    Public Async Function LoadProductsAsync() As Task
        Me.sluProduct.Enabled = False
        Me.UpdatingProducts = True

        Me.lciData1.SetVisible(False)
        Me.lciData2.SetVisible(False)
        Me.lciData3.SetVisible(False)
        Me.lciData4.SetVisible(False)
        Me.lciData5.SetVisible(False)

        ' Clearing all five values means no data criterion carries into the next FilterProducts
        ' pass.
        Me.luData1.EditValue = Nothing
        Me.luData2.EditValue = Nothing
        Me.luData3.EditValue = Nothing
        Me.luData4.EditValue = Nothing
        Me.luData5.EditValue = Nothing

        ' Clears the other tab's criteria: search text on the select tab, the family on the search
        ' tab.
        If Me.tgMain.SelectedTabPage Is Me.tabSelect Then
            Me.txtTitle.EditValue = Nothing
            Me.txtBaseComm.EditValue = Nothing
            Me.txtCommissionCode.EditValue = Nothing
        Else
            Me.luFamily.EditValue = Nothing
        End If

        Me.sluProduct.Properties.NullText = String.Empty

        If Me.tgMain.SelectedTabPage Is Me.tabSelect Then
            If Me.viewFamilies IsNot Nothing AndAlso Me.luFamily.EditValue IsNot Nothing Then
                Me.LayoutControl1.SuspendLayout()
                Dim familyRecord = DirectCast(Me.luFamily.GetSelectedDataRow(), ViewRecord)
                ' A null UiConfig falls back to 0, so no optional field is shown. Submitted is
                ' always shown.
                Dim uiConfig = CType(If(familyRecord(VendorServiceProductDescriptor.Fields.UiConfig), 0), VendorServiceProductDescriptor.UiConfigEnum)

                Me.lciQuantity.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.Quantity))
                Me.lciServiceNumber.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.ServiceNumber))
                Me.lciOrderReference.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.OrderRef))
                Me.LayoutControlItem4.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.OrderType)) 'Order Type
                Me.lciSubmitted.SetVisible(True)

                Dim data1Title = CStr(familyRecord(VendorServiceProductDescriptor.Fields.Data1Title))
                Dim data2Title = CStr(familyRecord(VendorServiceProductDescriptor.Fields.Data2Title))
                Dim data3Title = CStr(familyRecord(VendorServiceProductDescriptor.Fields.Data3Title))
                Dim data4Title = CStr(familyRecord(VendorServiceProductDescriptor.Fields.Data4Title))
                Dim data5Title = CStr(familyRecord(VendorServiceProductDescriptor.Fields.Data5Title))

                ' A Data field counts as used only if the family gives it a non-empty title; the
                ' grid column and the filter lookup follow that same test.
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data1.PropertyName).Visible = Not String.IsNullOrEmpty(data1Title)
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data2.PropertyName).Visible = Not String.IsNullOrEmpty(data2Title)
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data3.PropertyName).Visible = Not String.IsNullOrEmpty(data3Title)
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data4.PropertyName).Visible = Not String.IsNullOrEmpty(data4Title)
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data5.PropertyName).Visible = Not String.IsNullOrEmpty(data5Title)

                ' If() replaces only Nothing; an empty title gives empty text, but that item is
                ' hidden just below.
                Me.lciData1.Text = If(data1Title, "<not used>")
                Me.lciData2.Text = If(data2Title, "<not used>")
                Me.lciData3.Text = If(data3Title, "<not used>")
                Me.lciData4.Text = If(data4Title, "<not used>")
                Me.lciData5.Text = If(data5Title, "<not used>")

                Me.lciData1.SetVisible(Not String.IsNullOrEmpty(data1Title))
                Me.lciData2.SetVisible(Not String.IsNullOrEmpty(data2Title))
                Me.lciData3.SetVisible(Not String.IsNullOrEmpty(data3Title))
                Me.lciData4.SetVisible(Not String.IsNullOrEmpty(data4Title))
                Me.lciData5.SetVisible(Not String.IsNullOrEmpty(data5Title))
                ' Layout resumes before UpdateSize so PreferredSize reflects the new visibility.
                Me.LayoutControl1.ResumeLayout()
                UpdateSize()

                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data1.PropertyName).Caption = If(data1Title, "<not used>")
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data2.PropertyName).Caption = If(data2Title, "<not used>")
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data3.PropertyName).Caption = If(data3Title, "<not used>")
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data4.PropertyName).Caption = If(data4Title, "<not used>")
                Me.SearchLookUpEdit1View.Columns(VendorServiceProduct.Fields.Data5.PropertyName).Caption = If(data5Title, "<not used>")

                ' The placeholder reads Loading while the load is awaited and becomes a select
                ' prompt once it completes.
                Me.sluProduct.Properties.NullText = "Loading..."
                Await LoadProductsDataAsync()
                Me.sluProduct.Properties.NullText = "<select product>"
            End If
        ElseIf Me.tgMain.SelectedTabPage Is Me.tabSearch Then
            ' The search tab keeps the empty NullText set above.
            Await LoadProductsDataAsync()
        End If

        Me.UpdatingProducts = False
    End Function


    Protected Overrides Sub OnAfterShowForm()
        MyBase.OnAfterShowForm()
        ' The helper gets the display form after the base class has handled the show.
        Me.gridCustomisation.SetParentForm(Me.CurrentDisplayForm)
    End Sub


#End Region


#Region "Protected Methods"


    ''' <summary>
    ''' Builds the expired and future row format conditions from the service's best submission date.
    ''' The date is fixed into the expression text each time this runs.
    ''' </summary>
    Protected Overrides Sub OnBeforeShowForm()
        MyBase.OnBeforeShowForm()
        Dim obsoleteCondition As DevExpress.Data.Filtering.CriteriaOperator = Nothing

        'Setup the obsolete formatting (off be default) for the grid
        obsoleteCondition = obsoleteCondition.AddWith(CType(VendorServiceProduct.Fields.EffectiveTill, DevExpress.Data.Filtering.CriteriaOperator).IsNotNull, DevExpress.Data.Filtering.GroupOperatorType.And)
        ' Example: EffectiveTill earlier than the submission date marks the row expired. A null
        ' EffectiveTill never matches because of the IsNotNull term.
        obsoleteCondition = obsoleteCondition.AddWith(VendorServiceProduct.Fields.EffectiveTill < Me.CurrentService.GetBestSubmissionDate.ToOperandValue, DevExpress.Data.Filtering.GroupOperatorType.And)

        'Setup the future formatting (always on) for the grid
        Dim futureCondition As DevExpress.Data.Filtering.CriteriaOperator = Nothing

        futureCondition = futureCondition.AddWith(CType(VendorServiceProduct.Fields.EffectiveFrom, DevExpress.Data.Filtering.CriteriaOperator).IsNotNull, DevExpress.Data.Filtering.GroupOperatorType.And)
        ' EffectiveFrom later than the submission date marks the row as future; a null
        ' EffectiveFrom never matches.
        futureCondition = futureCondition.AddWith(VendorServiceProduct.Fields.EffectiveFrom > Me.CurrentService.GetBestSubmissionDate.ToOperandValue, DevExpress.Data.Filtering.GroupOperatorType.And)

		Dim formatCondition As New DevExpress.XtraGrid.StyleFormatCondition(DevExpress.XtraGrid.FormatConditionEnum.Expression)
		formatCondition.ApplyToRow = True
		' The criteria are turned into expression text, and ApplyToRow styles the whole row.
		formatCondition.Expression = obsoleteCondition.ToString
        formatCondition.Appearance.Assign( Me.ObsoleteAppearance)

		Dim formatFutureCondition As New DevExpress.XtraGrid.StyleFormatCondition(DevExpress.XtraGrid.FormatConditionEnum.Expression)
		formatFutureCondition.ApplyToRow = True
		formatFutureCondition.Expression = futureCondition.ToString()
        formatFutureCondition.Appearance.Assign( Me.FutureAppearance)

        ' Clearing first keeps repeated shows from stacking duplicate conditions.
        Me.SearchLookUpEdit1View.FormatConditions.Clear()
        Me.SearchLookUpEdit1View.FormatConditions.Add(formatCondition)
        Me.SearchLookUpEdit1View.FormatConditions.Add(formatFutureCondition)

        ' The title is the ServiceType display text split at PascalCase word boundaries.
        CurrentDisplayForm.Text = EnumDisplayTextHelper.GetDisplayText(Me.ServiceType).SplitPascalCaseString
        CurrentDisplayForm.Icon = Images.VendorServiceSvg.ToIcon(CoreUiSvgExtensions.IconSizeEnum.All)

        ' Fire-and-forget: the form shows without waiting for families to load.
        LoadFamiliesAsync.DoNotAwait
    End Sub

	
	Protected Overrides Sub OnCurrentServiceChanged()
		MyBase.OnCurrentServiceChanged()

		' The Key binding maps sluProduct's ID value onto the service's Product.
		Me.sluProduct.Bind(Me.CurrentService, VendorService.Fields.Product, BindType.Key, Nothing)
		Me.txtQuantity.Bind(Me.CurrentService, VendorService.Fields.Quantity, BindType.Normal, Nothing)
		txtServiceNumber.Bind(CurrentService, VendorService.Fields.ServiceNumber, BindType.Normal, Nothing)
		txtOrderRef.Bind(CurrentService, VendorService.Fields.ReferenceNumber, BindType.Normal, Nothing)
		chkSubmitted.Bind(CurrentService, VendorService.Fields.IsSubmitted, BindType.Normal, Nothing)

		Me.optOrderType.Bind(Me.CurrentService, VendorService.Fields.ContractType, BindType.Normal, Nothing)

        ' Shown for reference only and not bound; the tooltip gives the date's source.
        Me.txtSubmissionDate.EditValue = Me.CurrentService.GetBestSubmissionDate
        Me.txtSubmissionDate.ToolTip = CurrentService.GetBestSubmissionDateSource
    End Sub


	Protected Overrides Sub OnNewVendorService()
		MyBase.OnNewVendorService()
		' Each new service takes this panel's ServiceType.
		Me.CurrentService.ServiceType = Me.ServiceType
	End Sub

	''' <summary>
	''' Checks in order: order type (only when visible), then product, then the service's own
	''' errors. It returns False at the first failure and marks that editor. Earlier errors are
	''' cleared first so they don't linger.
	''' </summary>
	Protected Overrides Function OnValidateService() As Boolean
		Me.baseErrorProvider.ClearErrors

		' Order type is required only when its item is visible, which the family or product
		' OrderType flag decides.
		If Me.LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always AndAlso Me.optOrderType.EditValue Is Nothing Then
			Me.baseErrorProvider.SetError(Me.optOrderType, "Must select a order type", DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
			Return False
		End If

		' Both Nothing and DBNull count as no product chosen.
		If Me.sluProduct.EditValue Is Nothing OrElse Me.sluProduct.EditValue Is DBNull.Value Then
			Me.baseErrorProvider.SetError(Me.sluProduct, "Must select a product", DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
			Return False
		End If

		Return Not Me.CurrentService.HasErrors
	End Function


#End Region


#Region "Private Methods"

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Searches only when at least one of the three fields has text.
        If Not String.IsNullOrEmpty(CStr(Me.txtTitle.EditValue)) Or Not String.IsNullOrEmpty(CStr(Me.txtCommissionCode.EditValue)) Or Not String.IsNullOrEmpty(CStr(Me.txtBaseComm.EditValue)) Then
            LoadProductsAsync.DoNotAwait
        End If
    End Sub

	Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkObsolete.CheckedChanged
		' Toggling the obsolete option reloads product data but leaves the lookups and layout as
		' they are.
		LoadProductsDataAsync.DoNotAwait
	End Sub

	Private Sub luData1_EditValueChanged(sender As Object, e As EventArgs) Handles luData1.EditValueChanged, luData2.EditValueChanged, luData3.EditValueChanged, luData4.EditValueChanged, luData5.EditValueChanged
		' The control name is the key that FilterProducts matches against NameOf, so the names
		' must stay in line with those cases.
		Dim asTag As String = DirectCast(sender, System.Windows.Forms.Control).Name

        If Me.filterChanges.Contains(asTag) Then 'The current lookup was already changed, so remove the old reference so it is at the end of the list
            Me.filterChanges.Remove(asTag)
        End If
        Me.filterChanges.Add(asTag)
		FilterProducts()
	End Sub

	Private Sub luFamily_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles luFamily.ButtonClick
		' The Clear button marks the family lookup so the next value change reloads products.
		If e.Button.Caption = "Clear" Then
			Me.luFamily.Tag = "reset"
		End If
	End Sub

	Private Sub luFamily_Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles luFamily.Closed
		' Choosing a family from the popup reloads products; a cancelled popup does nothing.
		If e.CloseMode = PopupCloseMode.Normal Then
			LoadProductsAsync.DoNotAwait
		End If
	End Sub

	Private Sub luFamily_EditValueChanged(sender As Object, e As EventArgs) Handles luFamily.EditValueChanged
		' Reloads once after a clear, then removes the mark so ordinary value changes don't reload
		' again.
		If Me.luFamily.Tag = "reset" Then
			LoadProductsAsync.DoNotAwait
			Me.luFamily.Tag = String.Empty
		End If
	End Sub

    ''' <summary>
    ''' Shows the optional fields according to the selected product's descriptor flags. With no
    ''' product or no descriptor the flags are 0, so those fields are hidden.
    ''' </summary>
    Private Sub sluProduct_EditValueChanged(sender As Object, e As EventArgs) Handles sluProduct.EditValueChanged

        Me.LayoutControl1.SuspendLayout()

        Dim uiConfig As VendorServiceProductDescriptor.UiConfigEnum = If(Me.CurrentService.Product?.Descriptor?.UiConfig, CType(0, VendorServiceProductDescriptor.UiConfigEnum))

        Me.lciQuantity.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.Quantity))
        Me.lciServiceNumber.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.ServiceNumber))
        Me.lciOrderReference.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.OrderRef))
        Me.LayoutControlItem4.SetVisible(uiConfig.HasFlag(VendorServiceProductDescriptor.UiConfigEnum.OrderType)) 'Order Type
        Me.lciSubmitted.SetVisible(true)

        Me.LayoutControl1.ResumeLayout
        UpdateSize() 'The DisplayForm takes the LayoutControl.Size when shrinking it causes several other symtoms as needed to be resized

    End Sub

	''' <summary>
	''' The select tab shows the family and data fields and the search tab shows the search fields,
	''' then products reload. On the select tab LoadProductsAsync hides the data fields again and
	''' shows only those with titles.
	''' </summary>
	Private Sub tgMain_SelectedPageChanged(sender As Object, e As DevExpress.XtraLayout.LayoutTabPageChangedEventArgs) Handles tgMain.SelectedPageChanged
        Me.LayoutControl1.SuspendLayout() 'Crude way of updating the form but stop re-sizing of the form as the items are made invisible
		Me.lciFamily.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)
		Me.lciData1.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)
		Me.lciData2.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)
		Me.lciData3.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)
		Me.lciData4.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)
		Me.lciData5.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSelect)

		Me.lciCommissionCode.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSearch)
		Me.lciBaseComm.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSearch)
		Me.lciTitle.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSearch)
		Me.lciSearch.SetVisible(Me.tgMain.SelectedTabPage Is Me.tabSearch)
        Me.LayoutControl1.ResumeLayout()

        LoadProductsAsync.DoNotAwait

        UpdateSize()
    End Sub

	Private Sub txtTitle_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTitle.KeyDown, txtCommissionCode.KeyDown, txtBaseComm.KeyDown
		' Enter and Return are the same key code, so Enter in any search box runs the search.
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
			Me.btnSearch.PerformClick()
		End If
	End Sub

    ''' <summary>
    ''' Sizes the display form to this panel's PreferredSize and moves it by half the height change
    ''' so it stays centred. Example: preferred height 500 and client height 400 give temp 100, so
    ''' the form grows 100 and moves up 50. A 60-pixel shrink moves it down 30.
    ''' </summary>
    Private Sub UpdateSize()


        Me.SuspendLayout
        Try
            ' Exiting inside Try still runs Finally, so ResumeLayout always pairs with
            ' SuspendLayout.
            If Me.CurrentDisplayForm Is Nothing Then Exit Sub

            Dim temp = Me.PreferredSize.Height - Me.CurrentDisplayForm.ClientSize.Height
            Me.CurrentDisplayForm.ClientSize = Me.PreferredSize
            ' CInt rounds halves to even, so a 25-pixel change moves the form 12 pixels.
            Me.CurrentDisplayForm.Location = New Point(Me.CurrentDisplayForm.Location.X, me.CurrentDisplayForm.Location.Y - CInt(temp / 2))
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

#End Region


#Region "Public Properties"


    ''' <summary>
    ''' Stamped onto each new service and used for the form title.
    ''' </summary>
    Public Property ServiceType As VendorServiceTypeEnum
        Get
            Return fServiceType
        End Get
        Set(value As VendorServiceTypeEnum)
            Me.fServiceType = value
        End Set
    End Property


#End Region

End Class

End Namespace
