' A user control that lets the user build a list of field conditions and returns them joined with
' AND as one DevExpress criteria. Callers register selectable fields through AddFilter. Opening
' the btnAddCriteria popup resets the editors. Picking a field in luFilter loads the operators for
' its value type and shows either the lookup or the text value editor, and btnAdd stores a
' MonitorCriteria in the list shown by lstFilters. GetCriteria walks that list, and the Filters
' and Criterias properties create their lists on first read and bind them to their controls.
Imports DevExpress.Data.Filtering
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports Belnorex.Extensions
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Partial Public Class BelnorexFilterDetail

#Region "Properties"
    ''' <summary>
    ''' Adds an entry to Filters, so the first call also triggers the lazy binding of luFilter in
    ''' the Filters getter.
    ''' </summary>
    Public Sub AddFilter(Title As String, Filterfield As OperandProperty, ValueType As FieldFilter.ValueTypeEnum, CriteriaOperatorType As FieldFilter.CriteriaOperatorTypeEnum, Optional LookupDataType As Type = Nothing, Optional ContainsField As OperandProperty = Nothing)
        Filters.Add(New FieldFilter(Title, Filterfield, ValueType, CriteriaOperatorType, LookupDataType, ContainsField))
    End Sub

    ''' <summary>
    ''' Returns Nothing when no conditions exist, because the loop never assigns the accumulator;
    ''' otherwise every entry is chained onto it with AddWith using And.
    ''' </summary>
    Public Function GetCriteria() As CriteriaOperator

        Dim oCriteriaOperator As CriteriaOperator = Nothing
        For Each crit In Criterias
            ' The presence of ContainsField, not CriteriaOperatorType, decides whether the
            ' condition is wrapped in a ContainsOperator.
            If crit.FilterType.ContainsField Is Nothing = False Then

                ' Entries with a ContainsField but an empty FilterField property name are left out
                ' of the result.
                If String.IsNullOrEmpty(crit.FilterType.FilterField.PropertyName) = False Then
                    ' For example, ContainsField Orders, FilterField Amount, operator Greater and
                    ' value 5 give a condition that holds when some element of Orders has Amount
                    ' greater than 5. The value stays the string typed or picked.
                    oCriteriaOperator = oCriteriaOperator.AddWith(New ContainsOperator(crit.FilterType.ContainsField, New BinaryOperator(crit.FilterType.FilterField, New OperandValue(crit.Value), crit.Operator)), GroupOperatorType.And)
                End If

            Else
                oCriteriaOperator = oCriteriaOperator.AddWith((New BinaryOperator(crit.FilterType.FilterField, New OperandValue(crit.Value), crit.Operator)), GroupOperatorType.And)
            End If
        Next

        Return oCriteriaOperator

    End Function

    ''' <summary>
    ''' One condition chosen by the user: a field, an operator and a value, plus optional display
    ''' text for lookup values.
    ''' </summary>
    Public Class MonitorCriteria
        Public Sub New(FilterType As FieldFilter, [Operator] As BinaryOperatorType, value As String)
            Me.FilterType = FilterType
            Me.Operator = [Operator]
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Used for lookup values, where Value holds the key and ValueDisplay the text the user
        ''' saw.
        ''' </summary>
        Public Sub New(FilterType As FieldFilter, [Operator] As BinaryOperatorType, Value As String, ValueDisplay As String)
            Me.FilterType = FilterType
            Me.Operator = [Operator]
            Me.Value = Value
            Me.ValueDisplay = ValueDisplay
        End Sub

        ''' <summary>
        ''' Builds the text for one condition from the field title, the operator wording and the
        ''' value. For example, Amount, Greater and 5 give "Amount greater than 5". ValueDisplay is
        ''' preferred over Value when it is set, and a condition without a field yields an empty
        ''' string.
        ''' </summary>
        Public Overrides Function ToString() As String
            If FilterType Is Nothing = False Then
                If String.IsNullOrEmpty(ValueDisplay) = False Then
                    Return String.Format("{0} {1} {2}", FilterType.Title, FieldFilter.GetOperatorDisplayText([Operator]), ValueDisplay)
                Else
                    Return String.Format("{0} {1} {2}", FilterType.Title, FieldFilter.GetOperatorDisplayText([Operator]), Value)
                End If
            Else
                Return String.Empty
            End If
        End Function

        Public Property [Operator] As BinaryOperatorType
        Public Property Value As String
        Public Property ValueDisplay As String
        Public Property FilterType As FieldFilter
    End Class

    ''' <summary>
    ''' Describes one field the user may filter on. It holds its title, the operand to compare, the
    ''' kind of value editor and, optionally, the collection to test with Contains and the type used
    ''' to fill the lookup.
    ''' </summary>
    Public Class FieldFilter
        Implements IComparable(Of FieldFilter)

        Public Enum ValueTypeEnum
            Lookup
            Textual
            [Numeric]
        End Enum

        Public Enum CriteriaOperatorTypeEnum
            [Contains]
            Binary
            [In]
        End Enum

        Public Sub New(Title As String, Filterfield As OperandProperty, ValueType As ValueTypeEnum, CriteriaOperatorType As CriteriaOperatorTypeEnum, Optional LookupDataType As Type = Nothing, Optional ContainsField As OperandProperty = Nothing)
            Me.Title = Title
            Me.FilterField = Filterfield
            Me.ValueType = ValueType
            Me.CriteriaOperatorType = CriteriaOperatorType
            Me.ContainsField = ContainsField
            Me.LookupDataType = LookupDataType
        End Sub

        ''' <summary>
        ''' Operators not listed here fall back to their enum name, so BitwiseAnd shows as
        ''' "BitwiseAnd".
        ''' </summary>
        Public Shared Function GetOperatorDisplayText(operatorType As BinaryOperatorType) As String
            Select Case operatorType
                Case DevExpress.Data.Filtering.BinaryOperatorType.Equal
                    Return "equals"

                Case DevExpress.Data.Filtering.BinaryOperatorType.NotEqual
                    Return "does not equal"

                Case DevExpress.Data.Filtering.BinaryOperatorType.Greater
                    Return "greater than"

                Case DevExpress.Data.Filtering.BinaryOperatorType.Less
                    Return "less than"

                Case DevExpress.Data.Filtering.BinaryOperatorType.LessOrEqual
                    Return "less than or equal to"

                Case DevExpress.Data.Filtering.BinaryOperatorType.GreaterOrEqual
                    Return "greater than or equal to"

                Case DevExpress.Data.Filtering.BinaryOperatorType.Like
                    Return "is like"

                Case Else
                    Return operatorType.ToString()
            End Select
        End Function

        ''' <summary>
        ''' Lookup fields allow only Equal and NotEqual, and Numeric fields allow the six
        ''' comparisons. Textual and any other value get only Like, so luFilter_EditValueChanged can
        ''' preselect it.
        ''' </summary>
        Public Shared Function GetValidOperators(operatorType As ValueTypeEnum) As List(Of BinaryOperatorType)

            Dim oList As New List(Of BinaryOperatorType)

            If operatorType = ValueTypeEnum.Lookup Then
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Equal)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.NotEqual)

            ElseIf operatorType = ValueTypeEnum.Numeric Then
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Equal)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.NotEqual)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Greater)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.GreaterOrEqual)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Less)
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.LessOrEqual)

            ElseIf operatorType = ValueTypeEnum.Textual Then
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Like)

            Else
                oList.Add(DevExpress.Data.Filtering.BinaryOperatorType.Like)

            End If

            Return oList

        End Function

        ''' <summary>
        ''' Orders by Title so that Filters.Sort in the popup handler lists fields alphabetically.
        ''' other must not be Nothing, since its Title is read directly.
        ''' </summary>
        Public Function CompareTo(other As FieldFilter) As Integer Implements IComparable(Of FieldFilter).CompareTo
            Return String.Compare(Title, other.Title)
        End Function

        Public Property ContainsField() As OperandProperty
        Public Property CriteriaOperatorType() As CriteriaOperatorTypeEnum = CriteriaOperatorTypeEnum.Binary
        Public Property FilterField() As OperandProperty
        Public Property LookupDataType() As Type
        ''' <summary>
        ''' Returns the instance itself so that luFilter can use it as ValueMember. The editor's
        ''' EditValue is then the whole FieldFilter, which btnAdd_Click passes into MonitorCriteria.
        ''' </summary>
        Public ReadOnly Property This() As FieldFilter
            Get
                Return Me
            End Get
        End Property
        Public Property Title() As String
        Public Property ValueType() As ValueTypeEnum

    End Class


