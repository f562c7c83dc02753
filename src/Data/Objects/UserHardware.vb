Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A device issued to a user.</summary>
    Public Class UserHardware
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Binds the device record to the session that loads or creates it.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' The holder of the device; there is no association attribute here, so User gets no
        ''' back-collection from this reference.
        ''' </summary>
        Private fUser As User
        Public Property User As User
            Get
                Return fUser
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(User), fUser, value)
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

        ''' <summary>
        ''' Stored as free text; this class does no format or uniqueness check.
        ''' </summary>
        Private fSerialNumber As String
        Public Property SerialNumber As String
            Get
                Return fSerialNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SerialNumber), fSerialNumber, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria operands for queries; User returns a nested field class, so paths through the
        ''' holder's own fields can be built.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property User As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("User"))
                End Get
            End Property
            ''' <summary>
            ''' The string must match the property name exactly; it is not bound with NameOf.
            ''' </summary>
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly SerialNumber As OperandProperty = P("SerialNumber")
        End Class
        ''' <summary>
        ''' The shared root operand set for UserHardware criteria.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
