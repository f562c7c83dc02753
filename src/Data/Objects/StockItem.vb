Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A serialised item in stock (a handset) that can be assigned to a service.</summary>
    Public Class StockItem
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Part has no Association attribute, so no collection of stock items is declared on Part
        ''' through this reference.
        ''' </summary>
        Private fPart As Part
        Public Property Part As Part
            Get
                Return fPart
            End Get
            Set(value As Part)
                SetPropertyValue(NameOf(Part), fPart, value)
            End Set
        End Property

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
        ''' A plain stored flag with no reference to the service it concerns; it changes only when
        ''' code sets it.
        ''' </summary>
        Private fIsAssigned As Boolean
        Public Property IsAssigned As Boolean
            Get
                Return fIsAssigned
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsAssigned), fIsAssigned, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Built anew on each access with a nested name from GetNestedName, so criteria such as
            ''' StockItem.Fields.Part followed by a member address the part's properties through
            ''' this reference.
            ''' </summary>
            Public ReadOnly Property Part As Part.FieldsClass
                Get
                    Return New Part.FieldsClass(GetNestedName("Part"))
                End Get
            End Property
            Public ReadOnly SerialNumber As OperandProperty = P("SerialNumber")
            Public ReadOnly IsAssigned As OperandProperty = P("IsAssigned")
        End Class
        ''' <summary>
        ''' The shared root for building criteria on StockItem, created once when the class is
        ''' initialised.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
