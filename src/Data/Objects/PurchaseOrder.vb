Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>An order of parts from a supplier.</summary>
    Public Class PurchaseOrder
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' A plain reference with no association, so Supplier has no collection of purchase orders
        ''' from this side.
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
        ''' Status is a persistent record rather than an enum. New statuses can therefore be added
        ''' as data, and filters reach its fields through Fields.Status.
        ''' </summary>
        Private fStatus As PurchaseOrderStatus
        Public Property Status As PurchaseOrderStatus
            Get
                Return fStatus
            End Get
            Set(value As PurchaseOrderStatus)
                SetPropertyValue(NameOf(Status), fStatus, value)
            End Set
        End Property

        ''' <summary>
        ''' Reference and EtaComment are free text. The expected arrival is held as a comment, not a
        ''' date, so it cannot be sorted or compared as a date.
        ''' </summary>
        Private fReference As String
        Public Property Reference As String
            Get
                Return fReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Reference), fReference, value)
            End Set
        End Property

        Private fEtaComment As String
        Public Property EtaComment As String
            Get
                Return fEtaComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(EtaComment), fEtaComment, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria helpers. Supplier and Status return nested field sets under their property
        ''' names, while Reference and EtaComment are plain operands.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Supplier As Supplier.FieldsClass
                Get
                    Return New Supplier.FieldsClass(GetNestedName("Supplier"))
                End Get
            End Property
            Public ReadOnly Property Status As PurchaseOrderStatus.FieldsClass
                Get
                    Return New PurchaseOrderStatus.FieldsClass(GetNestedName("Status"))
                End Get
            End Property
            Public ReadOnly Reference As OperandProperty = P("Reference")
            Public ReadOnly EtaComment As OperandProperty = P("EtaComment")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
