Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A payment to the dealer for a sale.</summary>
    Public Class SalePayment
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Pairs with the sale's payment collection through the matching "Sale-Payments"
        ''' association name.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-Payments")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' Not nullable, so a payment that is never given a date holds Date's default value rather
        ''' than Nothing.
        ''' </summary>
        Private fPaymentDate As Date
        Public Property PaymentDate As Date
            Get
                Return fPaymentDate
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(PaymentDate), fPaymentDate, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored before GST. AmountIncGST is derived from it and never stored.
        ''' </summary>
        Private fAmount As Decimal
        Public Property Amount As Decimal
            Get
                Return fAmount
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Amount), fAmount, value)
            End Set
        End Property

        ''' <summary>
        ''' Free text with no checks on length or content here.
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

        ''' <summary>The amount with 10% GST added.</summary>
        <PersistentAlias("[Amount] * 1.1")>
        Public ReadOnly Property AmountIncGST As Decimal
            Get
                ' For example, 200 gives 220. If(..., 0) yields 0 when evaluation returns Nothing.
                Return If(EvaluateAlias(NameOf(AmountIncGST)), 0)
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
            ''' A nested operand so payment criteria can reach the related Sale's properties.
            ''' </summary>
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly PaymentDate As OperandProperty = P("PaymentDate")
            Public ReadOnly Amount As OperandProperty = P("Amount")
            Public ReadOnly Comment As OperandProperty = P("Comment")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
