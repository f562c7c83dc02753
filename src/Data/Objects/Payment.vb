Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A payment received: the amount and date the payment records share.</summary>
    Public Class Payment
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Stored as given, with no conversion to UTC, unlike the UtcNow stamps set elsewhere.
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
        ''' Decimal keeps money amounts free of binary rounding. No sign or range is checked, so
        ''' zero and negative amounts are stored as given.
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
        ''' Both members are exposed as operands for building filters, for example payments within a
        ''' date range or above an amount.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly PaymentDate As OperandProperty = P("PaymentDate")
            Public ReadOnly Amount As OperandProperty = P("Amount")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
