Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A piece of work done on a job: time or items, by a technician.</summary>
    Public Class Action
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fJob As Job
        ''' <summary>
        ''' The association name pairs this reference with the matching collection on Job, so XPO
        ''' keeps both sides in step.
        ''' </summary>
        <Association("Job-Actions")>
        Public Property Job As Job
            Get
                Return fJob
            End Get
            Set(value As Job)
                ' SetPropertyValue raises OnChanged when the value differs, which is what drives
                ' the hour calculation below.
                SetPropertyValue(NameOf(Job), fJob, value)
            End Set
        End Property

        Private fCategory As ActionCategory
        Public Property Category As ActionCategory
            Get
                Return fCategory
            End Get
            Set(value As ActionCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        Private fTechnician As User
        Public Property Technician As User
            Get
                Return fTechnician
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(Technician), fTechnician, value)
            End Set
        End Property

        Private fDateOfAction As Date
        Public Property DateOfAction As Date
            Get
                Return fDateOfAction
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(DateOfAction), fDateOfAction, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as entered; the hour calculation reads DateOfAction as the start, not this value.
        ''' </summary>
        Private fStartTime As Date?
        Public Property StartTime As Date?
            Get
                Return fStartTime
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(StartTime), fStartTime, value)
            End Set
        End Property

        Private fEndTime As Date?
        Public Property EndTime As Date?
            Get
                Return fEndTime
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(EndTime), fEndTime, value)
            End Set
        End Property

        Private fDescription As String
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
            End Set
        End Property

        Private fReference As String
        Public Property Reference As String
            Get
                Return fReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Reference), fReference, value)
            End Set
        End Property

        ''' <summary>
        ''' For a timed category this is recomputed as hours; otherwise it holds what was entered.
        ''' </summary>
        Private fQuantity As Decimal
        Public Property Quantity As Decimal
            Get
                Return fQuantity
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Quantity), fQuantity, value)
            End Set
        End Property

        Private fUnitCostPrice As Decimal
        Public Property UnitCostPrice As Decimal
            Get
                Return fUnitCostPrice
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UnitCostPrice), fUnitCostPrice, value)
            End Set
        End Property

        Private fUnitSellPrice As Decimal
        Public Property UnitSellPrice As Decimal
            Get
                Return fUnitSellPrice
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UnitSellPrice), fUnitSellPrice, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO evaluates the expression itself, so it also works in criteria and sorting: 2.5 × 80
        ''' gives 200.
        ''' </summary>
        <PersistentAlias("[Quantity] * [UnitSellPrice]")>
        Public ReadOnly Property TotalSellPrice As Decimal
            Get
                ' EvaluateAlias returns Object; a null result gives 0.
                Return If(EvaluateAlias(NameOf(TotalSellPrice)), 0)
            End Get
        End Property

        ''' <summary>A timed action is entered as its start (the date and time of the action) and end; its quantity is the hours between them.</summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            ' The base call runs first so the change is recorded as a modification before Quantity
            ' may change too.
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' Skipped while loading from the store, so reading a record never rewrites its
            ' Quantity.
            If IsLoading OrElse Category Is Nothing OrElse Not Category.IsTimed OrElse Not EndTime.HasValue Then Return
            Select Case propertyName
                ' Changing Quantity itself isn't listed, so the assignment below doesn't loop
                ' back, and a hand-entered Quantity on a timed action stays until one of these
                ' changes.
                Case NameOf(Category), NameOf(DateOfAction), NameOf(EndTime)
                    ' E.g. 9:00 to 11:20 gives 2.333… hours, stored as 2.33; Math.Round on Decimal
                    ' rounds halves to even (0.125 gives 0.12). An end before the start leaves
                    ' Quantity as it was.
                    If EndTime.Value >= DateOfAction Then Quantity = Math.Round(CDec((EndTime.Value - DateOfAction).TotalHours), 2)
            End Select
        End Sub

        Protected Overrides Sub Validate(errors As List(Of String))
            ' Message words match property names for GetPropertyError: "category" marks the
            ' Category editor.
            If Category Is Nothing Then errors.Add("Category is required")
            ' This message marks both the EndTime and StartTime editors by their words, but not
            ' DateOfAction; Save throws with it unless validation is skipped.
            If Category IsNot Nothing AndAlso Category.IsTimed AndAlso EndTime.HasValue AndAlso EndTime < DateOfAction Then errors.Add("End time is before start time")
        End Sub

        ''' <summary>
        ''' Builds criteria operands by path; each nested property returns a fresh instance whose
        ''' operands are prefixed, e.g. Action.Fields.Job gives paths starting "Job.".
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Job As Job.FieldsClass
                Get
                    Return New Job.FieldsClass(GetNestedName("Job"))
                End Get
            End Property
            Public ReadOnly Property Category As ActionCategory.FieldsClass
                Get
                    Return New ActionCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly Property Technician As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("Technician"))
                End Get
            End Property
            ''' <summary>
            ''' P prefixes the name with any nested path, so the same operand works from the root or
            ''' through another class.
            ''' </summary>
            Public ReadOnly DateOfAction As OperandProperty = P("DateOfAction")
            Public ReadOnly StartTime As OperandProperty = P("StartTime")
            Public ReadOnly EndTime As OperandProperty = P("EndTime")
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly Reference As OperandProperty = P("Reference")
            Public ReadOnly Quantity As OperandProperty = P("Quantity")
            Public ReadOnly UnitCostPrice As OperandProperty = P("UnitCostPrice")
            Public ReadOnly UnitSellPrice As OperandProperty = P("UnitSellPrice")
            Public ReadOnly TotalSellPrice As OperandProperty = P("TotalSellPrice")
        End Class
        ''' <summary>
        ''' The root instance: operands carry no prefix.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
