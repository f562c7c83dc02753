' A DevExpress button editor for call plan products whose settings live in
' RepositoryItemCallplanProductEdit; pressing Enter runs that item's FindCallplanProduct with
' Nothing as the argument.
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports Belnorex.Resources

Namespace xUi
<ToolboxBitmap(GetType(Resources.Images), "Agreement16")>
Public Class CallplanProductEdit
    Inherits DevExpress.XtraEditors.ButtonEdit
    ''' <summary>
    ''' Registers the custom repository item once for the type, before any instance is built.
    ''' </summary>
    Shared Sub New()
        RepositoryItemCallplanProductEdit.RegisterCustomEdit()
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub CallplanEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keys.Return and Keys.Enter share one value, so either test alone would match the same
        ' key.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            Properties.FindCallplanProduct(Nothing)
        End If
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "CallplanEdit"
        End Get
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties() As RepositoryItemCallplanProductEdit
        Get
            Return TryCast(MyBase.Properties, RepositoryItemCallplanProductEdit)
        End Get
    End Property
End Class
End Namespace