#End Region

#Region "CTOR"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Button Events"

    ''' <summary>
    ''' Adds a condition only when a field and an operator are chosen and the currently visible
    ''' value editor holds a value.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click

        If luFilter.EditValue Is Nothing = False And luOperator.EditValue Is Nothing = False And ((luValue.Visible = True And luValue.EditValue Is Nothing = False) Or (txtValue.Visible = True And txtValue.EditValue Is Nothing = False)) Then

            Dim moCriteria As MonitorCriteria

            ' The lookup path keeps both the key and the shown text, so the list displays readable
            ' text while GetCriteria compares against the key.
            If luValue.Visible = True Then
                moCriteria = New MonitorCriteria(luFilter.EditValue, CType(luOperator.EditValue, DevExpress.Data.Filtering.BinaryOperatorType), CType(luValue.EditValue, String), luValue.Text)
            Else
                moCriteria = New MonitorCriteria(luFilter.EditValue, CType(luOperator.EditValue, DevExpress.Data.Filtering.BinaryOperatorType), CType(txtValue.EditValue, String))
            End If

            Criterias.Add(moCriteria)
            ' Criterias is a plain List, which raises no change notifications, so the list box is
            ' refreshed by hand after each change.
            lstFilters.Refresh()
            btnAddCriteria.ClosePopup()

        End If

    End Sub

    Private Sub btnAddCriteria_Click(sender As Object, e As System.EventArgs) Handles btnAddCriteria.Click

    End Sub

    ''' <summary>
    ''' Runs each time the popup opens. It re-sorts the field list in place, clears all choices and
    ''' data sources left from the previous use, and starts with the lookup editor shown and the
    ''' text editor hidden.
    ''' </summary>
    Private Sub btnAddCriteria_Popup(sender As Object, e As System.EventArgs) Handles btnAddCriteria.Popup

        Filters.Sort()
        luFilter.Refresh()
        luFilter.EditValue = Nothing
        luOperator.EditValue = Nothing
        luValue.EditValue = Nothing
        txtValue.EditValue = String.Empty
        luValue.Show()
        luOperator.Properties.DataSource = Nothing
        luValue.Properties.DataSource = Nothing
        txtValue.Hide()

    End Sub

    Private Sub btnDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDelete.ItemClick

        DeleteSelectedCriterias()

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' The selected items are copied before removal so that the removal loop does not enumerate the
    ''' selection while items leave the bound list. The selection is cleared first for the same
    ''' reason.
    ''' </summary>
    Private Sub DeleteSelectedCriterias()

        Dim oList As New List(Of MonitorCriteria)

        For Each criteria As MonitorCriteria In lstFilters.SelectedItems
            oList.Add(criteria)
        Next

        lstFilters.UnSelectAll()

        For Each item As MonitorCriteria In oList
            Criterias.Remove(item)
        Next

        oList.Clear()

        lstFilters.Refresh()

    End Sub

#End Region

#Region "Others"

    Private Sub lstFilters_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstFilters.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedCriterias()
        End If
    End Sub

    ''' <summary>
    ''' A right click adds the item under the pointer to the selection, so a delete that follows
    ''' acts on it. IndexFromPoint gives a negative index over empty space, and nothing is selected
    ''' then.
    ''' </summary>
    Private Sub lstFilters_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstFilters.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim oIndex As Integer = lstFilters.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If (oIndex >= 0) Then
                lstFilters.SetSelected(oIndex, True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' EditValue is Nothing when the popup handler clears it, and then the operator and value
    ''' editors are left as they are.
    ''' </summary>
    Private Sub luFilter_EditValueChanged(sender As Object, e As System.EventArgs) Handles luFilter.EditValueChanged

        Dim oFilter As FieldFilter = CType(luFilter.EditValue, FieldFilter)

        If oFilter Is Nothing = False Then

            Dim moOperators = FieldFilter.GetValidOperators(oFilter.ValueType)
            luOperator.Properties.DataSource = moOperators
            ' With a single valid operator, as for Textual fields with only Like, the operator is
            ' chosen for the user.
            If moOperators.Count = 1 Then
                luOperator.EditValue = moOperators(0)
            End If

            If oFilter.ValueType = FieldFilter.ValueTypeEnum.Lookup Then
                txtValue.Hide()
                luValue.Show()

                ' Passes the field's LookupDataType to SetupLookupEdit for luValue, which is
                ' called each time a lookup field is chosen.
                SetupLookupEdit(oFilter.LookupDataType, luValue, Nothing, False, False)

            Else
                luValue.Hide()
                txtValue.Show()

            End If

        End If

    End Sub

#End Region

#Region "Properties"

    Private fFilters As List(Of FieldFilter)
    Private _criterias As List(Of MonitorCriteria)

    ''' <summary>
    ''' The first read creates the list and binds luFilter with Title as the shown column and This
    ''' as the value. The setter only stores the list, so luFilter is bound only when the getter
    ''' creates the list itself.
    ''' </summary>
    <Browsable(False),
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Filters() As List(Of FieldFilter)
        Get
            If fFilters Is Nothing Then
                fFilters = New List(Of FieldFilter)
                luFilter.Properties.DataSource = fFilters
                luFilter.Properties.Columns.Add(New LookUpColumnInfo("Title"))
                luFilter.Properties.DisplayMember = "Title"
                luFilter.Properties.ValueMember = "This"
            End If
            Return fFilters
        End Get
        Set(value As List(Of FieldFilter))
            fFilters = value
        End Set
    End Property

    ''' <summary>
    ''' The first read creates the list and makes it the DataSource of lstFilters. Every add and
    ''' delete goes through this property so that the list box and GetCriteria see the same entries.
    ''' </summary>
    <Browsable(False),
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Private Property Criterias() As List(Of MonitorCriteria)
        Get
            If _criterias Is Nothing Then
                _criterias = New List(Of MonitorCriteria)
                lstFilters.DataSource = _criterias
            End If
            Return _criterias
        End Get
        Set(value As List(Of MonitorCriteria))
            _criterias = value
        End Set
    End Property

#End Region

End Class
