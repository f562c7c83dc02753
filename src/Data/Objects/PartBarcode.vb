Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A barcode that identifies a part.</summary>
    Public Class PartBarcode
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' The owning part. This end pairs with Part.Barcodes, which is aggregated, so the barcode
        ''' is deleted with its part, and setting this reference lists the barcode in that
        ''' collection.
        ''' </summary>
        Private fPart As Part
        <Association("Part-Barcodes")>
        Public Property Part As Part
            Get
                Return fPart
            End Get
            Set(value As Part)
                SetPropertyValue(NameOf(Part), fPart, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as plain text. Nothing here checks its format or whether it is unique across
        ''' parts.
        ''' </summary>
        Private fBarcode As String
        Public Property Barcode As String
            Get
                Return fBarcode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Barcode), fBarcode, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria helpers. Part returns the Part fields nested under "Part", so a filter such as
        ''' Fields.Part.Code reaches the owning part's code.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Part As Part.FieldsClass
                Get
                    Return New Part.FieldsClass(GetNestedName("Part"))
                End Get
            End Property
            Public ReadOnly Barcode As OperandProperty = P("Barcode")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
