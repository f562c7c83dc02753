Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A vendor a dealer sells for, with its pricing tool.</summary>
    Public Class DealerVendor
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Owner end of the aggregated Dealer.Vendors collection. Setting it places this row in
        ''' that dealer's Vendors, and deleting the dealer deletes the row.
        ''' </summary>
        Private fDealer As Dealer
        <Association("Dealer-Vendors")>
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        ''' <summary>
        ''' Plain reference to Vendor with no association, so several DealerVendor rows may point at
        ''' the same Vendor.
        ''' </summary>
        Private fManufacturer As Vendor
        Public Property Manufacturer As Vendor
            Get
                Return fManufacturer
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(Manufacturer), fManufacturer, value)
            End Set
        End Property

        ''' <summary>
        ''' Dealer.GetQuoteToolIds reads this reference. Rows where it is Nothing are skipped there,
        ''' and the same tool on several rows counts once.
        ''' </summary>
        Private fTBSPT As QuoteTool
        Public Property TBSPT As QuoteTool
            Get
                Return fTBSPT
            End Get
            Set(value As QuoteTool)
                SetPropertyValue(NameOf(TBSPT), fTBSPT, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            ''' <summary>
            ''' Nested operands for the Vendor reference, so criteria can filter dealer vendors by
            ''' the vendor's own fields.
            ''' </summary>
            Public ReadOnly Property Manufacturer As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("Manufacturer"))
                End Get
            End Property
            ''' <summary>
            ''' Lets criteria filter dealer vendors by fields of the quote tool.
            ''' </summary>
            Public ReadOnly Property TBSPT As QuoteTool.FieldsClass
                Get
                    Return New QuoteTool.FieldsClass(GetNestedName("TBSPT"))
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
