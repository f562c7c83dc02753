Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A file kept on the file server, linked to a sale or a job.</summary>
    Public Class Attachment
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fName As String
        Public Property Name As String
            Get
                Return fName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Name), fName, value)
            End Set
        End Property

        Private fDescription As String
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored apart from Name and FileLocation and not passed to ToFileInfo.
        ''' </summary>
        Private fFileExtension As String
        Public Property FileExtension As String
            Get
                Return fFileExtension
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(FileExtension), fFileExtension, value)
            End Set
        End Property

        Private fFileLocation As String
        Public Property FileLocation As String
            Get
                Return fFileLocation
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(FileLocation), fFileLocation, value)
            End Set
        End Property

        ''' <summary>
        ''' Long, so sizes past the Integer range fit.
        ''' </summary>
        Private fFileSize As Long
        Public Property FileSize As Long
            Get
                Return fFileSize
            End Get
            Set(value As Long)
                SetPropertyValue(NameOf(FileSize), fFileSize, value)
            End Set
        End Property

        Private fCategory As AttachmentCategory
        Public Property Category As AttachmentCategory
            Get
                Return fCategory
            End Get
            Set(value As AttachmentCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        ''' <summary>
        ''' With LinkID, a link held as plain values rather than an XPO reference, so the target is
        ''' looked up by kind and id instead of being loaded with the attachment.
        ''' </summary>
        Private fLinkType As AttachmentType
        Public Property LinkType As AttachmentType
            Get
                Return fLinkType
            End Get
            Set(value As AttachmentType)
                SetPropertyValue(NameOf(LinkType), fLinkType, value)
            End Set
        End Property

        ''' <summary>
        ''' Read only together with LinkType; the same id can point at different records under
        ''' different kinds.
        ''' </summary>
        Private fLinkID As Integer
        Public Property LinkID As Integer
            Get
                Return fLinkID
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(LinkID), fLinkID, value)
            End Set
        End Property

        ''' <summary>
        ''' A flag kept with the record; the file location is unchanged by it.
        ''' </summary>
        Private fIsArchived As Boolean
        Public Property IsArchived As Boolean
            Get
                Return fIsArchived
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsArchived), fIsArchived, value)
            End Set
        End Property

        ''' <summary>Links the attachment to the record of that kind with that id.</summary>
        Public Sub SetLink(linkType As AttachmentType, linkId As Integer)
            ' Set through both properties, so each raises its own change and both are recorded as
            ' changed fields of the record.
            Me.LinkType = linkType
            Me.LinkID = linkId
        End Sub

        ''' <summary>The file on the file server (and its local copy).</summary>
        Public Function ToFileInfo() As Communication.AttachmentFileInfo
            ' A new object on each call, built from FileLocation alone.
            Return New Communication.AttachmentFileInfo(FileLocation)
        End Function

        ''' <summary>
        ''' Operands for criteria on attachments, prefixed by the nested path when reached through
        ''' another class.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Name As OperandProperty = P("Name")
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly FileExtension As OperandProperty = P("FileExtension")
            Public ReadOnly FileLocation As OperandProperty = P("FileLocation")
            Public ReadOnly FileSize As OperandProperty = P("FileSize")
            ''' <summary>
            ''' Each access builds a new nested instance, giving operands starting "Category.".
            ''' </summary>
            Public ReadOnly Property Category As AttachmentCategory.FieldsClass
                Get
                    Return New AttachmentCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly LinkType As OperandProperty = P("LinkType")
            Public ReadOnly LinkID As OperandProperty = P("LinkID")
            Public ReadOnly IsArchived As OperandProperty = P("IsArchived")
        End Class
        ''' <summary>
        ''' The root instance, with operands that carry no prefix.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
