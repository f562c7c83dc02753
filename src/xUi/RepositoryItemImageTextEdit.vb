Imports DevExpress.XtraEditors.Repository

Namespace xUi
    ''' <summary>
    ''' A text editor showing an icon from an image list beside its text (the note-type icons of
    ''' the reminder monitor); OnIconSelection lets a handler choose another icon per value.
    ''' </summary>
    Public Class RepositoryItemImageTextEdit
        Inherits RepositoryItemTextEdit

        Public Property ImageList As Object
        Public Property ImageIndex As Integer = -1

        Public Event OnIconSelection(sender As Object, e As OnIconSelectionEventArgs)

        Public Sub RaiseOnIconSelection(e As OnIconSelectionEventArgs)
            RaiseEvent OnIconSelection(Me, e)
        End Sub
    End Class
End Namespace
