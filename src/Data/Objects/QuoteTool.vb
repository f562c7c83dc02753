Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A pricing tool (TBSPT) clients and quotes are kept in.</summary>
    <ComponentModel.DefaultProperty("Title")>
    Public Class QuoteTool
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        Private fFolderLocation As String
        Public Property FolderLocation As String
            Get
                Return fFolderLocation
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(FolderLocation), fFolderLocation, value)
            End Set
        End Property

        Private fManufacturer As Vendor
        <Association("Vendor-QuoteTools")>
        Public Property Manufacturer As Vendor
            Get
                Return fManufacturer
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(Manufacturer), fManufacturer, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Title As OperandProperty
                Get
                    Return P("Title")
                End Get
            End Property
            Public ReadOnly Property FolderLocation As OperandProperty
                Get
                    Return P("FolderLocation")
                End Get
            End Property
            Public ReadOnly Property Manufacturer As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("Manufacturer"))
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
