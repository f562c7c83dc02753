' A ButtonEdit used to look up parts. Its shared constructor registers the repository item, and
' pressing Enter asks that item to run FindPart.
Imports Belnorex.Resources
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace xUi
<ToolboxBitmap(GetType(Images), "MaterialSearch16")> _
Public Class PartEdit
    Inherits ButtonEdit
    ' Methods
    Shared Sub New()
       RepositoryItemPartEdit.RegisterCustomEdit()
    End Sub

    Public Sub New()
    End Sub
    Private Sub PartEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys.Enter and Keys.Return have the same value, so both tests match the same key.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Throws if Properties is Nothing, which happens when the base item is not a
            ' RepositoryItemPartEdit.
            Properties.FindPart()
        End If
    End Sub
    ' Properties
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "PartEdit"
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Shadows ReadOnly Property Properties() As RepositoryItemPartEdit
        Get
            Return (TryCast(MyBase.Properties, RepositoryItemPartEdit))
        End Get
    End Property


End Class
End Namespace
