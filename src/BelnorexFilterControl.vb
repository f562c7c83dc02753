' Extends the DevExpress FilterControl for persistent classes and hides any column whose member is
' marked Browsable(False) or is denied to the current user by a SecureFieldAttribute. Each control
' creates its own session when it is constructed. Assigning DataType, either directly or through
' SetType, rebuilds SourceControl as an XPCollection of that type and resets the cached class
' info. The view info reaches the control through its owner and resolves each column's member,
' following nested column paths through reference members, before letting the base class add the
' menu item.
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports Belnorex.Attributes.Data
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Resources

<ToolboxBitmap(GetType(Images), "Edit16"), ToolboxItem(True)>
Public Class BelnorexFilterControl
    Inherits FilterControl
    Friend Session As BelnorexSession
    Dim fClassInfo As XPClassInfo
    Dim fDataType As Type

    Public Sub SecureColumns(collection As List(Of DevExpress.Data.IBoundProperty), ci As XPClassInfo)
    End Sub

    Public Sub SetType(Of T As BaseObject)()
        DataType = GetType(T)
    End Sub

    Public Sub New()
        MyBase.New()
        ' Created before any DataType is set, because both the DataType setter and ClassInfo read
        ' this session.
        Session = DataModule.CreateSession()
    End Sub

    Protected Overrides Function CreateViewInfo() As DevExpress.XtraEditors.ViewInfo.BaseStyleControlViewInfo
        Return New BelnorexFilterControlViewInfo(Me)
    End Function

    Private Sub BelnorexFilterControl_BeforeCreateValueEditor(sender As Object, e As CreateValueEditorEventArgs) Handles MyBase.BeforeCreateValueEditor
    End Sub

    Private Sub BelnorexFilterControl_BeforeShowValueEditor(sender As Object, e As ShowValueEditorEventArgs) Handles MyBase.BeforeShowValueEditor
    End Sub

    Private Sub BelnorexFilterControl_CreateCriteriaCustomParse(sender As Object, e As CreateCriteriaCustomParseEventArgs) Handles MyBase.CreateCriteriaCustomParse
    End Sub

    Private Sub BelnorexFilterControl_CreateCriteriaParseContext(sender As Object, e As CreateCriteriaParseContextEventArgs) Handles MyBase.CreateCriteriaParseContext
    End Sub

    Private Sub BelnorexFilterControl_CreateCustomRepositoryItem(sender As Object, e As CreateCustomRepositoryItemEventArgs) Handles MyBase.CreateCustomRepositoryItem
    End Sub

    Private Sub BelnorexFilterControl_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles MyBase.PopupMenuShowing
        Select Case e.MenuType
        End Select
    End Sub

    Property DataType() As Type
        Get
            Return fDataType
        End Get

        Set(ByVal value As Type)
            fDataType = value
            ' Cleared so the next ClassInfo read looks up metadata for the new type instead of
            ' keeping the previous type's.
            fClassInfo = Nothing

            If value IsNot Nothing Then
                SourceControl = New XPCollection(Session.This, value, False)
            Else
                SourceControl = Nothing
            End If

            AllowAggregateEditing = FilterControlAllowAggregateEditing.AggregateWithCondition
        End Set
    End Property

    Friend ReadOnly Property ClassInfo As XPClassInfo
        Get
            ' Looked up on first read using the DataType of that moment, then cached until
            ' DataType is assigned again.
            If fClassInfo Is Nothing Then fClassInfo = Session.GetClassInfo(DataType)
            Return fClassInfo
        End Get
    End Property
End Class

Public Class BelnorexFilterControlViewInfo
    Inherits FilterControlViewInfo
    Public Sub New(owner As FilterControl)
        MyBase.New(owner)
    End Sub

    ''' <summary>
    ''' Returning early skips the base call, so the column gets no menu item. A column whose member
    ''' cannot be resolved is still added.
    ''' </summary>
    Protected Overrides Sub AddColumnMenuItem(menuItems As DevExpress.Utils.Menu.DXMenuItemCollection, selectableItem As DevExpress.Data.ITreeSelectableItem)
        Dim column = TryCast(selectableItem, FilterColumn)
        Dim xPMemberInfo = GetMemberInfo(BelnorexFilterControl.ClassInfo, column)
        If xPMemberInfo IsNot Nothing Then
            Dim browsableAttributeInfo = xPMemberInfo.FindAttributeInfo(GetType(BrowsableAttribute))
            Dim browsableAttribute = If(TypeOf browsableAttributeInfo Is BrowsableAttribute, CType(browsableAttributeInfo, BrowsableAttribute), Nothing)
            If browsableAttribute IsNot Nothing AndAlso browsableAttribute.Browsable = False Then Return
            For Each secureFieldAttribute In xPMemberInfo.Attributes.OfType(Of SecureFieldAttribute)()
                If secureFieldAttribute.IsAllowed(BelnorexFilterControl.Session.UserId) = False Then Return
            Next
        End If

        MyBase.AddColumnMenuItem(menuItems, selectableItem)
    End Sub

    Protected Function GetClassInfo(cinfo As XPClassInfo, column As FilterColumn) As XPClassInfo
        ' A top-level column belongs to the control's class. A nested column belongs to the class
        ' its parent column's member refers to, which GetMemberInfo resolves by calling back into
        ' this method, so the recursion climbs one level per parent.
        GetClassInfo = If(column.Parent Is Nothing, cinfo, cinfo.Dictionary.GetClassInfo(GetMemberInfo(cinfo, DirectCast(column.Parent, FilterColumn)).ReferenceType))
    End Function

    Protected Function GetMemberInfo(cinfo As XPClassInfo, column As FilterColumn) As XPMemberInfo
        cinfo = GetClassInfo(cinfo, column)
        ' Only the segment after the last dot is parsed, because cinfo is already the class at
        ' this column's level. For Customer.Name that segment is Name. With no dot, LastIndexOf
        ' gives -1 and the whole name is used.
        Dim xPMemberInfos = DevExpress.Xpo.Metadata.Helpers.MemberInfoCollection.ParsePath(cinfo, column.FullName.Substring(column.FullName.LastIndexOf("."c) + 1))
        ' Returns Nothing when the path does not resolve to any member.
        GetMemberInfo = If(xPMemberInfos.Count > 0, xPMemberInfos(0), Nothing)
    End Function

    Public ReadOnly Property BelnorexFilterControl As BelnorexFilterControl
        Get
            ' This view info works only when owned by an BelnorexFilterControl. Any other owner
            ' makes CType throw.
            Return CType(OwnerControl, BelnorexFilterControl)
        End Get
    End Property
End Class
