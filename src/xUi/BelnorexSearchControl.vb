' A SearchControl subclass whose shared constructor registers its repository item, so the editor
' name resolves to RepositoryItemBelnorexSearchControl.
Imports Belnorex.Resources
Imports DevExpress.XtraEditors
Imports System.Drawing
Imports System.ComponentModel
Imports DevExpress.XtraEditors.ViewInfo
Namespace xUi
<ToolboxBitmap(GetType(Images), "Search16"), System.ComponentModel.ToolboxItem(True)> _
Public Class BelnorexSearchControl
    Inherits SearchControl

    Shared Sub New()
        RepositoryItemBelnorexSearchControl.Register()
    End Sub

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return RepositoryItemBelnorexSearchControl.EditorName
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Shadows ReadOnly Property Properties() As RepositoryItemBelnorexSearchControl
        Get
            ' Returns Nothing when the base item is another repository type.
            Return TryCast(MyBase.Properties, RepositoryItemBelnorexSearchControl)
        End Get
    End Property

End Class
End Namespace
