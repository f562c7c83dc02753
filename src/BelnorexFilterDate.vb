' Provides a date filter control that turns a chosen period (month, calendar year, July–June
' financial year, quarter, last N days or a custom range) into a DevExpress BetweenOperator on a
' selectable property. The mode combo holds the FilterDateType display strings. UpdateUI shows
' only the editors for the current mode, then reports the new layout height through the
' IXtraResizableControl Changed event. GetCriteria reads those editors to build the filter.
' DateValue saves and restores the selected period as a string, and its setter reads the value
' according to the mode, so DateFilter has to be set first.
Imports System.ComponentModel
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Controls
Imports DevExpress.XtraEditors
Imports Belnorex.Extensions

Public Class BelnorexFilterDate
    Inherits xUi.BaseFilterControl
    Implements IXtraResizableControl

    ''' <summary>
    ''' Height reported to the host layout by both MinSize and MaxSize; UpdateUI refreshes it from
    ''' the layout root each time the visible editors change.
    ''' </summary>
    Private CurrentHeight As Integer = 0
    ''' <summary>
    ''' Shadows the base class Changed event so that raising it signals the IXtraResizableControl
    ''' contract and the host layout re-reads MinSize and MaxSize.
    ''' </summary>
    Public Shadows Event Changed As System.EventHandler Implements IXtraResizableControl.Changed

    Public Sub New()
        InitializeComponent()

        ' The combo items are the FilterDateType strings, so EditValue is always compared against
        ' those constants rather than the enum.
        Me.cboDateFilter.Properties.Items.Clear()
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.Monthly)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.CalendarYear)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.FinancialYear)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.Quarterly)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.Aged)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.Custom)
        Me.cboDateFilter.Properties.Items.Add(FilterDateType.ShowAll)
        ' Assigning DateFilter also runs UpdateUI, so the initial mode's editors are shown before
        ' the defaults below are filled in.
        Me.DateFilter = FilterDateTypeEnum.Monthly

        Me.cboMonth.EditValue = Now
        Me.cboCalendarYear.EditValue = Date.Now
        Me.txtAged.EditValue = 30
        ' Months January to June belong to the financial year that began the previous July, so the
        ' stored value is always 1 July of the starting year.
        Me.cboFinancialYear.EditValue = If(Date.Now.Month <= 6, New Date(Now.Year - 1, 7, 1), New Date(Now.Year, 7, 1))
        Me.cboQuarterYear.EditValue = Date.Now

        ' Picks the current quarter index, equal to (month - 1) \ 3; for example month 8 gives
        ' index 2, the July–September quarter.
        If Now.Month >= 1 And Now.Month <= 3 Then
            Me.cboQuarter.SelectedIndex = 0
        ElseIf Now.Month >= 4 And Now.Month <= 6 Then
            Me.cboQuarter.SelectedIndex = 1
        ElseIf Now.Month >= 7 And Now.Month <= 9 Then
            Me.cboQuarter.SelectedIndex = 2
        ElseIf Now.Month >= 10 And Now.Month <= 12 Then
            Me.cboQuarter.SelectedIndex = 3
        End If
    End Sub

    Public Function CurrentDateFilterType() As String
        Return cboDateFilter.Value(Of String)
    End Function

    ''' <summary>
    ''' Returns Nothing for Show All, for an unrecognised mode, or when either bound is left at the
    ''' default Date; otherwise returns an inclusive range on the property selected in
    ''' luFilterDateBy.
    ''' </summary>
    Public Function GetCriteria() As CriteriaOperator
        Dim result As CriteriaOperator = Nothing

        If Not CStr(Me.cboDateFilter.EditValue) = FilterDateType.ShowAll Then
            Dim startDate As Date = Nothing
            Dim endDate As Date = Nothing

            If CStr(Me.cboDateFilter.EditValue) = FilterDateType.CalendarYear Then
                startDate = New Date(Me.cboCalendarYear.DateTime.Year, 1, 1)
                endDate = New Date(Me.cboCalendarYear.DateTime.Year, 12, 31, 23, 59, 59)
            ElseIf CStr(Me.cboDateFilter.EditValue) = FilterDateType.FinancialYear Then

                startDate = New Date(Me.cboFinancialYear.DateTime.Year, 7, 1)
                ' The range spans July of the stored year to 30 June of the next year, ending at
                ' 23:59:59 so the last day is fully included.
                endDate = New Date(Me.cboFinancialYear.DateTime.Year + 1, 6, 30, 23, 59, 59)
            ElseIf CStr(Me.cboDateFilter.EditValue) = FilterDateType.Monthly Then

                startDate = New Date(Me.cboMonth.DateTime.Year, Me.cboMonth.DateTime.Month, 1)
                ' Date.DaysInMonth gives the correct last day, such as 29 for February in a leap
                ' year and 30 for April.
                endDate = New Date(Me.cboMonth.DateTime.Year, Me.cboMonth.DateTime.Month, Date.DaysInMonth(Me.cboMonth.DateTime.Year, Me.cboMonth.DateTime.Month), 23, 59, 59)
            ElseIf CStr(Me.cboDateFilter.EditValue) = FilterDateType.Quarterly Then


                ' Index 2 gives mStart 7 and mEnd 9, so the range runs from 1 July to 30 September
                ' 23:59:59 of the chosen year.
                Dim mStart As Integer = Me.cboQuarter.SelectedIndex * 3 + 1
                Dim mEnd As Integer = mStart + 2
                startDate = New Date(Me.cboQuarterYear.DateTime.Year, mStart, 1)
                endDate = New Date(Me.cboQuarterYear.DateTime.Year, mEnd, Date.DaysInMonth(Me.cboQuarterYear.DateTime.Year, mEnd), 23, 59, 59)
            ElseIf CStr(Me.cboDateFilter.EditValue) = FilterDateType.Custom Then
                ' An empty editor converts to the default Date, which the check below treats as
                ' "no bound", so no criterion is produced.
                startDate = CDate(Me.dteStartDate.EditValue)
                endDate = CDate(Me.dteEndDate.EditValue)
                ' The end runs to 23:59:59 so the whole of the chosen end day is inside the between.
                If Not endDate = Nothing Then endDate = endDate.Date.AddDays(1).AddSeconds(-1)
            ElseIf CStr(Me.cboDateFilter.EditValue) = FilterDateType.Aged Then
                ' The start keeps the current time of day. With 30 days, the range runs from this
                ' moment 30 days ago up to midnight at the start of tomorrow.
                startDate = Now.AddDays(0 - CInt(Me.txtAged.EditValue))
                endDate = Now.AddDays(1).Date
            End If

            ' Both bounds are needed; one unset bound yields no criterion at all rather than an
            ' open-ended comparison.
            If Not startDate = Nothing And Not endDate = Nothing Then
                result = New BetweenOperator(CType(luFilterDateBy.EditValue, OperandProperty), New OperandValue(startDate), New OperandValue(endDate))
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the fixed layout size rather than measuring the child controls, so hosts see the
    ''' same size the resizable contract reports.
    ''' </summary>
    Public Overrides Function GetPreferredSize(ByVal proposedSize As System.Drawing.Size) As System.Drawing.Size
        Return MinSize
    End Function

    ''' <summary>
    ''' Expects one of the FilterDateType strings; it refreshes visibility directly because setting
    ''' EditValue in code may not go through the user-driven handler.
    ''' </summary>
    Public Sub SetDateFilter(FilterType As String)
        Me.cboDateFilter.EditValue = FilterType
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Matches by PropertyName and selects the instance from FilterBy, because the lookup's data
    ''' source holds those instances. Does nothing if FilterBy has never been read, since the list
    ''' does not exist yet.
    ''' </summary>
    Public Sub SetFilterBy(operandProperty As OperandProperty)
        If operandProperty Is Nothing OrElse String.IsNullOrEmpty(operandProperty.PropertyName) OrElse FFilterBy Is Nothing Then Return

        For Each Prop As OperandProperty In FFilterBy
            If Prop.PropertyName = operandProperty.PropertyName Then
                luFilterDateBy.EditValue = Prop
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lays out the editors for the current mode before notifying, through OnFilterReady, that the
    ''' filter can be read.
    ''' </summary>
    Private Sub BMSDateFilter_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdateUI()
        OnFilterReady()
    End Sub

    Private Sub cboDateFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateFilter.SelectedIndexChanged
        UpdateUI()
    End Sub

    Private Sub cboFinancialYear_EditValueChanged(sender As Object, e As EventArgs) Handles cboFinancialYear.EditValueChanged
        ' The label shows the closing year of the financial year; a start year N displays as "/
        ' N+1".
        Me.lblFinancialYearEnd.Text = String.Format("/ {0}", Me.cboFinancialYear.DateTime.Year + 1)
    End Sub

    Private Sub BelnorexFilterDate_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Shows only the editors for the current mode, so GetCriteria and DateValue always read values
    ''' the user can see.
    ''' </summary>
    Private Sub UpdateUI()
        Dim DateFilterType As String = Me.cboDateFilter.EditValue

        Me.lciMonth.SetVisible(DateFilterType = FilterDateType.Monthly)

        Me.lciYear.SetVisible(DateFilterType = FilterDateType.CalendarYear)
        Me.lcgFY.SetVisible(DateFilterType = FilterDateType.FinancialYear)
        Me.lcgQtr.SetVisible(DateFilterType = FilterDateType.Quarterly)
        Me.lciAge.SetVisible(DateFilterType = FilterDateType.Aged)

        Me.lciRange.SetVisible(DateFilterType = FilterDateType.Custom)

        Dim holdMaxBottom As Integer = 0
        For Each ctrl As Control In Me.Controls
            If ctrl.Bottom > holdMaxBottom AndAlso ctrl.Visible Then
                holdMaxBottom = ctrl.Bottom
            End If
        Next

        ' Falls back to the previous height when the layout has no root item yet, which keeps
        ' MinSize and MaxSize from dropping to a null height.
        CurrentHeight = If(LayoutControl1.Root?.MinSize.Height, CurrentHeight)
        RaiseEvent Changed(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Holds the display strings used as combo items and stored in EditValue, with conversions in
    ''' both directions; any unknown string or enum value maps to Show All.
    ''' </summary>
    Public Class FilterDateType
        Public Const Monthly As String = "Monthly"
        Public Const CalendarYear As String = "Calendar Year"
        Public Const FinancialYear As String = "Financial Year"
        Public Const Quarterly As String = "Quarterly"

        Public Const Aged As String = "Aged"
        Public Const Custom As String = "Custom"
        Public Const ShowAll As String = "Show All"

        Public Shared Function GetEnum(stringValue As String) As FilterDateTypeEnum
            Dim Result As FilterDateTypeEnum

            Select Case stringValue
                Case FilterDateType.Monthly
                    Result = FilterDateTypeEnum.Monthly
                Case FilterDateType.CalendarYear
                    Result = FilterDateTypeEnum.CalendarYear
                Case FilterDateType.FinancialYear
                    Result = FilterDateTypeEnum.FinancialYear
                Case FilterDateType.Quarterly
                    Result = FilterDateTypeEnum.Quarterly
                Case FilterDateType.Aged
                    Result = FilterDateTypeEnum.Aged
                Case FilterDateType.Custom
                    Result = FilterDateTypeEnum.Custom
                Case Else
                    Result = FilterDateTypeEnum.ShowAll
            End Select

            Return Result
        End Function

        Public Shared Function GetValue(enumValue As FilterDateTypeEnum) As String
            Dim Result As String

            Select Case enumValue
                Case FilterDateTypeEnum.Monthly
                    Result = FilterDateType.Monthly
                Case FilterDateTypeEnum.CalendarYear
                    Result = FilterDateType.CalendarYear
                Case FilterDateTypeEnum.FinancialYear
                    Result = FilterDateType.FinancialYear
                Case FilterDateTypeEnum.Quarterly
                    Result = FilterDateType.Quarterly
                Case FilterDateTypeEnum.Aged
                    Result = FilterDateType.Aged
                Case FilterDateTypeEnum.Custom
                    Result = FilterDateType.Custom
                Case Else
                    Result = FilterDateType.ShowAll
            End Select

            Return Result
        End Function
    End Class

#Region "Properties"

    Public ReadOnly Property CurrentFilterBy() As OperandProperty
        Get
            Return luFilterDateBy.EditValue
        End Get
    End Property

    Public Property DateFilter() As FilterDateTypeEnum
        Get
            ' EditValue must be set before this runs, since ToString is called on it; strings not
            ' in FilterDateType read as ShowAll.
            Return FilterDateType.GetEnum(Me.cboDateFilter.EditValue.ToString)
        End Get
        Set(ByVal Value As FilterDateTypeEnum)
            Me.cboDateFilter.EditValue = FilterDateType.GetValue(Value)
            UpdateUI()
        End Set
    End Property

    ''' <summary>
    ''' Serialises the current mode's value: one date as yyyy-MM-dd for month, calendar year and
    ''' financial year; "quarter|year" such as "3|Y" for quarterly; the day count for Aged; and
    ''' "start|end" dates for Custom.
    ''' </summary>
    Public Property DateValue As String
        Get
            Select Case DateFilter
                Case FilterDateTypeEnum.Monthly
                    Return cboMonth.DateTime.ToString("yyyy-MM-dd")
                Case FilterDateTypeEnum.CalendarYear
                    Return cboCalendarYear.DateTime.ToString("yyyy-MM-dd")
                Case FilterDateTypeEnum.FinancialYear
                    Return cboFinancialYear.DateTime.ToString("yyyy-MM-dd")
                Case FilterDateTypeEnum.Quarterly
                    Return $"{(cboQuarter.SelectedIndex + 1).ToString}|{cboQuarterYear.DateTime.Year.ToString}"
                Case FilterDateTypeEnum.Aged
                    Return Me.txtAged.EditValue.ToString
                Case FilterDateTypeEnum.Custom
                    Return $"{dteStartDate.DateTime.ToString("yyyy-MM-dd")}|{dteEndDate.DateTime.ToString("yyyy-MM-dd")}"
                Case Else
                    Return String.Empty
            End Select
        End Get
        Set(value As String)
            ' Interprets the string according to the mode already set. A value that cannot be
            ' parsed switches the control to Show All, except in Custom mode, where the previous
            ' range and mode are kept.
            Select Case DateFilter
                Case FilterDateTypeEnum.Monthly
                    Dim parsedDate As Date

                    If Date.TryParse(value, parsedDate) Then
                        cboMonth.EditValue = parsedDate
                    Else
                        DateFilter = FilterDateTypeEnum.ShowAll
                    End If
                Case FilterDateTypeEnum.CalendarYear
                    Dim parsedDate As Date

                    If Date.TryParse(value, parsedDate) Then
                        cboCalendarYear.EditValue = parsedDate
                    Else
                        DateFilter = FilterDateTypeEnum.ShowAll
                    End If
                Case FilterDateTypeEnum.FinancialYear
                    Dim parsedDate As Date

                    If Date.TryParse(value, parsedDate) Then
                        cboFinancialYear.EditValue = parsedDate
                        ' A full date is stored as it is; only the year of the stored date is used
                        ' later to build the 1 July start.
                        Exit Property
                    End If

                    Dim FYRequestValue As Integer

                    ' A bare integer N is read as the financial year ending in June of N, so the
                    ' stored start becomes 1 July of N - 1.
                    If Integer.TryParse(value, FYRequestValue) Then
                        cboFinancialYear.EditValue = New Date(FYRequestValue - 1, 7, 1)
                    Else
                        DateFilter = FilterDateTypeEnum.ShowAll
                    End If
                Case FilterDateTypeEnum.Quarterly
                    Dim quarter = value.Split("|"c)

                    If quarter.Length = 2 Then
                        Dim quarterMonth As Integer
                        Dim quarterYear As Integer

                        If Integer.TryParse(quarter(0), quarterMonth) Then
                            If Integer.TryParse(quarter(1), quarterYear) Then
                                ' The stored quarter number is 1-based, as written by the getter,
                                ' so "3|Y" selects index 2 and the year's 1 January date.
                                Me.cboQuarter.SelectedIndex = quarterMonth - 1
                                Me.cboQuarterYear.EditValue = New Date(quarterYear, 1, 1)

                                Return
                            End If
                        End If
                    End If
                    DateFilter = FilterDateTypeEnum.ShowAll
                Case FilterDateTypeEnum.Aged
                    Dim numberValue As Integer

                    If Integer.TryParse(value, numberValue) Then
                        txtAged.EditValue = numberValue
                    Else
                        DateFilter = FilterDateTypeEnum.ShowAll
                    End If
                Case FilterDateTypeEnum.Custom
                    Dim range = value.Split("|"c)

                    If range.Length = 2 Then
                        Dim startDate As Date
                        Dim endDate As Date

                        If Date.TryParse(range(0), startDate) Then
                            If Date.TryParse(range(1), endDate) Then
                                dteStartDate.EditValue = startDate
                                dteEndDate.EditValue = endDate

                                Return
                            End If
                        End If
                    End If
                Case Else
                    DateFilter = FilterDateTypeEnum.ShowAll
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Backing list for FilterBy, created on first read and bound once as the lookup's data source.
    ''' </summary>
    Private FFilterBy As List(Of OperandProperty)

    Public ReadOnly Property FilterBy() As List(Of OperandProperty)
        Get
            ' Binding happens only when the list is first created; callers add OperandProperty
            ' items to the returned list, and the lookup shows them by PropertyName.
            If FFilterBy Is Nothing Then
                FFilterBy = New List(Of OperandProperty)
                luFilterDateBy.Properties.DataSource = FFilterBy
                luFilterDateBy.Properties.DisplayMember = "PropertyName"
            End If

            Return FFilterBy
        End Get
    End Property

#End Region

#Region "ControlProperties"

    Public ReadOnly Property IsCaptionVisible As Boolean Implements IXtraResizableControl.IsCaptionVisible
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Width 150 is the smallest the layout may give; the height follows the visible editors.
    ''' </summary>
    Public ReadOnly Property MinSize As Size Implements IXtraResizableControl.MinSize
        Get
            Return New Size(150, CurrentHeight)
        End Get
    End Property

    Public ReadOnly Property MaxSize As Size Implements IXtraResizableControl.MaxSize
        Get
            ' Using the same height as MinSize fixes the control's height in the host layout while
            ' the width is left open.
            Return New Size(0, CurrentHeight)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' GetEnum and GetValue convert between these members and the combo strings; the member order
    ''' is not used anywhere in this class.
    ''' </summary>
    Public Enum FilterDateTypeEnum
        Monthly
        CalendarYear
        FinancialYear
        Quarterly
        Aged
        Custom
        ShowAll
    End Enum
End Class
