' Stand-in for DevExpress.XtraGrid summary items, style conditions and format rules.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid

    Public Class GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String, Optional tag As Object = Nothing)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
            Me.Tag = tag
        End Sub
        Private fSummaryType As SummaryItemType = SummaryItemType.None
        Private fFieldName As String = ""
        Private fDisplayFormat As String = ""

        Public Property SummaryType As SummaryItemType
            Get
                Return fSummaryType
            End Get
            Set(value As SummaryItemType)
                fSummaryType = value
                OwnerView?.OnDataSettingsChanged()
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return fFieldName
            End Get
            Set(value As String)
                fFieldName = If(value, "")
                OwnerView?.OnDataSettingsChanged()
            End Set
        End Property

        Public Property DisplayFormat As String
            Get
                Return fDisplayFormat
            End Get
            Set(value As String)
                fDisplayFormat = If(value, "")
                OwnerView?.InvalidateSummaries()
            End Set
        End Property

        Public Property Tag As Object
        Public Property Mode As Integer

        Friend Overridable ReadOnly Property OwnerView As Views.Base.ColumnView
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>The value from the last calculation.</summary>
        Public Property SummaryValue As Object

        ''' <summary>The value put through DisplayFormat ("{0}" or a bare format string such as "n2").</summary>
        Public Function GetDisplayText(value As Object, Optional forceNull As Boolean = False) As String
            Return FormatSummary(DisplayFormat, value, SummaryType)
        End Function

        Friend Shared Function FormatSummary(fmt As String, value As Object, type As SummaryItemType) As String
            If String.IsNullOrEmpty(fmt) Then
                If type = SummaryItemType.Count Then Return String.Format("{0}", value)
                If TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then Return String.Format("{0:n2}", value)
                Return String.Format("{0}", value)
            End If
            Try
                If fmt.Contains("{") Then Return String.Format(fmt, value)
                Return String.Format("{0:" & fmt & "}", value)
            Catch ex As FormatException
                Return String.Format("{0}", value)
            End Try
        End Function
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType)
            Me.SummaryType = summaryType
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String, tag As Object)
            MyBase.New(summaryType, fieldName, displayFormat, tag)
        End Sub
        Friend Property Column As GridColumn

        Friend Overrides ReadOnly Property OwnerView As Views.Base.ColumnView
            Get
                Return Column?.View
            End Get
        End Property

        Public ReadOnly Property SummaryText As String
            Get
                Return GetDisplayText(SummaryValue)
            End Get
        End Property
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
            Me.ShowInGroupColumnFooter = showInGroupColumnFooter
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As GridColumn, displayFormat As String, tag As Object)
            MyBase.New(summaryType, fieldName, displayFormat, tag)
            Me.ShowInGroupColumnFooter = showInGroupColumnFooter
        End Sub
        Public Property ShowInGroupColumnFooter As GridColumn
        Friend Property Owner As Views.Base.ColumnView

        Friend Overrides ReadOnly Property OwnerView As Views.Base.ColumnView
            Get
                Return Owner
            End Get
        End Property
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSummaryItem)
        Private ReadOnly fColumn As GridColumn
        Friend Sub New(column As GridColumn)
            fColumn = column
        End Sub
        Public Sub AddRange(items As GridSummaryItem())
            For Each i In items : Add(CType(i, GridColumnSummaryItem)) : Next
        End Sub
        Default Public Overloads ReadOnly Property Item(key As String) As GridColumnSummaryItem
            Get
                Return Me.FirstOrDefault(Function(i) Object.Equals(i.Tag, key) OrElse i.FieldName = key)
            End Get
        End Property
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, displayFormat As String) As GridColumnSummaryItem
            Dim i As New GridColumnSummaryItem(summaryType, fieldName, displayFormat)
            Add(i)
            Return i
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSummaryItem)
            item.Column = fColumn
            If String.IsNullOrEmpty(item.FieldName) Then item.FieldName = fColumn.FieldName
            MyBase.InsertItem(index, item)
            fColumn.View?.OnDataSettingsChanged()
        End Sub
    End Class

    Public Class GridGroupSummaryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridGroupSummaryItem)
        Friend Property Owner As Views.Base.ColumnView
        Public Sub AddRange(items As GridSummaryItem())
            For Each i In items : Add(CType(i, GridGroupSummaryItem)) : Next
        End Sub
        Default Public Overloads ReadOnly Property Item(key As String) As GridGroupSummaryItem
            Get
                Return Me.FirstOrDefault(Function(i) Object.Equals(i.Tag, key) OrElse i.FieldName = key)
            End Get
        End Property
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, showInColumn As GridColumn, displayFormat As String) As GridGroupSummaryItem
            Dim i As New GridGroupSummaryItem(summaryType, fieldName, showInColumn, displayFormat)
            Add(i)
            Return i
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As GridGroupSummaryItem)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
            Owner?.OnDataSettingsChanged()
        End Sub
    End Class

    ''' <summary>A condition that colours cells (or whole rows) whose value matches.</summary>
    Public Class StyleFormatCondition
        Public Sub New()
        End Sub
        Public Sub New(condition As FormatConditionEnum)
            Me.Condition = condition
        End Sub
        Public Sub New(condition As FormatConditionEnum, column As GridColumn, tag As Object, val1 As Object)
            Me.Condition = condition
            Me.Column = column
            Me.Tag = tag
            Value1 = val1
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ApplyToRow As Boolean
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Expression As String = ""
        Public Property Value1 As Object
        Public Property Value2 As Object
        Public Property Tag As Object
        Public Property Enabled As Boolean = True
    End Class

    Public Class StyleFormatConditionCollection
        Inherits System.Collections.ObjectModel.Collection(Of StyleFormatCondition)
        Public Sub AddRange(items As StyleFormatCondition())
            For Each i In items : Add(i) : Next
        End Sub
    End Class

    ''' <summary>A conditional formatting rule: its rule is checked per row and colours the target column.</summary>
    Public Class GridFormatRule
        Public Property Name As String = ""
        Public Property Column As GridColumn
        Public Property ColumnApplyTo As GridColumn
        Public Property ApplyToRow As Boolean
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' This stub accepts any object as the rule, while in DevExpress this property is typed as
        ''' a FormatConditionRuleBase, such as a value, expression or data bar rule.
        ''' </summary>
        Public Property Rule As Object
    End Class

    Public Class GridFormatRuleCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridFormatRule)
        Public Sub AddRange(items As GridFormatRule())
            For Each i In items : Add(i) : Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid

    ''' <summary>The step of a custom summary calculation (CustomSummaryCalculate).</summary>
    Public Enum CustomSummaryProcess
        Start
        Calculate
        Finalize
    End Enum

End Namespace
