Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A stock part with its prices, supplier and barcodes.</summary>
    <ComponentModel.DefaultProperty("Code")>
    <SortField("Code")>
    <ActiveFlagField("Obsolete")>
    Public Class Part
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Code is the property named by both the DefaultProperty and SortField attributes on the
        ''' class.
        ''' </summary>
        Private fCode As String
        Public Property Code As String
            Get
                Return fCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Code), fCode, value)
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
        ''' Many-to-many with PartCategory.Parts. Both ends are collections under the name
        ''' "Part-Categories", so XPO keeps a link table between parts and categories.
        ''' </summary>
        <Association("Part-Categories")>
        Public ReadOnly Property Categories As XPCollection(Of PartCategory)
            Get
                Return GetCollection(Of PartCategory)(NameOf(Categories))
            End Get
        End Property

        ''' <summary>
        ''' A plain reference with no association, so Supplier gets no collection of parts from this
        ''' side.
        ''' </summary>
        Private fSupplier As Supplier
        Public Property Supplier As Supplier
            Get
                Return fSupplier
            End Get
            Set(value As Supplier)
                SetPropertyValue(NameOf(Supplier), fSupplier, value)
            End Set
        End Property

        ''' <summary>
        ''' The cost, sell and recommended retail prices are independent decimals. None is derived
        ''' from another here, and none is range-checked.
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

        Private fUnitRecommendedRetailPrice As Decimal
        Public Property UnitRecommendedRetailPrice As Decimal
            Get
                Return fUnitRecommendedRetailPrice
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UnitRecommendedRetailPrice), fUnitRecommendedRetailPrice, value)
            End Set
        End Property

        Private fIsMobilePhone As Boolean
        Public Property IsMobilePhone As Boolean
            Get
                Return fIsMobilePhone
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMobilePhone), fIsMobilePhone, value)
            End Set
        End Property

        Private fIsMobilePrepaid As Boolean
        Public Property IsMobilePrepaid As Boolean
            Get
                Return fIsMobilePrepaid
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMobilePrepaid), fIsMobilePrepaid, value)
            End Set
        End Property

        ''' <summary>
        ''' Obsolete is the flag named by ActiveFlagField on the class. ObsoleteComment and
        ''' SupercededBy hold the reason and the replacement, but this class does not tie them to
        ''' the flag.
        ''' </summary>
        Private fObsolete As Boolean
        Public Property Obsolete As Boolean
            Get
                Return fObsolete
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(Obsolete), fObsolete, value)
            End Set
        End Property

        Private fObsoleteComment As String
        Public Property ObsoleteComment As String
            Get
                Return fObsoleteComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ObsoleteComment), fObsoleteComment, value)
            End Set
        End Property

        Private fImportantNotes As String
        Public Property ImportantNotes As String
            Get
                Return fImportantNotes
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ImportantNotes), fImportantNotes, value)
            End Set
        End Property

        ''' <summary>
        ''' A self-reference with no association, so a part has no collection of the parts it
        ''' replaces.
        ''' </summary>
        Private fSupercededBy As Part
        Public Property SupercededBy As Part
            Get
                Return fSupercededBy
            End Get
            Set(value As Part)
                SetPropertyValue(NameOf(SupercededBy), fSupercededBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes the barcodes owned by the part: they are saved with it and deleted with
        ''' it. The association pairs this collection with PartBarcode.Part.
        ''' </summary>
        <Aggregated>
        <Association("Part-Barcodes")>
        Public ReadOnly Property Barcodes As XPCollection(Of PartBarcode)
            Get
                Return GetCollection(Of PartBarcode)(NameOf(Barcodes))
            End Get
        End Property

        ''' <summary>
        ''' PersistentAlias lets queries filter and sort on the replacement's code in the database.
        ''' In memory, EvaluateAlias walks SupercededBy. For example, a part superseded by one coded
        ''' X returns X; with no replacement the result is Nothing.
        ''' </summary>
        <PersistentAlias("[SupercededBy.Code]")>
        Public ReadOnly Property SupercededByCode As String
            Get
                Return CType(EvaluateAlias(NameOf(SupercededByCode)), String)
            End Get
        End Property

        ''' <summary>
        ''' Criteria helpers that shadow the base FieldsClass. Scalars are plain operands, while
        ''' Supplier and SupercededBy return nested field sets under their property names. For
        ''' example, Fields.SupercededBy.Code addresses the replacement's code.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Code As OperandProperty = P("Code")
            Public ReadOnly Description As OperandProperty = P("Description")
            ''' <summary>
            ''' Categories and Barcodes are collections exposed as plain operands. Conditions on
            ''' their items therefore need collection aggregates rather than dotted paths.
            ''' </summary>
            Public ReadOnly Categories As OperandProperty = P("Categories")
            Public ReadOnly Property Supplier As Supplier.FieldsClass
                Get
                    Return New Supplier.FieldsClass(GetNestedName("Supplier"))
                End Get
            End Property
            Public ReadOnly UnitCostPrice As OperandProperty = P("UnitCostPrice")
            Public ReadOnly UnitSellPrice As OperandProperty = P("UnitSellPrice")
            Public ReadOnly UnitRecommendedRetailPrice As OperandProperty = P("UnitRecommendedRetailPrice")
            Public ReadOnly IsMobilePhone As OperandProperty = P("IsMobilePhone")
            Public ReadOnly IsMobilePrepaid As OperandProperty = P("IsMobilePrepaid")
            Public ReadOnly Obsolete As OperandProperty = P("Obsolete")
            Public ReadOnly ObsoleteComment As OperandProperty = P("ObsoleteComment")
            Public ReadOnly ImportantNotes As OperandProperty = P("ImportantNotes")
            Public ReadOnly Property SupercededBy As Part.FieldsClass
                Get
                    Return New Part.FieldsClass(GetNestedName("SupercededBy"))
                End Get
            End Property
            Public ReadOnly Barcodes As OperandProperty = P("Barcodes")
            ''' <summary>
            ''' The alias can be used in criteria like a stored column because XPO expands it to
            ''' [SupercededBy.Code].
            ''' </summary>
            Public ReadOnly SupercededByCode As OperandProperty = P("SupercededByCode")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
