Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A dealer's (and sale person's) share of a sale.</summary>
    Public Class SaleDealerAssignment
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Pairs with Sale.DealerAssignments, the list SaleUtils scans when splitting each vendor
        ''' commission among dealers.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-DealerAssignments")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fDealer As Dealer
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        ''' <summary>
        ''' A user kept alongside the dealer on the same share, stored independently of Dealer.
        ''' </summary>
        Private fSalePerson As User
        Public Property SalePerson As User
            Get
                Return fSalePerson
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(SalePerson), fSalePerson, value)
            End Set
        End Property

        ''' <summary>
        ''' Used as a multiplier on a product's base commission, so 0.5 gives half. SaleUtils skips
        ''' assignments at 0 or below. Nothing here checks what a sale's assignments add up to.
        ''' </summary>
        Private fAssignmentPercent As Decimal
        Public Property AssignmentPercent As Decimal
            Get
                Return fAssignmentPercent
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AssignmentPercent), fAssignmentPercent, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes XPO treat the commissions as owned parts, so deleting the assignment
        ''' deletes them with it.
        ''' </summary>
        <Aggregated>
        <Association("SaleDealerAssignment-Commissions")>
        Public ReadOnly Property Commissions As XPCollection(Of SaleCommission)
            Get
                ' GetCollection returns the association collection named by the matching
                ' "SaleDealerAssignment-Commissions" attribute on SaleCommission.
                Return GetCollection(Of SaleCommission)(NameOf(Commissions))
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Nested operands let criteria reach into the related Sale, Dealer or User through
            ''' this assignment's path.
            ''' </summary>
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Property SalePerson As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("SalePerson"))
                End Get
            End Property
            Public ReadOnly AssignmentPercent As OperandProperty = P("AssignmentPercent")
            ''' <summary>
            ''' An operand on the collection itself, for collection criteria such as counts or
            ''' aggregates.
            ''' </summary>
            Public ReadOnly Commissions As OperandProperty = P("Commissions")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
