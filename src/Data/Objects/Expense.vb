Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A cost put on a job.</summary>
    Public Class Expense
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fJob As Job
        ''' <summary>
        ''' This is the reference end of "Job-Expenses". Job.Expenses is marked Aggregated, so XPO
        ''' treats each expense as part of its job.
        ''' </summary>
        <Association("Job-Expenses")>
        Public Property Job As Job
            Get
                Return fJob
            End Get
            Set(value As Job)
                SetPropertyValue(NameOf(Job), fJob, value)
            End Set
        End Property

        Private fCode As String
        Public Property Code As String
            Get
                Return fCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Code), fCode, value)
            End Set
        End Property

        ''' <summary>
        ''' DateOfExpense is a non-nullable Date, so an unset value reads as Date's default and not
        ''' as Nothing.
        ''' </summary>
        Private fDateOfExpense As Date
        Public Property DateOfExpense As Date
            Get
                Return fDateOfExpense
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(DateOfExpense), fDateOfExpense, value)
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

        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        ''' <summary>
        ''' Validate rejects a negative UnitCostPrice and accepts zero. Nothing ties this value to
        ''' UnitSellPrice, so an expense may sell below cost.
        ''' </summary>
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

        Private fIsLocked As Boolean
        ''' <summary>
        ''' Because this is Shadows and not Overrides, code holding the object as a BaseObjectWithID
        ''' reaches the base member, not this field.
        ''' </summary>
        Public Shadows Property IsLocked As Boolean
            Get
                Return fIsLocked
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsLocked), fIsLocked, value)
            End Set
        End Property

        ''' <summary>
        ''' Problems are added to the list instead of thrown, and the two checks are independent, so
        ''' both messages can appear together. For example, a Description of "  " with UnitCostPrice
        ''' -1 yields both "Description is required" and "Prices cannot be negative".
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            ' IsNullOrWhiteSpace makes a Description that is Nothing, empty, or blanks only fail
            ' the check.
            If String.IsNullOrWhiteSpace(Description) Then errors.Add("Description is required")
            ' A single message covers either price being below zero. Prices of exactly 0 pass.
            If UnitCostPrice < 0 OrElse UnitSellPrice < 0 Then errors.Add("Prices cannot be negative")
        End Sub

        ''' <summary>
        ''' The base reasons are kept and this expense's own reason is appended to them.
        ''' </summary>
        Public Overrides ReadOnly Property ReadOnlyReason As List(Of String)
            Get
                Dim l = MyBase.ReadOnlyReason
                ' A new expense does not get this reason even when IsLocked is already True, so an
                ' expense can be created locked without being blocked before its first save.
                If IsLocked AndAlso Not IsNew Then l.Add("Expense has been invoiced and is locked")
                Return l
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Job As Job.FieldsClass
                Get
                    ' A new Job.FieldsClass is built on every access from the name GetNestedName
                    ' gives for Job.
                    Return New Job.FieldsClass(GetNestedName("Job"))
                End Get
            End Property
            Public ReadOnly Code As OperandProperty = P("Code")
            Public ReadOnly DateOfExpense As OperandProperty = P("DateOfExpense")
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly Reference As OperandProperty = P("Reference")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly UnitCostPrice As OperandProperty = P("UnitCostPrice")
            Public ReadOnly UnitSellPrice As OperandProperty = P("UnitSellPrice")
            Public ReadOnly IsLocked As OperandProperty = P("IsLocked")
        End Class
        ''' <summary>
        ''' This shared instance with no property name makes Expense.Fields.Description and similar
        ''' operands refer to top-level properties.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
