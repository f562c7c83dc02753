' Button editor paired with RepositoryItemTBSPTLinkEdit, which holds all of its behaviour. The
' shared constructor makes sure the editor is registered. EditorTypeName reuses the same constant
' as that class, so the two names cannot drift apart.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.ToolTip
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls


Namespace xUi
<ToolboxItem(True), ToolboxBitmap(GetType(Belnorex.Resources.Images), "Eltera16")>
Public Class TBSPTLinkEdit
    Inherits ButtonEdit

    ' static constructor. 
    Shared Sub New()
        RepositoryItemTBSPTLinkEdit.RegisterCustomEdit()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName As String
        Get
            Return RepositoryItemTBSPTLinkEdit.CustomEditName
        End Get
    End Property

    Public Sub New()
    End Sub

    Private Sub PartEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties As RepositoryItemTBSPTLinkEdit
        Get
            ' Nothing if the settings object is of another type.
            Return TryCast(MyBase.Properties, RepositoryItemTBSPTLinkEdit)
        End Get
    End Property

End Class
End Namespace
