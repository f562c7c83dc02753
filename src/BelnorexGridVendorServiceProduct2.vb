' Lists vendor service products in a grid and lets the user pick them, raising AddProduct with the
' chosen row's ID. On Load, SetupProductListing awaits GetProductView, which builds one shared
' XPView of products and a shared descriptor collection on background tasks behind a semaphore, so
' all instances of the control reuse a single load. The product-type lookup narrows the descriptor
' list, and the selected descriptor fills five check lists with distinct Data1 to Data5 values.
' The text box, check lists, obsolete box and descriptor list all lead to SetProductFilter.
' UpdateProductTypeFilter needs the descriptor collection; if it is called before that exists, it
' only marks itself to run again at the end of loading.
Imports Belnorex.Data.Objects
Imports System.Threading
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout.Utils
Imports Belnorex.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports System.ComponentModel
Imports Belnorex.Extensions
Imports Belnorex.Extensions.BindingUiExtensions
Imports Belnorex.xUtils
Imports Belnorex.xUi
Imports Belnorex.Extensions.OverlayUiExtensions

Public Class BelnorexGridVendorServiceProduct2

    ''' <summary>
    ''' Descriptor collection loaded together with fProductView; being Shared, it holds one set of
    ''' descriptors for every instance once GetProductView has run.
    ''' </summary>
    Private Shared fProductDescriptorView As XPCollection(Of VendorServiceProductDescriptor)
    ''' <summary>
    ''' Shared product view, built once by GetProductView under ProductViewLock and then reused as
    ''' the grid source by every instance.
    ''' </summary>
    Private Shared fProductView As XPView

    ''' <summary>
    ''' Raised with a product ID and a second argument of 1, once for a single pick or once per row
    ''' for add-all.
    ''' </summary>
    Public Event AddProduct(sender As Object, e As AddProductEventArgs)
    Public Event CloseButtonClick As EventHandler
    Public Property Filter As BelnorexGridVendorServiceProduct.ProductFilterEnum
    Public Property HideAdd As Boolean
    Public Property SelectProductMode As Boolean
    ''' <summary>
    ''' Overwritten with a fresh session by every IsDesignMode call.
    ''' </summary>
    Private Shared mainSession As BelnorexSession
    ''' <summary>
    ''' Single-permit semaphore, so only one caller at a time can check and build the shared views.
    ''' </summary>
    Private Shared ProductViewLock As New SemaphoreSlim(1, 1)
    ''' <summary>
    ''' Starts True so the first load runs UpdateProductTypeFilter; it is also set True when that
    ''' method is called before the descriptors exist.
    ''' </summary>
    Private UpdateProductTypeFilterOnLoad As Boolean = True


    Public Sub New()
        InitializeComponent()
        lcProduct.Dock = DockStyle.Fill

        ' Even rows take the active skin's even-row grid colour explicitly; odd-row appearance is
        ' switched off, so the odd-row colour is not applied.
        Dim skin As DevExpress.Skins.Skin = DevExpress.Skins.GridSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveLookAndFeel)
        Dim evenColor = skin(DevExpress.Skins.GridSkins.SkinGridEvenRow).Color.BackColor
        Dim oddColor = skin(DevExpress.Skins.GridSkins.SkinGridOddRow).Color.BackColor
        gvSimple.OptionsView.EnableAppearanceEvenRow = True
        gvSimple.OptionsView.EnableAppearanceOddRow = False
        gvSimple.Appearance.EvenRow.BackColor = evenColor
        gvSimple.Appearance.OddRow.BackColor = oddColor
        ' With the text editor disabled, the action cell responds only as a button and accepts no
        ' typed text.
        rbteAdd.TextEditStyle = TextEditStyles.DisableTextEditor

    End Sub

    Public Sub SetFilter(filter As String)
        txtFilter.EditValue = filter
    End Sub

    ''' <summary>
    ''' Design mode is judged by whether CreateSession returns Nothing; the session it returns is
    ''' kept in the shared mainSession.
    ''' </summary>
    Private Shared Function IsDesignMode() As Boolean
        mainSession = CreateSession("IsDesignMode")
        Return mainSession Is Nothing
    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        RaiseEvent CloseButtonClick(Me, New EventArgs)
    End Sub

    Private Sub checkDataAll_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles checkData1.ItemCheck, checkData2.ItemCheck, checkData3.ItemCheck, checkData4.ItemCheck, checkData5.ItemCheck
        SetProductFilter()
    End Sub

    Private Sub chkObsolete_CheckedChanged(sender As Object, e As EventArgs) Handles chkObsolete.CheckedChanged
        SetProductFilter()
    End Sub

    Private Sub BelnorexGridVendorServiceProduct_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' With no session available nothing is loaded, so the designer shows an empty control.
        If IsDesignMode() Then Exit Sub
        SetupProductListing()
    End Sub

    ''' <summary>
    ''' Turns the checked items of a list into criteria operands and skips null or empty entries;
    ''' with nothing checked it returns an empty array, not Nothing.
    ''' </summary>
    Private Function GetCheckedValues(edit As CheckedListBoxControl) As OperandValue()
        Dim list As New List(Of OperandValue)
        If edit.CheckedItemsCount = 0 Then Return list.ToArray

        For Each it In edit.CheckedItems
            If Not String.IsNullOrEmpty(it) Then
                list.Add(New OperandValue(it))
            End If
        Next

        Return list.ToArray

    End Function


    ''' <summary>
    ''' Collects the distinct values of one property across every row of the shared product view,
    ''' leaving out obsolete rows, and sorts them ascending. For example, Data2 values B, A, B plus
    ''' an obsolete C yield A, B.
    ''' </summary>
    Private Function GetUniqueList(prop As OperandProperty) As List(Of String)
        Dim res As New List(Of String)
        For Each s As ViewRecord In fProductView
            Dim v As String = s.Item(prop)
            Dim obsece As Boolean = s.Item(VendorServiceProduct.Fields.IsObsolete)
            ' And evaluates both sides; a value already in the list or a row flagged obsolete is
            ' skipped.
            If Not res.Contains(v) And obsece = False Then
                res.Add(v)
            End If
        Next
        res.Sort()
        Return res
    End Function

    Private Sub gvProduct_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
    End Sub

    Private Sub listGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listGroup.SelectedIndexChanged
        SetProductFilter()
        UpdateFilters()
    End Sub

    Private Sub luFilters_EditValueChanged(sender As Object, e As EventArgs)
        SetProductFilter()
    End Sub

    Private Sub luProductType_EditValueChanged(sender As Object, e As EventArgs) Handles luProductType.EditValueChanged
        UpdateProductTypeFilter()
    End Sub

    Private Sub rbteAdd_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbteAdd.ButtonClick
        Dim btn As DevExpress.XtraEditors.ButtonEdit = TryCast(sender, DevExpress.XtraEditors.ButtonEdit)
        ' The product ID comes from the grid's focused row, read through the ID field of the view.
        Dim viewRecord As DevExpress.Xpo.ViewRecord = TryCast(gvSimple.GetFocusedRow, DevExpress.Xpo.ViewRecord)

        If btn IsNot Nothing AndAlso viewRecord IsNot Nothing Then
            RaiseEvent AddProduct(Me, New AddProductEventArgs(viewRecord(DirectCast(VendorServiceProduct.Fields, BaseObjectWithID.FieldsClass).ID), 1))
            ' In select mode a single pick also raises CloseButtonClick, so the host can close
            ' after one choice.
            If Me.SelectProductMode Then RaiseEvent CloseButtonClick(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking the add button offers to add every row that currently passes the grid's
    ''' filter.
    ''' </summary>
    Private Sub rbteAdd_MouseDown(sender As Object, e As MouseEventArgs) Handles rbteAdd.MouseDown
        ' ButtonEdit's ViewInfo is non-public, so it is read by reflection in order to hit-test
        ' the mouse position against the button; this depends on the control keeping a non-public
        ' instance property with that name.
        Dim info As ButtonEditViewInfo = CType(GetType(DevExpress.XtraEditors.ButtonEdit).GetProperty("ViewInfo", Reflection.BindingFlags.DeclaredOnly Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(sender, Nothing), ButtonEditViewInfo)
        Dim hi As EditHitInfo = info.CalcHitInfo(e.Location)

        If hi.HitTest = EditHitTest.Button AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
            If DevExpress.XtraEditors.XtraMessageBox.Show(
                "Do you wish to add all current visible products?",
                "Add All Visible Products",
                MessageBoxButtons.YesNoCancel,
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' DataRowCount counts only rows that pass the current filter, and data row handles
                ' run from 0 to DataRowCount - 1, so 3 filtered rows give handles 0, 1, 2;
                ' answering No or Cancel adds nothing.
                For i As Integer = 0 To gvSimple.DataRowCount - 1
                    Dim viewRecord As DevExpress.Xpo.ViewRecord = TryCast(gvSimple.GetRow(i), DevExpress.Xpo.ViewRecord)
                    If viewRecord IsNot Nothing Then
                        RaiseEvent AddProduct(Me, New AddProductEventArgs(viewRecord(DirectCast(VendorServiceProduct.Fields, BaseObjectWithID.FieldsClass).ID), 1))
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub txtFilter_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtFilter.ButtonClick
        ' Button 0 opens the flyout panel; button 1 re-runs SetProductFilter without changing the
        ' text.
        If e.Button.Index = 0 Then
            FlyoutPanel1.ShowPopup()
        ElseIf e.Button.Index = 1 Then
            SetProductFilter()
        End If
    End Sub

    Private Sub txtFilter_EditValueChanged(sender As Object, e As EventArgs) Handles txtFilter.EditValueChanged
        SetProductFilter()
    End Sub

    ''' <summary>
    ''' Returns the shared product view and builds it on the first call. Callers queue on
    ''' ProductViewLock, so concurrent first calls build it only once, and later callers find it set
    ''' and return it at once. Returns Nothing in design mode or when no session can be created.
    ''' </summary>
    Public Shared Async Function GetProductView() As Task(Of XPView)
        If IsDesignMode() Then Return Nothing

        Await ProductViewLock.WaitAsync()
        Try
            If fProductView Is Nothing Then

                Dim session As BelnorexSession = CreateSession("GetProductView")
                ' Returning here still passes through Finally, so the lock is released.
                If session Is Nothing Then Return Nothing

                ' The criteria keep products with no end date, or with one after day 1 of month 7
                ' of year Y - 3, where Y is what FinancialYear returns for today.
                fProductView = Await Task.Run(Function()
                                                  Dim view As New XPView(session, GetType(VendorServiceProduct)) With {
                                                      .Criteria = CriteriaOperator.Or(VendorServiceProduct.Fields.EffectiveTill.IsNull(), VendorServiceProduct.Fields.EffectiveTill > New DateTime(FinancialYear(DateTime.Now) - 3, 7, 1))
                                                  }
                                                  ' These properties become the view's columns; column
                                                  ' bindings, GetUniqueList and both add handlers read
                                                  ' rows by the same fields.
                                                  view.AddProperty(DirectCast(VendorServiceProduct.Fields, BaseObjectWithID.FieldsClass).ID)
                                                  view.AddProperty(VendorServiceProduct.Fields.ProductCode)
                                                  view.AddProperty(VendorServiceProduct.Fields.CommissionCode)
                                                  view.AddProperty(VendorServiceProduct.Fields.Title)
                                                  view.AddProperty(VendorServiceProduct.Fields.Group)
                                                  view.AddProperty(VendorServiceProduct.Fields.Category)
                                                  view.AddProperty(VendorServiceProduct.Fields.Term)
                                                  view.AddProperty(VendorServiceProduct.Fields.TotalBaseSaleCommission)
                                                  view.AddProperty(VendorServiceProduct.Fields.AnnualRetailRevenue)
                                                  view.AddProperty(VendorServiceProduct.Fields.Descriptor)
                                                  view.AddProperty(VendorServiceProduct.Fields.IsObsolete)
                                                  view.AddProperty(VendorServiceProduct.Fields.IsDevice)
                                                  view.AddProperty(VendorServiceProduct.Fields.IsMro)
                                                  view.AddProperty(VendorServiceProduct.Fields.IsAro)
                                                  view.AddProperty(VendorServiceProduct.Fields.IsInstallation)
                                                  view.AddProperty(VendorServiceProduct.Fields.ObsoleteOn)
                                                  view.AddProperty(VendorServiceProduct.Fields.AllowMultiplePerOrderLine)
                                                  view.AddProperty(VendorServiceProduct.Fields.Description)
                                                  view.AddProperty(VendorServiceProduct.Fields.ServiceType)
                                                  view.AddProperty(VendorServiceProduct.Fields.EffectiveFrom)
                                                  view.AddProperty(VendorServiceProduct.Fields.EffectiveTill)
                                                  view.AddProperty(VendorServiceProduct.Fields.Data1)
                                                  view.AddProperty(VendorServiceProduct.Fields.Data2)
                                                  view.AddProperty(VendorServiceProduct.Fields.Data3)
                                                  view.AddProperty(VendorServiceProduct.Fields.Data4)
                                                  view.AddProperty(VendorServiceProduct.Fields.Data5)
                                                  ' Reading Count makes XPO load the rows here, on the
                                                  ' worker thread, instead of on first access from the
                                                  ' UI thread.
                                                  Dim loadedCount As Integer = view.Count
                                                  Return view
                                              End Function)

                ' Descriptors load the same way from the same session after the products; both
                ' fields are set before the lock is released, so a caller that waited on the lock
                ' finds both.
                fProductDescriptorView = Await Task.Run(Function()
                                                            Dim descriptors As New XPCollection(Of VendorServiceProductDescriptor)(session)
                                                            Dim loadedCount As Integer = descriptors.Count
                                                            Return descriptors
                                                        End Function)

            End If
        Finally
            ProductViewLock.Release()
        End Try

        Return fProductView
    End Function

    ''' <summary>
    ''' Async Sub run from Load. It sets up the type lookup, awaits the shared view behind a busy
    ''' overlay, then binds columns and applies the filters; code after the Await resumes on the UI
    ''' thread.
    ''' </summary>
    Private Async Sub SetupProductListing()
        ' ForceInitialize creates the grid's views before the data source and column settings are
        ' applied.
        gcProduct.ForceInitialize()

        If IsDesignMode() Then Exit Sub
        SetupLookupEditAsync(Of VendorServiceTypeEnum)(luProductType, Nothing, False, False, False, False)

        ' The helper leaves a List(Of EnumListItem) as the data source, and an extra All entry is
        ' appended to it.
        Dim src = CType(Me.luProductType.Properties.DataSource, List(Of EnumListItem))
        src.Add(New EnumListItem("All"))
        ' Clearing and then reassigning the same list makes the lookup rebind and show the added
        ' item.
        Me.luProductType.Properties.DataSource = Nothing
        Me.luProductType.Properties.DataSource = src

        SetupClearButton(Me.luProductType)

        ShowBusyOverlay(gcProduct, True)
        Dim c = gcProduct
        c.DataSource = Await GetProductView()
        checkData1.CheckOnClick = True
        checkData2.CheckOnClick = True
        checkData3.CheckOnClick = True
        checkData4.CheckOnClick = True
        checkData5.CheckOnClick = True
        colSimpleAction.Visible = Not HideAdd

        gvSimple.PreviewLineCount = 1
        gvSimple.OptionsView.AutoCalcPreviewLineCount = True

        listGroup.DisplayMember = VendorServiceProductDescriptor.Fields.Description.PropertyName
        Dim s = New SortProperty(VendorServiceProductDescriptor.Fields.Description, DevExpress.Xpo.DB.SortingDirection.Ascending)
        ' Sorting by Description makes the descriptor lists built in UpdateProductTypeFilter
        ' appear in alphabetical order.
        fProductDescriptorView.Sorting.Add(s)

        DirectCast(searchGroup.Properties, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).CaseSensitiveSearch = False

        SetProductFilter()

        colSimpleTitle.Bind(VendorServiceProduct.Fields.Title, BindType.Normal)
        colSimpleProductCode.Bind(VendorServiceProduct.Fields.ProductCode, BindType.Normal)
        colSimpleCommissionCode.Bind(VendorServiceProduct.Fields.CommissionCode, BindType.Normal)
        colSimpleBaseRem.Bind(VendorServiceProduct.Fields.TotalBaseSaleCommission, BindType.Normal)

        HideBusyOverlay(gcProduct)

        ' Runs the type filter requested while the descriptors were still loading, or on the first
        ' load.
        If UpdateProductTypeFilterOnLoad Then

            UpdateProductTypeFilter()
        End If

    End Sub

    ''' <summary>
    ''' With no type chosen, the meta-filter group shows and the descriptor list holds every
    ''' descriptor. With a type chosen, the group hides and the list holds only descriptors with
    ''' that ServiceType.
    ''' </summary>
    Public Sub UpdateProductTypeFilter()

        If IsDesignMode() Then
            Exit Sub
        End If

        ' When called before GetProductView has finished, for example from EditValueChanged during
        ' setup, it only sets the flag so that SetupProductListing repeats the call.
        If fProductDescriptorView Is Nothing Then
            UpdateProductTypeFilterOnLoad = True
            Exit Sub
        End If

        lcProduct.BeginUpdate()
        If luProductType.EditValue Is Nothing Then
            'Visible for meta filtering
            groupMetaFilters.Visibility = LayoutVisibility.Always
            lciSpace.Visibility = LayoutVisibility.Never
            listGroup.DataSource = fProductDescriptorView.ToList
            ' Clearing the selection makes the UpdateFilters call below disable and empty the five
            ' data groups.
            listGroup.SelectedIndex = -1
        Else
            groupMetaFilters.Visibility = LayoutVisibility.Never

            lciSpace.Visibility = LayoutVisibility.Always
            listGroup.BeginUpdate()
            ' The lookup's EditValue is compared as is with each descriptor's ServiceType, so the
            ' two must hold matching values.
            listGroup.DataSource = fProductDescriptorView.Where(Function(d) d.ServiceType = luProductType.EditValue).ToList
            listGroup.SelectedIndex = -1
            listGroup.EndUpdate()
        End If

        lcProduct.EndUpdate()
        lcProduct.Refresh()
        ' The filters run after the layout update, so they see the new descriptor list with
        ' nothing selected.
        SetProductFilter()
        UpdateFilters()
    End Sub

    ''' <summary>
    ''' Mirrors the selected descriptor into the five data groups. Each DataN title becomes a group
    ''' caption, a group is enabled only when its title is non-empty, and its check list gets
    ''' distinct values from GetUniqueList. With no selection, all five groups are disabled, emptied
    ''' and blanked.
    ''' </summary>
    Private Sub UpdateFilters()
        If IsDesignMode() Then Exit Sub

        If listGroup.SelectedIndex >= 0 Then
            Dim item = CType(listGroup.SelectedItem, VendorServiceProductDescriptor)
            ' A null title becomes a single space, the same caption used when nothing is selected;
            ' an empty title stays empty but still disables the group.
            groupData1.Text = If(item.Data1Title, " ")
            groupData1.Enabled = Not String.IsNullOrEmpty(item.Data1Title)
            checkData1.DataSource = If(groupData1.Enabled, GetUniqueList(VendorServiceProduct.Fields.Data1), Nothing)

            groupData2.Text = If(item.Data2Title, " ")
            groupData2.Enabled = Not String.IsNullOrEmpty(item.Data2Title)
            checkData2.DataSource = If(groupData2.Enabled, GetUniqueList(VendorServiceProduct.Fields.Data2), Nothing)

            groupData3.Text = If(item.Data3Title, " ")
            groupData3.Enabled = Not String.IsNullOrEmpty(item.Data3Title)
            checkData3.DataSource = If(groupData3.Enabled, GetUniqueList(VendorServiceProduct.Fields.Data3), Nothing)

            groupData4.Text = If(item.Data4Title, " ")
            groupData4.Enabled = Not String.IsNullOrEmpty(item.Data4Title)
            checkData4.DataSource = If(groupData4.Enabled, GetUniqueList(VendorServiceProduct.Fields.Data4), Nothing)

            groupData5.Text = If(item.Data5Title, " ")
            groupData5.Enabled = Not String.IsNullOrEmpty(item.Data5Title)
            checkData5.DataSource = If(groupData5.Enabled, GetUniqueList(VendorServiceProduct.Fields.Data5), Nothing)
        Else
            groupData1.Enabled = False
            groupData2.Enabled = False
            groupData3.Enabled = False
            groupData4.Enabled = False
            groupData5.Enabled = False
            checkData1.DataSource = Nothing
            checkData2.DataSource = Nothing
            checkData3.DataSource = Nothing
            checkData4.DataSource = Nothing
            checkData5.DataSource = Nothing
            groupData1.Text = " "
            groupData2.Text = " "
            groupData3.Text = " "
            groupData4.Text = " "
            groupData5.Text = " "
        End If
    End Sub

End Class
