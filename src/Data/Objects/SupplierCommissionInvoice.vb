Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>An invoice of commissions to a supplier.</summary>
    Public Class SupplierCommissionInvoice
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Plain reference with no Association attribute, so Supplier declares no collection of
        ''' these invoices; it may be left Nothing.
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
        ''' Decimal keeps money amounts exact in base ten; the setter takes any value, including
        ''' zero or a negative amount.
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
            ''' A new Supplier.FieldsClass per access, with the nested name from GetNestedName, lets
            ''' criteria filter invoices by supplier properties such as Company.
            ''' </summary>
            Public ReadOnly Property Supplier As Supplier.FieldsClass
                Get
                    Return New Supplier.FieldsClass(GetNestedName("Supplier"))
                End Get
            End Property
            Public ReadOnly Amount As OperandProperty = P("Amount")
        End Class
        ''' <summary>
        ''' Shared root for criteria on commission invoices.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
