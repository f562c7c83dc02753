' A modal part picker: the shared Search function reuses one lazily created form, seeds its search
' box, shows it modally and, on OK, loads the chosen part by key from the caller's UnitOfWork. It
' then optionally runs the obsolete and superseded prompts and shows any important notes. Inside
' the form, the private Search builds an XPO criteria from the search text, the exact toggle, the
' checked search-by fields and the checked categories, then binds a fresh XPView to the grid and
' disposes the previous one. Option changes re-run the search only after the Shown handler lifts
' the auto-search suspension. Double-click or Enter stores the focused row's ID and closes with
' OK.
Imports System.ComponentModel
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Extensions.ExtensionModule
Imports Belnorex.xUtils

''' <summary> Used to select a part </summary>
Public Class frmSelectPart
  ''' <summary>
  ''' Backing field for SelectedPartID, written only by SelectCurrentRow; because the form instance
  ''' is reused, it keeps the last selection until a new row is chosen.
  ''' </summary>
  Private _selectedPartCode As Integer

  ''' <summary>
  '''   Constructor
  ''' </summary>
  ''' <param name="SearchText">Text that you wish to initially search</param>
  Public Sub New(SearchText As String)
    InitializeComponent()
    txtSearch.EditValue = SearchText
  End Sub

  ''' <summary>
  '''   Initial constructor
  ''' </summary>
  <EditorBrowsableAttribute(EditorBrowsableState.Never)>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Search reads SelectedPartID through this field after showing Instance, which is the same
    ''' object because Instance assigns it.
    ''' </summary>
    Public Shared fInstance As frmSelectPart

  Public Property SelectedPartID As Integer
    Get
      Return _selectedPartCode
    End Get
    Set(value As Integer)
      _selectedPartCode = value
    End Set
  End Property

  ''' <summary>
  ''' Creates the form once with empty search text, then returns the same instance on every call, so
  ''' check box states, category choices and the grid carry over between searches.
  ''' </summary>
  Public Shared ReadOnly Property Instance As frmSelectPart
    Get
      If fInstance Is Nothing Then fInstance = New frmSelectPart(String.Empty)
      Return fInstance
    End Get
  End Property

  ''' <summary>
  '''   Process any important information against part that we wish to show
  ''' </summary>
  ''' <param name="Part">Part</param>
  Public Shared Sub ProcessImportantInfo(Part As Part)
    ' Part must not be Nothing; its notes are read without a check.
    Dim Message As String = String.Empty

    If Not String.IsNullOrEmpty(Part.ImportantNotes) Then Message = Part.ImportantNotes

    If Part.Supplier IsNot Nothing AndAlso
      Not String.IsNullOrEmpty(Part.Supplier.PartAlertNote) Then
      ' A blank line separates the two sections only when both exist, e.g. notes "Fragile" plus a
      ' supplier alert give "Fragile", a blank line, then the supplier heading and its alert.
      If Not String.IsNullOrEmpty(Message) Then Message &= (Environment.NewLine & Environment.NewLine)
      Message &= $"Preferred Supplier is {Part.Supplier.Company} - Important Information{Environment.NewLine}{Part.Supplier.PartAlertNote}"
    End If

    If Not String.IsNullOrEmpty(Message) Then
      XtraMessageBox.Show(Message,
        "Important Information",
        MessageBoxButtons.OK,
        MessageBoxIcon.Information)
    End If
  End Sub

  ''' <summary>
  '''   Process whether a part is superceded
  ''' </summary>
  ''' <param name="Part">Part to have superceded process</param>
  ''' <returns>Either Part, SupercededBy Part or Nothing if cancelled</returns>
  Public Shared Function ProcessSuperceded(Part As Part) As Part

    ' Parts that are not obsolete pass through unchanged without any prompt.
    If Part.Obsolete Then
      Dim msg = "This part has been marked as obsolete"
      If Not String.IsNullOrEmpty(Part.ObsoleteComment) Then msg &= Environment.NewLine & Part.ObsoleteComment

      'If there's a part superceding
      If Part.SupercededBy IsNot Nothing Then
        msg &= (Environment.NewLine & Environment.NewLine)
        msg &= $"This has been superceded by { Part.SupercededBy.Code} ({ Part.SupercededBy.Description})"
        msg &= Environment.NewLine
        msg &= "Do you wish to substitute this part with the new part?"

        If XtraMessageBox.Show(msg,
                               "Superceded Part",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question) = DialogResult.Yes Then
          ' Recursing on the replacement applies the same obsolete check to it, so a chain of
          ' replacements is walked one prompt at a time.
          Return ProcessSuperceded(Part.SupercededBy)
        End If

        ' Declining the substitution still returns the obsolete part, with no further
        ' confirmation.
        Return Part
      End If

      'Otherwise ask if we want to select this obsolete part.
      msg &= (Environment.NewLine & Environment.NewLine)
      msg &= "Are you sure you wish to select this part?"

      ' Both No and Cancel fall through to return Nothing.
      If XtraMessageBox.Show(msg,
                             "Part Obsolete",
                             MessageBoxButtons.YesNoCancel,
                             MessageBoxIcon.Question) = DialogResult.Yes Then
        Return Part
      End If

      Return Nothing
    End If

    Return Part
  End Function

  ''' <summary>
  '''   Search for a part
  ''' </summary>
  ''' <param name="Session">Session to use</param>
  ''' <param name="Part">Selected part</param>
  ''' <param name="ProcessPart">Process Part with Superceded and Obsolete checks?</param>
  ''' <returns>True if selected, else false</returns>
  Public Shared Function Search(Session As UnitOfWork, ByRef Part As Part, Optional CodeSearch As String = "", Optional ProcessPart As Boolean = True) As Boolean
    ' Prepare overwrites whatever text the reused form held, so the default empty CodeSearch
    ' clears the previous search.
    Instance.Prepare(CodeSearch)
    If Instance.ShowDialog() = DialogResult.OK Then
      ' The key comes from the grid's ID column and is looked up in the caller's UnitOfWork, so
      ' the returned object belongs to that session, not to the session the grid queried.
      Part = Session.GetObjectByKey(Of Part)(fInstance.SelectedPartID)
      If ProcessPart Then
        ' Part can become Nothing here when the obsolete prompt is refused, yet the function still
        ' returns True, so callers must check Part as well as the result.
        Part = ProcessSuperceded(Part)
        If Part IsNot Nothing Then
          ProcessImportantInfo(Part)
        End If
      End If
      Return True
    End If
    ' On cancel the ByRef Part is left exactly as the caller passed it.
    Return False
  End Function

  ''' <summary>
  '''   Prepare for searching
  ''' </summary>
  ''' <param name="SearchText">Search text to search</param>
  Public Sub Prepare(SearchText As String)
    txtSearch.EditValue = SearchText
  End Sub

