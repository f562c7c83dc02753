' Describes one node in a tree of persistent object members for a DevExpress virtual TreeList, and
' also exposes that node as an IColumnInfo. A root item is built from a Type, creates its own
' session and stands for the whole class. Child items wrap one XPMemberInfo and point to their
' parent. Children are built only when the TreeList asks for them, through GetFields. Session,
' RootItem and FieldName all walk up the parent chain, so every item in a tree shares the root's
' session, and only the root disposes it.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Data.Browsing
Imports DevExpress.Data.Browsing.Design
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Helpers
Imports DevExpress.Xpo.Metadata
Imports Belnorex.Attributes.Data
Imports Belnorex.Data
Imports Belnorex.Extensions
Imports Belnorex.xUi


Public Class BelnorexFieldItem
    Implements TreeList.IVirtualTreeListData
    Implements IDisposable
    Implements IColumnInfo
    Private disposedValue As Boolean
    Private fCaption As String
    Private fClassInfo As XPClassInfo
    Private fDataType As Type
    Private fDataTypeName As String
    Private fFieldName As String
    Private fFullFieldNamePath As String
    Private fIsRoot As Boolean
    Private fMemberInfo As XPMemberInfo
    Private fName As String
    Private fParentItem As BelnorexFieldItem
    Private fPropertyDescriptor As XPPropertyDescriptor
    Private fRootSession As IBelnorexSession
    ''' <summary>
    ''' Integer.MinValue marks the image index as not yet computed; StateImageIndex replaces it on
    ''' first read.
    ''' </summary>
    Private fStateImageIndex As Integer = Integer.MinValue

    ''' <summary>
    ''' Creates a root item that owns the new session. If the class cannot be resolved, the session
    ''' is disposed before the exception is thrown, so it is not left open.
    ''' </summary>
    Public Sub New(dataType As Type)
        MyBase.New()
        fRootSession = DataModule.CreateSession()
        If fRootSession Is Nothing Then Throw New InvalidOperationException("No Session can be created, nothing registered for Data.DataModule.CreateSession()")
        Dim xPClassInfo = Session.This.GetClassInfo(dataType)
        If xPClassInfo Is Nothing Then
            fRootSession.Dispose()
            fRootSession = Nothing
            Throw New InvalidOperationException($"Invalid datatype provided, cannot obtain XPClassInfo for {dataType.FullName}")
        End If
        fClassInfo = xPClassInfo
    End Sub

    ''' <summary>
    ''' Creates a child item for one member. It keeps no session of its own and reaches the root's
    ''' session through ParentItem. Its ClassInfo is the class that declares the member, not the
    ''' class the member refers to.
    ''' </summary>
    Public Sub New(prop As XPMemberInfo, parentItem As BelnorexFieldItem)
        MyBase.New()
        Me.fParentItem = parentItem
        Me.fMemberInfo = prop
        Me.fClassInfo = prop.Owner
    End Sub

    ''' <summary>
    ''' Uses the member's DisplayName, or SplitPascalCaseString of the member name when DisplayName
    ''' is empty. A root item uses its class's full name, and an item with neither gets an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property Caption As String
        Get

            If MemberInfo IsNot Nothing Then
                If String.IsNullOrEmpty(MemberInfo.DisplayName) Then
                    Caption = SplitPascalCaseString(MemberInfo.Name)
                Else
                    Caption = MemberInfo.DisplayName
                End If
            ElseIf Not(ClassInfo Is Nothing) Then
                Caption = ClassInfo.FullName
            Else
                Caption = String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property ClassInfo As XPClassInfo
        Get
            Return fClassInfo
        End Get
    End Property

    ''' <summary>
    ''' Keeps a member only if it is public, is persistent or aliased, is not marked
    ''' Browsable(False), and is not denied to the session's user by any SecureFieldAttribute. Each
    ''' call creates new items, so nothing is cached between expansions.
    ''' </summary>
    Public Shared Function GetFields(session As IBelnorexSession, classInfo As XPClassInfo, ParentItem As BelnorexFieldItem) As List(Of BelnorexFieldItem)
        Dim list = New List(Of BelnorexFieldItem)()

        Try
            Dim collection = classInfo.Members
            For Each xPMemberInfo In collection
                ' A public member whose IsPersistent and IsAliased are both False is skipped, as
                ' is any non-public member.
                If xPMemberInfo.IsPublic = False Or (xPMemberInfo.IsPersistent Or xPMemberInfo.IsAliased) = False Then
                    Continue For
                End If

                Dim browsableAttributeInfo = xPMemberInfo.FindAttributeInfo(GetType(BrowsableAttribute))
                ' FindAttributeInfo returns an Attribute, so the TypeOf test yields Nothing for
                ' anything else, and then the Browsable check does not apply.
                Dim browsableAttribute = If(TypeOf browsableAttributeInfo Is BrowsableAttribute, CType(browsableAttributeInfo, BrowsableAttribute), Nothing)
                If browsableAttribute IsNot Nothing AndAlso browsableAttribute.Browsable = False Then
                    Continue For
                End If


                ' A single denying attribute hides the member, even if other SecureFieldAttributes
                ' on it allow the user.
                If xPMemberInfo.Attributes.OfType(Of SecureFieldAttribute)().Any(Function(secureFieldAttribute) secureFieldAttribute.IsAllowed(session.UserId) = False) Then
                    Continue For
                End If

                Dim item = New BelnorexFieldItem(xPMemberInfo, ParentItem)
                list.Add(item)
            Next

            ' String.CompareTo compares by the current culture, so the order follows the display
            ' captions rather than the member names.
            list.Sort(Function(x, y) x.Caption.CompareTo(y.Caption))
        Catch ex As Exception

        End Try

        ' If any step throws, the exception is discarded and the items added so far are returned,
        ' unsorted when the failure came before the sort.
        Return list
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Matches the column's FieldName against this class's property names through NameOf, so a
    ''' column named Caption shows this item's Caption. Columns with any other FieldName are left
    ''' untouched.
    ''' </summary>
    Public Sub VirtualTreeGetCellValue(info As VirtualTreeGetCellValueInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeGetCellValue
        Select Case info.Column.FieldName
            Case NameOf(MemberInfo)
                info.CellData = MemberInfo
            Case NameOf(TypeName)
                info.CellData = TypeName
            Case NameOf(Caption)
                info.CellData = Caption
            Case NameOf(Name)
                info.CellData = Name
            Case NameOf(FieldName)
                info.CellData = FieldName
        End Select
    End Sub

    ''' <summary>
    ''' A reference member expands to the members of the class it refers to. The root expands to its
    ''' own class's members. A plain value member gets Nothing and so becomes a leaf.
    ''' </summary>
    Public Sub VirtualTreeGetChildNodes(info As VirtualTreeGetChildNodesInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeGetChildNodes
        If MemberInfo IsNot Nothing AndAlso MemberInfo.ReferenceType IsNot Nothing Then
            info.Children = GetFields(Session, MemberInfo.ReferenceType, Me)
        ElseIf ClassInfo IsNot Nothing AndAlso MemberInfo Is Nothing Then
            info.Children = GetFields(Session, ClassInfo, Me)
        Else
            info.Children = Nothing
        End If
    End Sub

    Public Sub VirtualTreeSetCellValue(info As VirtualTreeSetCellValueInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeSetCellValue
    End Sub

    ''' <summary>
    ''' Children only drop their reference, since the session belongs to the root. disposedValue is
    ''' set even when disposing is False, so any later call does nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                fClassInfo = Nothing
                fMemberInfo = Nothing
                If IsRoot Then fRootSession.Dispose()
                fRootSession = Nothing
            End If
        End If

        disposedValue = True
    End Sub

    ''' <summary>
    ''' List sources, arrays of standard element types and list types are checked before Nullable is
    ''' unwrapped. The scalar checks then run on the unwrapped type, so Nullable(Of Integer) yields
    ''' TypeSpecifics.Integer.
    ''' </summary>
    Private Function GetTypeSpecifics(type As Type) As TypeSpecifics
        Dim effectiveType As Type
        If GetType(IListSource).IsAssignableFrom(type) Then Return TypeSpecifics.ListSource
        If type.IsArray AndAlso DataContext.IsStandardType(DataBrowserHelperBase.GetListItemType(type)) Then Return TypeSpecifics.Array
        If ListTypeHelper.IsListType(type) Then Return TypeSpecifics.List
        effectiveType = ValidateType(type)
        If effectiveType Is GetType(String) Then Return TypeSpecifics.[String]
        If DevExpress.XtraPrinting.Native.PSNativeMethods.IsIntegerType(effectiveType) Then Return TypeSpecifics.[Integer]
        If DevExpress.XtraPrinting.Native.PSNativeMethods.IsFloatType(effectiveType) Then Return TypeSpecifics.Float
        If effectiveType Is GetType(Boolean) Then Return TypeSpecifics.Bool
        If effectiveType Is GetType(DateTime) OrElse effectiveType Is GetType(TimeSpan) Then Return TypeSpecifics.[Date]
        If effectiveType Is GetType(Guid) Then Return TypeSpecifics.Guid
        If effectiveType.IsEnum Then Return TypeSpecifics.[Enum]
        Return TypeSpecifics.[Default]
    End Function

    ''' <summary>
    ''' Unwraps Nullable(Of T) to T and returns any other type unchanged; for example, Nullable(Of
    ''' Boolean) gives Boolean.
    ''' </summary>
    Private Function ValidateType(value As Type) As Type
        ValidateType = If(value.IsGenericType AndAlso value.GetGenericTypeDefinition() Is GetType(Nullable(Of )), value.GetGenericArguments()(0), value)
    End Function

    ''' <summary>
    ''' Several IColumnInfo properties ignore their setters and are derived from the node. Only Edit
    ''' and Locked keep the values assigned to them.
    ''' </summary>
    Public Property ColumnCaption As String Implements IColumnInfo.ColumnCaption
        Get
            Return Caption
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property Edit As RepositoryItem Implements IColumnInfo.Edit
        Get
            Return fEdit
        End Get
        Set(value As RepositoryItem)
            fEdit = value
        End Set
    End Property

    Public Property Field As String Implements IColumnInfo.Field
        Get
            Return FieldName
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property IsOperatorField As Boolean Implements IColumnInfo.IsOperatorField
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Property Locked As Boolean Implements IColumnInfo.Locked
        Get
            Return fLocked
        End Get
        Set(value As Boolean)
            fLocked = value
        End Set
    End Property

    Private Property IColumnInfo_Caption As String Implements IColumnInfo.Caption
        Get
            Return Caption
        End Get
        Set(value As String)
        End Set
    End Property

    Private Property IColumnInfo_Name As String Implements IColumnInfo.Name
        Get
            Return Name
        End Get
        Set(value As String)
        End Set
    End Property

    Private Property IColumnInfo_ParentItem As IColumnInfo Implements IColumnInfo.ParentItem
        Get
            Return ParentItem
        End Get
        Set(value As IColumnInfo)
        End Set
    End Property

    ''' <summary>
    ''' Sorting, SortingIndex and Summary always report no sort, index -1 and no summary, whatever
    ''' is assigned.
    ''' </summary>
    Public Property Sorting As ColumnSortOrder Implements IColumnInfo.Sorting
        Get
            Return ColumnSortOrder.None
        End Get
        Set(value As ColumnSortOrder)
        End Set
    End Property

    Public Property SortingIndex As Integer Implements IColumnInfo.SortingIndex
        Get
            Return -1
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property Summary As SummaryItemType Implements IColumnInfo.Summary
        Get
            Return SummaryItemType.None
        End Get
        Set(value As SummaryItemType)
        End Set
    End Property

    ''' <summary>
    ''' This test also decides whether Dispose closes the session.
    ''' </summary>
    Public ReadOnly Property IsRoot As Boolean
        Get
            Return ParentItem Is Nothing
        End Get
    End Property

    Public ReadOnly Property MemberInfo As XPMemberInfo
        Get
            Return fMemberInfo
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get

            If MemberInfo IsNot Nothing Then
                Name = MemberInfo.Name
            ElseIf Not(ClassInfo Is Nothing) Then
                Name = ClassInfo.FullName
            Else
                Name = String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property ParentItem As BelnorexFieldItem
        Get
            Return fParentItem
        End Get
    End Property

    ''' <summary>
    ''' Built once on first read and then cached. It needs both a class and a member, so a root item
    ''' returns Nothing. DirectCast throws InvalidCastException unless the shared session is a
    ''' DevExpress.Xpo.Session.
    ''' </summary>
    Public ReadOnly Property PropertyDescriptor As XPPropertyDescriptor
        Get

            If fPropertyDescriptor Is Nothing AndAlso ClassInfo IsNot Nothing AndAlso MemberInfo IsNot Nothing Then fPropertyDescriptor = New XPPropertyDescriptor(DirectCast(Session, DevExpress.Xpo.Session), ClassInfo, Name)
            Return fPropertyDescriptor
        End Get
    End Property

    Public ReadOnly Property RootItem As BelnorexFieldItem
        Get

            If ParentItem IsNot Nothing Then
                RootItem = ParentItem.RootItem
            Else
                RootItem = Me
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each read walks to the root and returns the session that the root created.
    ''' </summary>
    Public ReadOnly Property Session As IBelnorexSession
        Get

            If ParentItem IsNot Nothing Then
                Session = ParentItem.Session
            Else
                Session = fRootSession
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins member names from the top down with dots, leaving out the root, whose FieldName is
    ''' empty. For a root, its member Customer and that member's child Name, the results are empty,
    ''' Customer and Customer.Name.
    ''' </summary>
    Public ReadOnly Property FieldName As String
        Get
            If MemberInfo Is Nothing Then
                FieldName = String.Empty
            ElseIf ParentItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(ParentItem.FieldName) Then
                FieldName = $"{fParentItem.FieldName}.{Name}"
            Else
                FieldName = Name
            End If
            Return FieldName
        End Get
    End Property

    Dim fEdit As RepositoryItem
    Dim fLocked As Boolean

    Public ReadOnly Property StateImageIndex As Integer
        Get

            ' Computed once from the property descriptor and the category of the member's type,
            ' then stored in place of the Integer.MinValue marker.
            If fStateImageIndex = Integer.MinValue Then fStateImageIndex = ColumnImageProvider.Instance.GetColumnImageIndex(PropertyDescriptor, GetTypeSpecifics(MemberInfo.MemberType))
            Return fStateImageIndex
        End Get
    End Property

    Public ReadOnly Property TypeName As String
        Get

            If MemberInfo IsNot Nothing Then
                TypeName = MemberInfo.MemberType.Name
            ElseIf Not(ClassInfo Is Nothing) Then
                TypeName = ClassInfo.FullName
            Else
                TypeName = String.Empty
            End If
        End Get
    End Property
End Class
