' Stand-in for DevExpress.XtraGrid.Columns: grid columns bound by field name or unbound, and their options.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns

    Public Enum FixedStyle
        None
        Left
        Right
    End Enum

    Public Class GridColumn
        Inherits Component

        Private fCaption As String
        Private fFieldName As String = ""
        Private fVisible As Boolean
        Private fVisibleIndex As Integer = -1
        Private fWidth As Integer = 75
        Private fSortOrder As ColumnSortOrder = ColumnSortOrder.None
        Private fSortIndex As Integer = -1
        Private fGroupIndex As Integer = -1
        Private fColumnEdit As RepositoryItem
        Private fUnboundType As UnboundColumnType = UnboundColumnType.Bound
        Private fUnboundExpression As String = ""
        Private fFixed As FixedStyle
        Private fName As String = ""

        Public Sub New()
            Summary = New GridColumnSummaryItemCollection(Me)
        End Sub

        Public Property View As ColumnView

        Public Property Name As String
            Get
                Return fName
            End Get
            Set(value As String)
                fName = If(value, "")
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return fFieldName
            End Get
            Set(value As String)
                fFieldName = If(value, "")
                View?.OnColumnChanged(Me, True)
            End Set
        End Property

        Public Property Caption As String
            Get
                Return If(fCaption, "")
            End Get
            Set(value As String)
                fCaption = value
                View?.OnColumnChanged(Me, False)
            End Set
        End Property

        ''' <summary>The caption shown in the header: Caption, or the field name split into words.</summary>
        Public Function GetCaption() As String
            If Not String.IsNullOrEmpty(fCaption) Then Return fCaption
            Dim s = fFieldName.Replace("!Key", "").Replace("!", "").Replace(".", " ")
            Return System.Text.RegularExpressions.Regex.Replace(s, "(?<=[a-z0-9])(?=[A-Z])", " ")
        End Function

        Public Property CustomizationCaption As String = ""
        Public Property ToolTip As String = ""
        Public Property Tag As Object

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                If value = fVisible Then Return
                If View Is Nothing Then
                    fVisible = value
                    fVisibleIndex = If(value, Integer.MaxValue, -1)
                Else
                    View.SetColumnVisibleIndex(Me, If(value, Integer.MaxValue, -1))
                End If
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return If(fVisibleIndex = Integer.MaxValue, -1, fVisibleIndex)
            End Get
            Set(value As Integer)
                If View Is Nothing Then
                    SetVisibleIndexCore(value)
                Else
                    View.SetColumnVisibleIndex(Me, value)
                End If
            End Set
        End Property

        Friend ReadOnly Property RawVisibleIndex As Integer
            Get
                Return fVisibleIndex
            End Get
        End Property

        Friend Sub SetVisibleIndexCore(value As Integer)
            fVisibleIndex = If(value < 0, -1, value)
            fVisible = value >= 0
        End Sub

        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                ' Only MinWidth limits Width here; MaxWidth is never applied, unlike DevExpress,
                ' which also caps Width at a MaxWidth above zero.
                If value < MinWidth Then value = MinWidth
                fWidth = value
                View?.OnColumnChanged(Me, False)
            End Set
        End Property

        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer

        Public Sub BestFit()
            View?.BestFitColumn(Me)
        End Sub

        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property GroupFormat As New FormatInfo
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property ImageOptions As New GridColumnImageOptions
        Public Property ImageIndex As Integer = -1
        Public Property ImageAlignment As StringAlignment = StringAlignment.Near
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property ShowUnboundExpressionMenu As Boolean
        Public Property FilterMode As ColumnFilterMode
        Public Property SortMode As ColumnSortMode
        Public Property GroupInterval As ColumnGroupInterval

        Public Property ColumnEdit As RepositoryItem
            Get
                Return fColumnEdit
            End Get
            Set(value As RepositoryItem)
                If fColumnEdit IsNot Nothing Then RemoveHandler fColumnEdit.PropertiesChanged, AddressOf ColumnEdit_PropertiesChanged
                fColumnEdit = value
                ' Cells show the editor's text, so settings that arrive later (a lookup's data) repaint them.
                If fColumnEdit IsNot Nothing Then AddHandler fColumnEdit.PropertiesChanged, AddressOf ColumnEdit_PropertiesChanged
                View?.OnColumnChanged(Me, False)
            End Set
        End Property

        Private Sub ColumnEdit_PropertiesChanged(sender As Object, e As EventArgs)
            View?.Invalidate()
        End Sub

        ''' <summary>The editor settings for the column: ColumnEdit, or a text editor.</summary>
        Public ReadOnly Property RealColumnEdit As RepositoryItem
            Get
                ' A column with no ColumnEdit gets a new text editor on every read here, whatever
                ' its data type, unlike DevExpress, which chooses a default editor by the column's
                ' type, such as a check editor for Boolean columns.
                Return If(fColumnEdit, New RepositoryItemTextEdit)
            End Get
        End Property

        Public Property UnboundType As UnboundColumnType
            Get
                Return fUnboundType
            End Get
            Set(value As UnboundColumnType)
                fUnboundType = value
                View?.OnColumnChanged(Me, True)
            End Set
        End Property

        Public Property UnboundExpression As String
            Get
                Return fUnboundExpression
            End Get
            Set(value As String)
                fUnboundExpression = If(value, "")
                View?.OnColumnChanged(Me, True)
            End Set
        End Property

        Public ReadOnly Property IsUnbound As Boolean
            Get
                Return fUnboundType <> UnboundColumnType.Bound
            End Get
        End Property

        Public Property SortOrder As ColumnSortOrder
            Get
                Return fSortOrder
            End Get
            Set(value As ColumnSortOrder)
                If value = fSortOrder Then Return
                fSortOrder = value
                If value = ColumnSortOrder.None Then
                    fSortIndex = -1
                ElseIf fSortIndex < 0 AndAlso View IsNot Nothing Then
                    fSortIndex = View.Columns.Where(Function(c) c IsNot Me AndAlso c.SortIndex >= 0).Count()
                ElseIf fSortIndex < 0 Then
                    fSortIndex = 0
                End If
                View?.OnDataSettingsChanged()
            End Set
        End Property

        Public Property SortIndex As Integer
            Get
                Return fSortIndex
            End Get
            Set(value As Integer)
                fSortIndex = value
                If value < 0 Then
                    fSortOrder = ColumnSortOrder.None
                ElseIf fSortOrder = ColumnSortOrder.None Then
                    fSortOrder = ColumnSortOrder.Ascending
                End If
                View?.OnDataSettingsChanged()
            End Set
        End Property

        Public Property GroupIndex As Integer
            Get
                Return fGroupIndex
            End Get
            Set(value As Integer)
                If value = fGroupIndex Then Return
                fGroupIndex = If(value < 0, -1, value)
                If fGroupIndex >= 0 AndAlso fSortOrder = ColumnSortOrder.None Then fSortOrder = ColumnSortOrder.Ascending
                View?.OnDataSettingsChanged()
            End Set
        End Property

        Public Sub Group()
            If fGroupIndex < 0 AndAlso View IsNot Nothing Then GroupIndex = View.Columns.Where(Function(c) c.GroupIndex >= 0).Count()
        End Sub

        Public Sub UnGroup()
            GroupIndex = -1
        End Sub

        Public Property Fixed As FixedStyle
            Get
                Return fFixed
            End Get
            Set(value As FixedStyle)
                fFixed = value
                View?.OnColumnChanged(Me, False)
            End Set
        End Property

        Public ReadOnly Property Summary As GridColumnSummaryItemCollection

        ''' <summary>The first total summary of the column (created on first use).</summary>
        Public ReadOnly Property SummaryItem As GridColumnSummaryItem
            Get
                If Summary.Count = 0 Then Summary.Add(New GridColumnSummaryItem(SummaryItemType.None, fFieldName, ""))
                Return Summary(0)
            End Get
        End Property

        Public ReadOnly Property SummaryText As String
            Get
                Dim parts = Summary.Where(Function(s) s.SummaryType <> SummaryItemType.None).Select(Function(s) s.SummaryText)
                Return String.Join("  ", parts)
            End Get
        End Property

        ''' <summary>The value type of the column's data.</summary>
        Public ReadOnly Property ColumnType As Type
            Get
                Select Case fUnboundType
                    Case UnboundColumnType.Boolean : Return GetType(Boolean)
                    Case UnboundColumnType.DateTime : Return GetType(Date)
                    Case UnboundColumnType.Decimal : Return GetType(Decimal)
                    Case UnboundColumnType.Integer : Return GetType(Integer)
                    Case UnboundColumnType.String : Return GetType(String)
                    Case UnboundColumnType.Object : Return GetType(Object)
                End Select
                Return If(View?.GetColumnType(Me), GetType(Object))
            End Get
        End Property

        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(View Is Nothing, -1, View.Columns.IndexOf(Me))
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return GetCaption()
        End Function
    End Class

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMerge As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowIncrementalSearch As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
        Public Property TabStop As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AutoFilterCondition As Integer
    End Class

    Public Class GridColumnImageOptions
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Image As Image
    End Class

    ''' <summary>A view's columns; adding one attaches it to the view.</summary>
    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Private ReadOnly fView As ColumnView

        Public Sub New(view As ColumnView)
            fView = view
        End Sub

        Public ReadOnly Property View As ColumnView
            Get
                Return fView
            End Get
        End Property

        Public Sub AddRange(columns As GridColumn())
            For Each c In columns
                If Not Contains(c) Then Add(c)
            Next
        End Sub

        Public Overloads Function Add() As GridColumn
            Dim c = fView.CreateColumn()
            Add(c)
            Return c
        End Function

        Public Function AddField(fieldName As String) As GridColumn
            Dim c = fView.CreateColumn()
            c.FieldName = fieldName
            Add(c)
            Return c
        End Function

        Public Function AddVisible(fieldName As String, Optional caption As String = Nothing) As GridColumn
            Dim c = AddField(fieldName)
            If caption IsNot Nothing Then c.Caption = caption
            c.Visible = True
            Return c
        End Function

        Public Function ColumnByName(name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return If(ColumnByFieldName(fieldName), ColumnByName(fieldName))
            End Get
        End Property

        ' Named columns taken out of the view, so a restored layout brings back the same objects.
        Private ReadOnly fDropped As New Dictionary(Of String, GridColumn)

        Friend Function TakeDropped(name As String) As GridColumn
            Dim c As GridColumn = Nothing
            If name IsNot Nothing AndAlso fDropped.TryGetValue(name, c) Then fDropped.Remove(name)
            Return c
        End Function

        Private Sub Drop(c As GridColumn)
            If Not String.IsNullOrEmpty(c.Name) Then fDropped(c.Name) = c
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = fView
            fView.OnColumnsChanged(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            Drop(c)
            c.SetVisibleIndexCore(-1)
            c.View = Nothing
            fView.OnColumnsChanged(c)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.View = Nothing
                Drop(c)
            Next
            MyBase.ClearItems()
            fView.OnColumnsChanged(Nothing)
        End Sub
    End Class

    ''' <summary>A sort entry given to a view (designer: SortInfo.AddRange).</summary>
    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As ColumnSortOrder
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSortInfo)

        Private ReadOnly fView As ColumnView

        Public Sub New(view As ColumnView)
            fView = view
        End Sub

        Public Sub AddRange(items As GridColumnSortInfo())
            For Each i In items : Add(i) : Next
        End Sub

        Public Sub ClearAndAddRange(items As GridColumnSortInfo(), Optional groupCount As Integer = 0)
            For Each c In fView.Columns
                c.SortOrder = ColumnSortOrder.None
                c.GroupIndex = -1
            Next
            Clear()
            For i = 0 To items.Length - 1
                Add(items(i))
                If i < groupCount Then items(i).Column.GroupIndex = i
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
            MyBase.InsertItem(index, item)
            If item.Column IsNot Nothing Then
                item.Column.SortOrder = item.SortOrder
                item.Column.SortIndex = index
                If index < fView.fGroupCountToSet Then item.Column.GroupIndex = index
            End If
        End Sub
    End Class

    Public Class TileViewColumn
        Inherits GridColumn
    End Class

    Public Class LayoutViewColumn
        Inherits GridColumn
        Private fLayoutViewField As Views.Layout.LayoutViewField
        ' A column placed on the template card is shown.
        Public Property LayoutViewField As Views.Layout.LayoutViewField
            Get
                Return fLayoutViewField
            End Get
            Set(value As Views.Layout.LayoutViewField)
                fLayoutViewField = value
                If value IsNot Nothing AndAlso Not Visible Then Visible = True
            End Set
        End Property
    End Class

End Namespace
