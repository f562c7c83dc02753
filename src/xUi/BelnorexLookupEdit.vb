' A DevExpress lookup editor whose settings object is the custom RepositoryItemBelnorexLookupEdit.
' The shared constructor registers that settings type first, and the Properties overload hands
' back the base settings already cast to it.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports Belnorex.Resources

Namespace xUi
    <ToolboxBitmap(GetType(Images), "ArrowDown16")>
    <ToolboxItem(True)>
    Public Class BelnorexLookupEdit
        Inherits LookUpEdit

        ''' <summary>
        ''' Registers the settings type before the first instance exists, so Properties can cast to
        ''' RepositoryItemBelnorexLookupEdit.
        ''' </summary>
        Shared Sub New()
            RepositoryItemBelnorexLookupEdit.RegisterCustomEdit()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName() As String
            Get
                Return "BelnorexLookupEdit"
            End Get
        End Property

        ''' <summary>
        ''' Content visibility makes the designer serialize the members of the settings object
        ''' rather than the object reference itself.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Overloads ReadOnly Property Properties() As RepositoryItemBelnorexLookupEdit
            Get
                ' TryCast yields Nothing instead of throwing if the base settings are of a
                ' different type.
                Return TryCast(MyBase.Properties, RepositoryItemBelnorexLookupEdit)
            End Get
        End Property

    End Class
End Namespace
