Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A payment to a dealer.</summary>
    Public Class DealerPayment
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Plain reference with no Association attribute, so Dealer has no collection of its
        ''' payments; finding them takes a query on this field.
        ''' </summary>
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
        ''' Amount accepts any Decimal, including zero or a negative value; nothing in this class
        ''' checks it.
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

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Nested so that criteria can reach dealer fields through a payment, for example
            ''' Fields.Dealer.TradingName builds an operand under the Dealer path.
            ''' </summary>
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Amount As OperandProperty = P("Amount")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
