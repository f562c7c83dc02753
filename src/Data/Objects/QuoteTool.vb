Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A pricing tool (TBSPT) clients and quotes are kept in.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class QuoteTool
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Holds a pricing tool record: a display title, a tool kind taken from ToolTypeEnum, a
        ''' folder location string and a manufacturing Vendor. Every setter goes through
        ''' SetPropertyValue so XPO tracks the change. Manufacturer is the reference end of the
        ''' "Vendor-QuoteTools" association, and that name has to match the collection side declared
        ''' on Vendor. FieldsClass mirrors the properties for criteria and reaches into Vendor's
        ''' fields through Manufacturer.
        ''' </summary>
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

        ''' <summary>
        ''' A new tool starts as Folder, because an enum field starts at 0 until it is set.
        ''' </summary>
        Private fToolType As QuoteTool.ToolTypeEnum
        Public Property ToolType As QuoteTool.ToolTypeEnum
            Get
                Return fToolType
            End Get
            Set(value As QuoteTool.ToolTypeEnum)
                SetPropertyValue(NameOf(ToolType), fToolType, value)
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
        ''' <summary>
        ''' The association name pairs this reference with the collection end on Vendor, so changing
        ''' it moves the tool between vendors' collections.
        ''' </summary>
        <Association("Vendor-QuoteTools")>
        Public Property Manufacturer As Vendor
            Get
                Return fManufacturer
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(Manufacturer), fManufacturer, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO stores these members as their numeric values, so renumbering them would change the
        ''' meaning of rows already saved.
        ''' </summary>
        Public Enum ToolTypeEnum
            Folder = 0
            BMSTBSPT = 1
        End Enum

        ''' <summary>
        ''' Returns Nothing when no title has been set.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Title
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly ToolType As OperandProperty = P("ToolType")
            Public ReadOnly FolderLocation As OperandProperty = P("FolderLocation")
            ''' <summary>
            ''' Builds a new Vendor.FieldsClass on each read, prefixed with the "Manufacturer" path,
            ''' so criteria can filter tools by fields of their manufacturer.
            ''' </summary>
            Public ReadOnly Property Manufacturer As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("Manufacturer"))
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
