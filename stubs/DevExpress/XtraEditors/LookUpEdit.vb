' Stand-in for DevExpress.XtraEditors lookups: a drop-down listing the DataSource (IList, IListSource, ITypedList such as XPCollection/XPView); EditValue is the chosen row's ValueMember.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Reads lists and member values of lookup data sources.</summary>
    Friend Module LookUpListHelper

        Public Function GetList(source As Object) As IList
            If source Is Nothing Then Return New Object() {}
            If TypeOf source Is IListSource Then Return DirectCast(source, IListSource).GetList()
            If TypeOf source Is IList Then Return DirectCast(source, IList)
            If TypeOf source Is IEnumerable Then Return DirectCast(source, IEnumerable).Cast(Of Object).ToList()
            Return New Object() {source}
        End Function

        Private Function FindDescriptor(source As Object, row As Object, name As String) As PropertyDescriptor
            Dim typed = TryCast(If(TypeOf source Is IListSource, DirectCast(source, IListSource).GetList(), source), ITypedList)
            Dim props = If(typed IsNot Nothing, typed.GetItemProperties(Nothing), TypeDescriptor.GetProperties(row))
            Dim pd = props.Find(name, True)
            If pd Is Nothing AndAlso typed IsNot Nothing AndAlso row IsNot Nothing Then pd = TypeDescriptor.GetProperties(row).Find(name, True)
            Return pd
        End Function

        ''' <summary>The value of member (a property name or path "A.B") of row; the row itself for an empty member.</summary>
        Public Function GetValue(source As Object, row As Object, member As String) As Object
            If row Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(member) OrElse member = "this" OrElse member = "!" Then Return row
            Dim pd = FindDescriptor(source, row, member)
            If pd IsNot Nothing Then Return pd.GetValue(row)
            Dim current = row
            For Each part In member.Split("."c)
                If current Is Nothing Then Return Nothing
                Dim p = TypeDescriptor.GetProperties(current).Find(part, True)
                If p Is Nothing Then
                    Try
                        Return CallByName(current, part, CallType.Get)
                    Catch ex As Exception
                        Return Nothing
                    End Try
                End If
                current = p.GetValue(current)
            Next
            Return current
        End Function

        ''' <summary>Equal values, numbers of different types compared by value.</summary>
        Public Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return b Is Nothing OrElse TypeOf b Is DBNull
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return False
            If Object.Equals(a, b) Then Return True
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
            If TypeOf a Is [Enum] AndAlso IsNumber(b) OrElse TypeOf b Is [Enum] AndAlso IsNumber(a) Then Return Convert.ToInt64(a) = Convert.ToInt64(b)
            Return False
        End Function

        ''' <summary>A dictionary key for a lookup value: numbers and enums by their decimal value.</summary>
        Public Function NormalizeKey(o As Object) As Object
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return Nothing
            If IsNumber(o) OrElse TypeOf o Is [Enum] Then Return Convert.ToDecimal(o)
            Return o
        End Function

        Private Function IsNumber(o As Object) As Boolean
            Return TypeOf o Is Integer OrElse TypeOf o Is Long OrElse TypeOf o Is Short OrElse TypeOf o Is Byte OrElse TypeOf o Is Decimal OrElse TypeOf o Is Double OrElse TypeOf o Is Single OrElse TypeOf o Is UInteger OrElse TypeOf o Is ULong
        End Function

        Public Function GetMemberNames(source As Object) As List(Of String)
            Dim typed = TryCast(If(TypeOf source Is IListSource, DirectCast(source, IListSource).GetList(), source), ITypedList)
            If typed IsNot Nothing Then Return typed.GetItemProperties(Nothing).Cast(Of PropertyDescriptor).Select(Function(p) p.Name).ToList()
            Dim l = GetList(source)
            If l.Count = 0 Then Return New List(Of String)
            Return TypeDescriptor.GetProperties(l(0)).Cast(Of PropertyDescriptor).Where(Function(p) p.IsBrowsable).Select(Function(p) p.Name).ToList()
        End Function
    End Module

    ''' <summary>A column of the lookup drop-down.</summary>
    Friend Class LookUpPopupColumn
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer
        Public Property Format As FormatInfo
        Public Property SortOrder As DevExpress.Data.ColumnSortOrder
    End Class

    ''' <summary>The lookup drop-down: a list view of the data source rows, filtered by typed text.</summary>
    Friend Class LookUpPopupForm
        Inherits PopupBaseForm

        Public ReadOnly List As New ListView With {.View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False, .Dock = DockStyle.Fill, .BorderStyle = System.Windows.Forms.BorderStyle.None}
        Public ReadOnly SearchBox As TextBox
        Private ReadOnly fEdit As LookUpEditBase
        Private ReadOnly fColumns As List(Of LookUpPopupColumn)

        Public Sub New(edit As LookUpEditBase, columns As List(Of LookUpPopupColumn), showHeader As Boolean, withSearchBox As Boolean)
            MyBase.New(edit)
            fEdit = edit
            fColumns = columns
            For Each c In columns
                List.Columns.Add(c.Caption, If(c.Width > 0, c.Width, 100))
            Next
            List.HeaderStyle = If(showHeader, ColumnHeaderStyle.Nonclickable, ColumnHeaderStyle.None)
            Controls.Add(List)
            If withSearchBox Then
                SearchBox = New TextBox With {.Dock = DockStyle.Top}
                AddHandler SearchBox.TextChanged, Sub() Fill(SearchBox.Text)
                AddHandler SearchBox.KeyDown, Sub(s, e) MoveSelection(e)
                Controls.Add(SearchBox)
            End If
            AddHandler List.MouseClick, Sub() If List.SelectedIndices.Count > 0 Then ClosePopup()
            Fill(String.Empty)
        End Sub

        ''' <summary>Lists the rows whose shown text contains filter.</summary>
        Public Sub Fill(filter As String)
            List.BeginUpdate()
            List.Items.Clear()
            Dim props = fEdit.Properties
            Dim selectedRow = props.GetDataSourceRowByKeyValue(fEdit.EditValue)
            Dim rows As IEnumerable(Of Object) = props.GetRows().Cast(Of Object)()
            Dim sortCol = fColumns.FirstOrDefault(Function(c) c.SortOrder <> DevExpress.Data.ColumnSortOrder.None)
            If sortCol IsNot Nothing Then
                Dim keyOf = Function(r As Object) As Object
                                Dim v = props.GetRowValue(r, sortCol.FieldName)
                                Return If(TypeOf v Is IComparable, v, Convert.ToString(v))
                            End Function
                rows = If(sortCol.SortOrder = DevExpress.Data.ColumnSortOrder.Descending, rows.OrderByDescending(keyOf, Comparer(Of Object).Default), rows.OrderBy(keyOf, Comparer(Of Object).Default)).ToList()
            End If
            For Each row In rows
                Dim texts = fColumns.Select(Function(c) c.Format.GetDisplayText(props.GetRowValue(row, c.FieldName))).ToArray()
                If filter <> String.Empty AndAlso Not texts.Any(Function(t) t IsNot Nothing AndAlso t.IndexOf(filter, StringComparison.CurrentCultureIgnoreCase) >= 0) Then Continue For
                Dim item As New ListViewItem(texts) With {.Tag = row}
                List.Items.Add(item)
                If row Is selectedRow OrElse (selectedRow IsNot Nothing AndAlso Object.Equals(row, selectedRow)) Then item.Selected = True
            Next
            If List.SelectedIndices.Count = 0 AndAlso filter <> String.Empty AndAlso List.Items.Count > 0 Then List.Items(0).Selected = True
            If List.SelectedIndices.Count > 0 Then List.EnsureVisible(List.SelectedIndices(0))
            List.EndUpdate()
        End Sub

        Private fFilter As String = String.Empty

        ''' <summary>Typed text that filters the list (shown in the editor's box).</summary>
        Public Property FilterText As String
            Get
                Return fFilter
            End Get
            Set(value As String)
                fFilter = If(value, String.Empty)
                Fill(fFilter)
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If SearchBox IsNot Nothing OrElse e.Handled Then Return
            If e.KeyChar = ChrW(Keys.Back) Then
                If fFilter.Length > 0 Then FilterText = fFilter.Substring(0, fFilter.Length - 1)
            ElseIf Not Char.IsControl(e.KeyChar) Then
                FilterText = fFilter & e.KeyChar
            Else
                Return
            End If
            fEdit.ShowTypedText(fFilter)
            e.Handled = True
        End Sub

        Public ReadOnly Property SelectedRow As Object
            Get
                Return If(List.SelectedItems.Count > 0, List.SelectedItems(0).Tag, Nothing)
            End Get
        End Property

        Public ReadOnly Property HasSelection As Boolean
            Get
                Return List.SelectedItems.Count > 0
            End Get
        End Property

        Public Sub MoveSelection(e As KeyEventArgs)
            If List.Items.Count = 0 Then Return
            Dim i = If(List.SelectedIndices.Count > 0, List.SelectedIndices(0), -1)
            If e.KeyCode = Keys.Down Then i = Math.Min(List.Items.Count - 1, i + 1) : e.Handled = True
            If e.KeyCode = Keys.Up Then i = Math.Max(0, i - 1) : e.Handled = True
            If e.Handled AndAlso i >= 0 Then
                List.Items(i).Selected = True
                List.EnsureVisible(i)
            End If
        End Sub
    End Class

    ''' <summary>A lookup: EditValue is the ValueMember of the chosen DataSource row, the text its DisplayMember.</summary>
    Public Class LookUpEditBase
        Inherits PopupBaseAutoSearchEdit

        Private fSelectingByText As Boolean

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property

        Public Custom Event ProcessNewValue As ProcessNewValueEventHandler
            AddHandler(value As ProcessNewValueEventHandler)
                AddHandler Properties.ProcessNewValue, value
            End AddHandler
            RemoveHandler(value As ProcessNewValueEventHandler)
                RemoveHandler Properties.ProcessNewValue, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProcessNewValueEventArgs)
            End RaiseEvent
        End Event

        ''' <summary>The DataSource row of the current EditValue.</summary>
        Public Overridable Function GetSelectedDataRow() As Object
            Return Properties.GetDataSourceRowByKeyValue(EditValue)
        End Function

        Public Function GetColumnValue(fieldName As String) As Object
            Return Properties.GetRowValue(GetSelectedDataRow(), fieldName)
        End Function

        Public Property ItemIndex As Integer
            Get
                Dim row = GetSelectedDataRow()
                Return If(row Is Nothing, -1, Properties.GetRows().IndexOf(row))
            End Get
            Set(value As Integer)
                Dim rows = Properties.GetRows()
                EditValue = If(value >= 0 AndAlso value < rows.Count, Properties.GetKeyValue(rows(value)), Nothing)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim key = Properties.GetKeyValueByDisplayText(value)
                If key IsNot Nothing Then EditValue = key Else MyBase.Text = value
            End Set
        End Property

        Friend Overridable Function GetPopupColumns() As List(Of LookUpPopupColumn)
            Return New List(Of LookUpPopupColumn) From {New LookUpPopupColumn With {.FieldName = Properties.DisplayMember, .Caption = Properties.DisplayMember, .Width = Math.Max(Width, 150), .Format = New FormatInfo}}
        End Function

        Friend Overridable ReadOnly Property ShowPopupHeader As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable ReadOnly Property PopupHasSearchBox As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            Return New LookUpPopupForm(Me, GetPopupColumns(), ShowPopupHeader, PopupHasSearchBox)
        End Function

        Protected Overrides Function GetPopupSize(form As PopupBaseForm) As Size
            Dim w = If(Properties.PopupWidth > 0, Properties.PopupWidth, Math.Max(Width, GetPopupColumns().Sum(Function(c) c.Width) + 24))
            If Properties.PopupWidthMode = PopupWidthMode.UseEditorWidth Then w = Width
            Return PopupFormSizeOr(New Size(w, 200))
        End Function

        Protected Overrides Sub OnPopupShown(form As PopupBaseForm)
            Dim f = DirectCast(form, LookUpPopupForm)
            If f.SearchBox IsNot Nothing Then
                f.SearchBox.Text = fPendingFilter
                f.SearchBox.Focus()
                f.SearchBox.SelectionStart = f.SearchBox.TextLength
            Else
                If fPendingFilter <> String.Empty Then f.FilterText = fPendingFilter
                f.List.Focus()
            End If
            fPendingFilter = String.Empty
        End Sub

        Private fPendingFilter As String = String.Empty

        ''' <summary>Shows typed filter text in the box without treating it as a new value.</summary>
        Friend Sub ShowTypedText(text As String)
            SetBoxText(text)
        End Sub

        Protected Overrides Function GetPopupResultValue() As Object
            Dim f = DirectCast(PopupForm, LookUpPopupForm)
            Return If(f.HasSelection, Properties.GetKeyValue(f.SelectedRow), EditValue)
        End Function

        Protected Overrides Sub OnBoxTextChanged(text As String)
            If Properties.TextEditStyle <> TextEditStyles.Standard Then Return
            If text = String.Empty Then
                If IsPopupOpen Then DirectCast(PopupForm, LookUpPopupForm).Fill(String.Empty)
                SetEditValue(Nothing, True)
                Return
            End If
            If IsPopupOpen Then
                DirectCast(PopupForm, LookUpPopupForm).FilterText = text
            ElseIf Properties.ImmediatePopup OrElse TypeOf MyBase.Properties Is RepositoryItemLookUpEdit AndAlso DirectCast(MyBase.Properties, RepositoryItemLookUpEdit).SearchMode = SearchMode.AutoFilter Then
                ' Typing opens the list filtered by the text; further typing goes on in the list.
                fPendingFilter = text
                ShowPopup()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If IsPopupOpen AndAlso (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso Not e.Alt Then
                DirectCast(PopupForm, LookUpPopupForm).MoveSelection(e)
                Return
            End If
            If IsPopupOpen AndAlso e.KeyCode = Keys.Enter Then ClosePopup() : e.Handled = True : Return
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>On leaving, typed text that names no row goes through ProcessNewValue.</summary>
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If Properties.TextEditStyle = TextEditStyles.Standard AndAlso Not IsPopupOpen Then
                Dim typed = fBox.Text
                If typed <> String.Empty AndAlso typed <> DisplayText Then
                    Dim key = Properties.GetKeyValueByDisplayText(typed)
                    If key IsNot Nothing Then
                        SetEditValue(key, True)
                    Else
                        Dim pe As New ProcessNewValueEventArgs(typed)
                        Properties.RaiseProcessNewValue(pe)
                        If pe.Handled Then
                            Dim k2 = Properties.GetKeyValueByDisplayText(Convert.ToString(pe.DisplayValue))
                            SetEditValue(If(k2, pe.DisplayValue), True)
                        End If
                    End If
                    UpdateDisplay()
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Function GetEditText() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>A lookup whose drop-down shows Properties.Columns.</summary>
    Public Class LookUpEdit
        Inherits LookUpEditBase

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "LookUpEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property

        Friend Overrides Function GetPopupColumns() As List(Of LookUpPopupColumn)
            Dim cols = Properties.Columns.Where(Function(c) c.Visible).Select(Function(c) New LookUpPopupColumn With {.FieldName = c.FieldName, .Caption = c.DisplayCaption, .Width = Math.Max(40, c.Width), .Format = c.FormatInfo, .SortOrder = c.SortOrder}).ToList()
            If cols.Count = 0 Then Return MyBase.GetPopupColumns()
            Dim total = cols.Sum(Function(c) c.Width)
            If total < Width Then cols.Last().Width += Width - total - 4
            Return cols
        End Function

        Friend Overrides ReadOnly Property ShowPopupHeader As Boolean
            Get
                Return Properties.ShowHeader AndAlso Properties.Columns.VisibleCount > 1
            End Get
        End Property
    End Class

    Public Class GridLookUpEditBase
        Inherits LookUpEditBase

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemGridLookUpEditBase)
            End Get
        End Property

        ''' <summary>The visible columns of the drop-down grid view (read late-bound), else the display member.</summary>
        Friend Overrides Function GetPopupColumns() As List(Of LookUpPopupColumn)
            Dim result As New List(Of LookUpPopupColumn)
            Dim view As Object = TryCast(MyBase.Properties, RepositoryItemGridLookUpEdit)?.View
            Try
                If view IsNot Nothing Then
                    ' This stub lists the grid view's visible columns in a plain ListView, reading
                    ' only their field names, captions and widths. DevExpress GridLookUpEdit
                    ' instead shows the configured GridView itself in the drop-down, so that
                    ' view's formatting, grouping, filtering and sort settings take no effect
                    ' here.
                    For Each c As Object In view.Columns
                        If c.Visible Then result.Add(New LookUpPopupColumn With {.FieldName = c.FieldName, .Caption = c.GetCaption(), .Width = Math.Max(60, CInt(c.Width)), .Format = New FormatInfo})
                    Next
                End If
            Catch ex As Exception
                result.Clear()
            End Try
            Return If(result.Count > 0, result, MyBase.GetPopupColumns())
        End Function

        Friend Overrides ReadOnly Property ShowPopupHeader As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class GridLookUpEdit
        Inherits GridLookUpEditBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "GridLookUpEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemGridLookUpEdit)
            End Get
        End Property
    End Class

    ''' <summary>A grid lookup whose drop-down has a search box.</summary>
    Public Class SearchLookUpEdit
        Inherits GridLookUpEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SearchLookUpEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemSearchLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSearchLookUpEdit)
            End Get
        End Property
        Friend Overrides ReadOnly Property PopupHasSearchBox As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property IsTextReadOnly As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
