Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>The value of a custom field on a record.</summary>
    Public Class ItemValue
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fItemField As ItemField
        ''' <summary>
        ''' ItemField supplies ValueType. While it is Nothing, Value falls back to ValueText.
        ''' </summary>
        Public Property ItemField As ItemField
            Get
                Return fItemField
            End Get
            Set(value As ItemField)
                SetPropertyValue(NameOf(ItemField), fItemField, value)
            End Set
        End Property

        ''' <summary>
        ''' LinkType and LinkID together name the owning record by its kind and ID, without a typed
        ''' reference. Only the Sale case is filled in automatically, by OnChanged.
        ''' </summary>
        Private fLinkType As ItemValue.ItemValueLinkTypeEnum
        Public Property LinkType As ItemValue.ItemValueLinkTypeEnum
            Get
                Return fLinkType
            End Get
            Set(value As ItemValue.ItemValueLinkTypeEnum)
                SetPropertyValue(NameOf(LinkType), fLinkType, value)
            End Set
        End Property

        Private fLinkID As Integer
        Public Property LinkID As Integer
            Get
                Return fLinkID
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(LinkID), fLinkID, value)
            End Set
        End Property

        Private fTemplate As ItemValueTemplate
        ''' <summary>
        ''' This is the reference end of "ItemValueTemplate-Values". On the template's side it pairs
        ''' with the collection named Tasks.
        ''' </summary>
        <Association("ItemValueTemplate-Values")>
        Public Property Template As ItemValueTemplate
            Get
                Return fTemplate
            End Get
            Set(value As ItemValueTemplate)
                SetPropertyValue(NameOf(Template), fTemplate, value)
            End Set
        End Property

        Private fSale As Sale
        ''' <summary>
        ''' Setting Sale also sets LinkType and LinkID through OnChanged.
        ''' </summary>
        <Association("Sale-ItemValues")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>A value added to a sale's values is linked to that sale.</summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            ' The base runs first so its change handling happens before the link fields are
            ' rewritten.
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' While loading, the stored LinkType and LinkID are kept as they are. Setting Sale to
            ' Nothing also leaves them unchanged. Setting LinkType below raises OnChanged again,
            ' but that call returns here because its property name is not Sale, so there is no
            ' loop.
            If IsLoading OrElse propertyName <> NameOf(Sale) OrElse Sale Is Nothing Then Return
            LinkType = ItemValueLinkTypeEnum.Sale
            ' For example, assigning a sale whose ID is 42 sets LinkType to Sale and LinkID to 42.
            LinkID = Sale.ID
        End Sub

        ''' <summary>
        ''' Order is only stored. Nothing here keeps it unique or consecutive.
        ''' </summary>
        Private fOrder As Integer
        Public Property Order As Integer
            Get
                Return fOrder
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(Order), fOrder, value)
            End Set
        End Property

        Private fComments As String
        Public Property Comments As String
            Get
                Return fComments
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comments), fComments, value)
            End Set
        End Property

        Private fValueText As String
        Public Property ValueText As String
            Get
                Return fValueText
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ValueText), fValueText, value)
            End Set
        End Property

        ''' <summary>
        ''' Only the column matching ValueType is read by Value. When the field's type changes, the
        ''' other columns keep whatever was written to them earlier.
        ''' </summary>
        Private fValueNumber As Decimal?
        Public Property ValueNumber As Decimal?
            Get
                Return fValueNumber
            End Get
            Set(value As Decimal?)
                SetPropertyValue(NameOf(ValueNumber), fValueNumber, value)
            End Set
        End Property

        Private fValueDate As Date?
        Public Property ValueDate As Date?
            Get
                Return fValueDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ValueDate), fValueDate, value)
            End Set
        End Property

        Private fValueBoolean As Boolean?
        Public Property ValueBoolean As Boolean?
            Get
                Return fValueBoolean
            End Get
            Set(value As Boolean?)
                SetPropertyValue(NameOf(ValueBoolean), fValueBoolean, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored by integer position, so new members belong at the end. ItemField and
        ''' ItemValueTemplate use this enum as well.
        ''' </summary>
        Public Enum ItemValueLinkTypeEnum
            Dealer
            Entity
            Job
            Project
            Sale
            Supplier
            User
        End Enum

        Public ReadOnly Property ValueType As ItemField.ValueTypeEnum
            Get
                ' ValueType is read through ItemField on each call rather than stored, so changing
                ' the field's ValueType changes which column Value uses for every value of that
                ' field.
                Return If(ItemField Is Nothing, ItemField.ValueTypeEnum.None, ItemField.ValueType)
            End Get
        End Property

        ''' <summary>The value in the field's own type.</summary>
        Public Property Value As Object
            Get
                ' Date and DateTime share ValueDate. Text, List, None and IsNull all read
                ' ValueText.
                Select Case ValueType
                    Case ItemField.ValueTypeEnum.Number : Return ValueNumber
                    Case ItemField.ValueTypeEnum.Date, ItemField.ValueTypeEnum.DateTime : Return ValueDate
                    Case ItemField.ValueTypeEnum.Bit : Return ValueBoolean
                    Case Else : Return ValueText
                End Select
            End Get
            Set(value As Object)
                Select Case ValueType
                    ' CDec, CDate and CBool convert strings using the current culture, and an
                    ' input that cannot be converted throws InvalidCastException. For example,
                    ' "12.5" becomes 12.5D under a culture that uses "." for decimals. Nothing
                    ' clears the column.
                    Case ItemField.ValueTypeEnum.Number : ValueNumber = If(value Is Nothing, CType(Nothing, Decimal?), CDec(value))
                    Case ItemField.ValueTypeEnum.Date, ItemField.ValueTypeEnum.DateTime : ValueDate = If(value Is Nothing, CType(Nothing, Date?), CDate(value))
                    Case ItemField.ValueTypeEnum.Bit : ValueBoolean = If(value Is Nothing, CType(Nothing, Boolean?), CBool(value))
                    ' Any non-numeric type stores the value's ToString text, and Nothing stays
                    ' Nothing.
                    Case Else : ValueText = If(value Is Nothing, Nothing, value.ToString())
                End Select
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property ItemField As ItemField.FieldsClass
                Get
                    ' A new ItemField.FieldsClass is built on every access from the name
                    ' GetNestedName gives for ItemField.
                    Return New ItemField.FieldsClass(GetNestedName("ItemField"))
                End Get
            End Property
            Public ReadOnly LinkType As OperandProperty = P("LinkType")
            Public ReadOnly LinkID As OperandProperty = P("LinkID")
            Public ReadOnly Property Template As ItemValueTemplate.FieldsClass
                Get
                    Return New ItemValueTemplate.FieldsClass(GetNestedName("Template"))
                End Get
            End Property
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Order As OperandProperty = P("Order")
            Public ReadOnly Comments As OperandProperty = P("Comments")
            Public ReadOnly ValueText As OperandProperty = P("ValueText")
            Public ReadOnly ValueNumber As OperandProperty = P("ValueNumber")
            Public ReadOnly ValueDate As OperandProperty = P("ValueDate")
            Public ReadOnly ValueBoolean As OperandProperty = P("ValueBoolean")
        End Class
        ''' <summary>
        ''' This shared instance addresses ItemValue's top-level properties in criteria.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
