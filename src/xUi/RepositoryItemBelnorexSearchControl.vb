' The repository item for the search control, registered with the stock SearchControlViewInfo and
' ButtonEditPainter. It adds a UsePhraseSearch option and copies it in Assign. When the option is
' on, query text is wrapped in double quotes before the criteria parameters are returned, so the
' words are searched as one phrase.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ControlStyles
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator

Namespace xUi
<UserRepositoryItem("Register")> _
Public Class RepositoryItemBelnorexSearchControl
    Inherits RepositoryItemSearchControl

    Public Sub New()
    End Sub
    Shared Sub New()
        Register()
    End Sub
    Friend Const EditorName As String = "BelnorexSearchControl"


    ''' <summary>
    ''' Backing field for UsePhraseSearch; it defaults to False.
    ''' </summary>
    Private fUsePhraseSearch As Boolean

    Public Shared Sub Register()
        Dim image As System.Drawing.Image = Nothing
        Try
            image = Resources.Images.Search16
        Catch
        End Try
        EditorRegistrationInfo.Default.Editors.Add( _
            New EditorClassInfo(EditorName, GetType(BelnorexSearchControl), _
                GetType(RepositoryItemBelnorexSearchControl), _
                GetType(DevExpress.XtraEditors.ViewInfo.SearchControlViewInfo), _
                New ButtonEditPainter, True, image))
    End Sub
    Public Overrides Sub Assign(ByVal item As DevExpress.XtraEditors.Repository.RepositoryItem)
        ' BeginUpdate and EndUpdate batch the change notifications; EndUpdate is in Finally, so it
        ' runs even when the cast fails.
        BeginUpdate()
        Try
            MyBase.Assign(item)
            ' The item must be a RepositoryItemBelnorexSearchControl; DirectCast throws for any
            ' other type.
            Dim source As RepositoryItemBelnorexSearchControl = DirectCast(item, RepositoryItemBelnorexSearchControl)
            ' If the cast throws, the exception is swallowed: the base settings stay assigned and
            ' the flag keeps its old value.
            fUsePhraseSearch = source.fUsePhraseSearch
        Catch ex As Exception

        Finally
            EndUpdate()
        End Try
    End Sub

    Public Overrides Function CreateEditor() As BaseEdit
        Return TryCast(MyBase.CreateEditor(), BelnorexSearchControl)
    End Function


    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return EditorName
        End Get
    End Property

    Public Property UsePhraseSearch() As Boolean
        Get
            Return fUsePhraseSearch
        End Get
        Set(ByVal value As Boolean)
            fUsePhraseSearch = value
        End Set
    End Property

    Protected Overrides Function OnQueryCriteriaParams() As DevExpress.Utils.SearchControlQueryParamsEventArgs

        Dim e As DevExpress.Utils.SearchControlQueryParamsEventArgs = MyBase.OnQueryCriteriaParams()


        ' Empty or Nothing text is returned untouched, so an empty search is never turned into a
        ' pair of quotes.
        If String.IsNullOrEmpty(e.SearchText) Then
            Return e
        Else

            ' For example, red pump becomes "red pump", while text that already starts with a
            ' quote is left as typed.
            If Me.UsePhraseSearch And Not e.SearchText.StartsWith("""") Then
                e.SearchText = String.Format("""{0}""", e.SearchText)
            End If

            Return e
        End If


    End Function
End Class
End Namespace