#Region "Autosearch"

  ''' <summary>
  ''' Starts suspended so setting up the check boxes in Load cannot fire searches; Shown lifts it.
  ''' </summary>
  Private AutoSearchSuspended As Boolean = True

  Private Sub AutoSearch()
    ' An empty search box skips the search, so toggling options never raises the "enter something"
    ' message.
    If Not AutoSearchSuspended And Not String.IsNullOrEmpty(txtSearch.EditValue) Then Search()
  End Sub

#End Region

  Private Sub btneSuperceded_ButtonClick(sender As Object, e As Controls.ButtonPressedEventArgs) Handles btneSuperceded.ButtonClick
    ' Jumps to the replacement part by searching its code exactly, including obsolete parts and by
    ' Code only. Auto-search is suspended so these three option changes do not each fire a search,
    ' then one explicit search runs.
    Dim Code As String = grdvPart.GetFocusedRowCellValue(colSupercededBy)
    If String.IsNullOrEmpty(Code) Then Exit Sub
    SuspendAutoSearch()
    txtSearch.EditValue = Code
    chkExact.Checked = True
    chkObsolete.Checked = True
    chkSearchBy.EditValue = "1"
    ResumeAutoSearch()
    Search()
  End Sub

  Private Sub btneSuperceded_DoubleClick(sender As Object, e As EventArgs) Handles btneSuperceded.DoubleClick
    SelectCurrentRow()
  End Sub

  Private Sub chkExact_CheckedChanged(sender As Object, e As EventArgs) Handles chkExact.CheckedChanged
    AutoSearch()
  End Sub

  Private Sub chkObsolete_CheckedChanged(sender As Object, e As EventArgs) Handles chkObsolete.CheckedChanged
    AutoSearch()
  End Sub

  Private Sub chkSearchBy_CustomDisplayText(sender As Object, e As Controls.CustomDisplayTextEventArgs) Handles chkSearchBy.CustomDisplayText, chkCategory.CustomDisplayText
    Dim ChkBx = DirectCast(sender, CheckedComboBoxEdit)

    ' When every item is checked the prompt text is shown instead of a full list, matching Search,
    ' which treats all-checked the same as none-checked.
    If ChkBx.Properties.GetItems.GetCheckedValues.Count = ChkBx.Properties.GetItems.Count Then
      e.DisplayText = ChkBx.Properties.NullValuePrompt
    End If
  End Sub

  Private Sub chkSearchBy_ParseEditValue(sender As Object, e As Controls.ConvertEditValueEventArgs) Handles chkSearchBy.ParseEditValue

  End Sub

  Private Sub frmSelectPart_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Unbinds before disposing so the grid never holds a disposed view; the next Search copes with
    ' a Nothing data source.
    Dim Source As XPView = DirectCast(grdPart.DataSource, XPView)
    grdPart.DataSource = Nothing
    If Source IsNot Nothing Then Source.Dispose()
  End Sub

  Private Sub frmSelectPart_Load(sender As Object, e As EventArgs) Handles Me.Load
    If Me.DesignMode Then Exit Sub
    With chkSearchBy.Properties.Items
      ' These keys 1, 2 and 3 are the values Search tests with Contains.
      .Add(1, "Code")
      .Add(2, "Description")
      .Add(3, "Barcode")
    End With

    With chkCategory.Properties.Items
      ' -1 is the marker Search turns into a "has no categories" condition, so it must not clash
      ' with a real category ID.
      .Add(-1, "Uncategorised")

      For Each Category As PartCategory In Session.GetCollection(Of PartCategory)(Nothing, False, New SortProperty() {New SortProperty(PartCategory.Fields.Title, DevExpress.Xpo.DB.SortingDirection.Ascending)}, False, False)
        .Add(Category.ID, Category.Title)
      Next
    End With

    ' An empty value leaves nothing checked, which Search reads as all fields and no category
    ' filter.
    chkSearchBy.EditValue = String.Empty
    chkCategory.EditValue = String.Empty
    ' Column field names must be bound before the first Search, which copies them into the view's
    ' properties; Load runs before Shown.
    SetupColumns()
    txtSearch.Focus()
  End Sub

  Private Sub frmSelectPart_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    If Me.DesignMode Then Exit Sub

    txtSearch.Focus()
    txtSearch.DeselectAll()
    ' Puts the caret after any seeded text; Convert.ToString turns Nothing into an empty string,
    ' giving position 0.
    txtSearch.Select(Convert.ToString(txtSearch.EditValue).Length, 0)
    ' Seeded text is searched once here, before auto-search is enabled.
    If Not String.IsNullOrEmpty(txtSearch.EditValue) Then Search()
    ResumeAutoSearch()
  End Sub

  Private Sub frmSelectPart_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
    ' Escape closes the dialog with Cancel, so the shared Search returns False.
    If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
  End Sub

  Private Sub grdvPart_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles grdvPart.CustomRowCellEdit
    ' Only superseded cells that hold a code get the button editor, which jumps to the replacement
    ' part.
    If e.Column Is colSupercededBy AndAlso
      Not String.IsNullOrEmpty(grdvPart.GetRowCellValue(e.RowHandle, colSupercededBy)) Then
      e.RepositoryItem = btneSuperceded
    End If
  End Sub

  Private Sub grdvPart_DoubleClick(sender As Object, e As EventArgs) Handles grdvPart.DoubleClick
    ' IsDataRow filters out non-data rows such as group rows, which have no part ID.
    If grdvPart.IsDataRow(grdvPart.FocusedRowHandle) Then SelectCurrentRow()
  End Sub

  Private Sub grdvPart_ShowingEditor(sender As Object, e As CancelEventArgs) Handles grdvPart.ShowingEditor
    ' Every cell except a filled superseded cell refuses an editor, leaving the grid read-only
    ' apart from that button.
    If grdvPart.FocusedColumn IsNot colSupercededBy OrElse
      String.IsNullOrEmpty(grdvPart.GetFocusedRowCellValue(colSupercededBy)) Then
      e.Cancel = True
    End If
  End Sub

  Private Sub GridControl1_KeyUp(sender As Object, e As KeyEventArgs) Handles grdPart.KeyUp, RepositoryItemButtonEdit1.KeyUp
    If e.KeyCode = Keys.Enter Then
      SelectCurrentRow()
    ElseIf e.KeyCode = Keys.Escape Then
      txtSearch.Focus()
      txtSearch.SelectAll()
    End If
  End Sub

  Private Sub optType_EditValueChanged(sender As Object, e As EventArgs)
    AutoSearch()
  End Sub

  Private Sub ResumeAutoSearch()
    AutoSearchSuspended = False
  End Sub

  Private Sub Search()
    ' The WaitHelper is disposed on every exit from the block, including the early Exit Sub.
    Using New WaitHelper
      Dim SearchText = txtSearch.EditValue
      If String.IsNullOrEmpty(SearchText) Then
        ' Empty text is allowed only when some but not all categories are checked, so the category
        ' filter alone can drive the search.
        If chkCategory.Properties.GetItems.GetCheckedValues.Count = 0 OrElse (chkCategory.Properties.GetItems.Count = chkCategory.Properties.GetItems.GetCheckedValues.Count) Then
          XtraMessageBox.Show("Please enter something to search for first")
          Exit Sub
        End If

      End If
      Dim SearchPart As CriteriaOperator = Nothing
      Dim SearchTextModified As String = SearchText

      ' Without Exact, "abc" becomes "%abc%" and matches anywhere. With Exact, the text is still
      ' used with Like, so any % or _ the user types still acts as a wildcard.
      If chkExact.Checked = False Then SearchTextModified = $"%{SearchTextModified}%"

      Dim SearchByPart As CriteriaOperator = Nothing

      ' With no field checked all three fields are searched; each checked field is added as an Or
      ' alternative.
      If chkSearchBy.Properties.GetItems.GetCheckedValues.Count = 0 OrElse chkSearchBy.Properties.GetItems.GetCheckedValues.Contains(1) Then 'Code 
        SearchByPart = SearchByPart.AddWith(New BinaryOperator(Part.Fields.Code, New OperandValue(SearchTextModified), BinaryOperatorType.Like), GroupOperatorType.Or)
      End If

      If chkSearchBy.Properties.GetItems.GetCheckedValues.Count = 0 OrElse chkSearchBy.Properties.GetItems.GetCheckedValues.Contains(2) Then 'Description
        SearchByPart = SearchByPart.AddWith(New BinaryOperator(Part.Fields.Description, New OperandValue(SearchTextModified), BinaryOperatorType.Like), GroupOperatorType.Or)
      End If

      If chkSearchBy.Properties.GetItems.GetCheckedValues.Count = 0 OrElse chkSearchBy.Properties.GetItems.GetCheckedValues.Contains(3) Then 'Barcode
        ' Barcodes match the raw text rather than the %-wrapped pattern, so "123" finds barcode
        ' "123" but not "A123" even when Exact is off.
        SearchByPart = SearchByPart.AddWith(New ContainsOperator(Part.Fields.Barcodes, New BinaryOperator(PartBarcode.Fields.Barcode, New OperandValue(SearchText), BinaryOperatorType.Like)), GroupOperatorType.Or)
      End If

      SearchPart = SearchPart.AddWith(SearchByPart, GroupOperatorType.And)

      ' Categories filter only a proper subset: e.g. Uncategorised plus category 5 keeps parts
      ' with zero categories or containing category 5, joined by And to the text criteria.
      If chkCategory.Properties.GetItems.GetCheckedValues.Count > 0 AndAlso (chkCategory.Properties.GetItems.Count <> chkCategory.Properties.GetItems.GetCheckedValues.Count) Then

        Dim CategoryIDs As New List(Of OperandValue)
        Dim IncludeUncategorised As Boolean = False
        For Each CategoryID As Integer In chkCategory.Properties.GetItems.GetCheckedValues()
          If CategoryID = -1 Then
            IncludeUncategorised = True
          Else
            CategoryIDs.Add(New OperandValue(CategoryID))
          End If
        Next

        Dim CategoryCriteria As CriteriaOperator = Nothing

        If IncludeUncategorised Then
          'Check that there are no categories
          CategoryCriteria = CategoryCriteria.AddWith(New AggregateOperand(Part.Fields.Categories, String.Empty, Aggregate.Count, Nothing) = New OperandValue(0), GroupOperatorType.Or)
        End If

        If CategoryIDs.Count > 0 Then
          'Ensure categories include one of the categories
          CategoryCriteria = CategoryCriteria.AddWith(New ContainsOperator(Part.Fields.Categories, New InOperator(PartCategory.Fields.ID, CategoryIDs)), GroupOperatorType.Or)
        End If

        SearchPart = SearchPart.AddWith(CategoryCriteria, GroupOperatorType.And)
      End If

      Dim newCollection = Session.GetView(Of Part)(SearchPart, chkObsolete.Checked, False, False)

      ' Code and ID are always fetched, so SelectCurrentRow can read "ID" even when that column is
      ' hidden; visible columns are then added without repeating them.
      newCollection.AddProperty(Part.Fields.Code.PropertyName)
      newCollection.AddProperty(Part.Fields.ID.PropertyName)

      ' Hidden columns get no view property, so they stay empty until they are made visible and
      ' the search is run again.
      For Each col As DevExpress.XtraGrid.Columns.GridColumn In grdvPart.Columns
        If col.Visible AndAlso col.FieldName <> Part.Fields.Code.PropertyName AndAlso col.FieldName <> Part.Fields.ID.PropertyName Then
          newCollection.AddProperty(col.FieldName)
        End If
      Next

      Dim oldCollection = DirectCast(grdPart.DataSource, XPView)
      ' The new view is bound before the old one is disposed, so the grid is never left bound to a
      ' disposed view.
      grdPart.DataSource = newCollection
      If oldCollection IsNot Nothing Then oldCollection.Dispose()
    End Using
  End Sub

  Private Sub SelectCurrentRow()
    ' An empty grid has no focused row, so nothing is selected and the dialog stays open.
    If grdvPart.GetFocusedRow IsNot Nothing Then
      ' Reads the "ID" property that Search always adds to the view.
      SelectedPartID = grdvPart.GetFocusedRow()("ID")
      DialogResult = DialogResult.OK
    End If

  End Sub

  Private Sub SetupColumns()
    ' These field paths become the column FieldNames that Search copies into each new view,
    ' including related paths such as the supplier's company.
    colCostPrice.Bind(Part.Fields.UnitCostPrice, BindType.Normal)
    colDescription.Bind(Part.Fields.Description, BindType.Normal)
    colLastModifiedByInitials.Bind(Part.Fields.LastModifiedBy.Initials, BindType.Normal)
    colLastModifiedOn.Bind(Part.Fields.LastModifiedOn, BindType.Normal)
    colMobilePhone.Bind(Part.Fields.IsMobilePhone, BindType.Normal)
    colPrepaid.Bind(Part.Fields.IsMobilePrepaid, BindType.Normal)
    colObsolete.Bind(Part.Fields.Obsolete, BindType.Normal)
    colSupercededBy.Bind(Part.Fields.SupercededByCode, BindType.Normal)
    colSupplier.Bind(Part.Fields.Supplier.Company, BindType.Normal)
    colSellPrice.Bind(Part.Fields.UnitSellPrice, BindType.Normal)
    colPart.Bind(Part.Fields.Code, BindType.Normal)
    colID.Bind(Part.Fields.ID, BindType.Normal)
    colRRP.Bind(Part.Fields.UnitRecommendedRetailPrice, BindType.Normal)
  End Sub

  Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
    Search()
  End Sub

  Private Sub SuspendAutoSearch()
    AutoSearchSuspended = True
  End Sub

  Private Sub txtCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp, SimpleButton1.KeyUp
    ' Enter searches regardless of the auto-search suspension; Down moves focus into the grid so
    ' the arrow keys can pick a row.
    If e.KeyCode = Keys.Enter Then
      Search()
    ElseIf e.KeyCode = Keys.Down Then
      grdPart.Focus()
    End If
  End Sub
End Class
