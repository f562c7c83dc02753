Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A record of something done (exports, errors), with its details as XML.</summary>
    Public Class Audit
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Names the event; BaseObject.OnSaved writes "Saved" here.
        ''' </summary>
        Private fAuditEvent As String
        Public Property AuditEvent As String
            Get
                Return fAuditEvent
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(AuditEvent), fAuditEvent, value)
            End Set
        End Property

        ''' <summary>
        ''' Holds the record type's name; GetAuditTrail selects rows by it.
        ''' </summary>
        Private fLinkTable As String
        Public Property LinkTable As String
            Get
                Return fLinkTable
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(LinkTable), fLinkTable, value)
            End Set
        End Property

        ''' <summary>
        ''' Free text copied into the trail's Comment column.
        ''' </summary>
        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        Private fValue As String
        ''' <summary>
        ''' Unlimited so the XML of many changed fields isn't cut to the default string length.
        ''' </summary>
        <Size(SizeAttribute.Unlimited)>
        Public Property Value As String
            Get
                Return fValue
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Value), fValue, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria operands; LinkTable is the one GetAuditTrail filters on.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly AuditEvent As OperandProperty = P("AuditEvent")
            Public ReadOnly LinkTable As OperandProperty = P("LinkTable")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly Value As OperandProperty = P("Value")
        End Class
        ''' <summary>
        ''' The root instance, with operands that carry no prefix.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
