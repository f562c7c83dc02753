Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A report users of some roles can run from a monitor or a record.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class ReportInfo
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Defines a report that can be run: its title, a description, a data type string, the
        ''' report file and two flags for whether it is offered in a record's detail view or in a
        ''' monitor. All scalar setters go through SetPropertyValue for XPO change tracking.
        ''' UserRoles is the collection end of the "ReportInfos-UserRoles" association;
        ''' GetCollection loads it on first access. The nested FieldsClass exposes criteria operands
        ''' for most of these members, but not for Description.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>Shown as the report's menu tooltip.</summary>
        Private fDescription As String
        ''' <summary>
        ''' Description has no operand in FieldsClass, so any criteria on it must name the property
        ''' as a string.
        ''' </summary>
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
            End Set
        End Property

        Private fDataType As String
        ''' <summary>
        ''' DataType is free text that the code here never checks. A caller that compares it against
        ''' a type name only gets matches when the spelling is identical.
        ''' </summary>
        Public Property DataType As String
            Get
                Return fDataType
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(DataType), fDataType, value)
            End Set
        End Property

        Private fShowInDetail As Boolean
        ''' <summary>
        ''' ShowInDetail and ShowInMonitor are independent flags. Either, both or neither can be
        ''' set, and nothing here makes them exclusive.
        ''' </summary>
        Public Property ShowInDetail As Boolean
            Get
                Return fShowInDetail
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(ShowInDetail), fShowInDetail, value)
            End Set
        End Property

        Private fShowInMonitor As Boolean
        Public Property ShowInMonitor As Boolean
            Get
                Return fShowInMonitor
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(ShowInMonitor), fShowInMonitor, value)
            End Set
        End Property

        Private fReportFile As String
        ''' <summary>
        ''' Stored as plain text with no size attribute, so XPO's default string length applies to
        ''' the stored path or name.
        ''' </summary>
        Public Property ReportFile As String
            Get
                Return fReportFile
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ReportFile), fReportFile, value)
            End Set
        End Property

        ''' <summary>
        ''' The association name has to match the one on UserRole's side, or XPO cannot pair the two
        ''' ends.
        ''' </summary>
        <Association("ReportInfos-UserRoles")>
        Public ReadOnly Property UserRoles As XPCollection(Of UserRole)
            Get
                ' XPO creates the collection once and then returns the same instance, filled from
                ' the association.
                Return GetCollection(Of UserRole)(NameOf(UserRoles))
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly DataType As OperandProperty = P("DataType")
            Public ReadOnly ShowInDetail As OperandProperty = P("ShowInDetail")
            Public ReadOnly ShowInMonitor As OperandProperty = P("ShowInMonitor")
            Public ReadOnly ReportFile As OperandProperty = P("ReportFile")
            ''' <summary>
            ''' UserRoles is a collection operand, so it is meant for aggregate criteria over the
            ''' roles rather than for direct comparison.
            ''' </summary>
            Public ReadOnly UserRoles As OperandProperty = P("UserRoles")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
