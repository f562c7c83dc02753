' Bundles an editor's left and right button collections with its current edit value, for handlers
' of a custom button-state event.
Imports DevExpress.XtraEditors.ViewInfo

Namespace xUi
Public Class CustomButtonStateEventArgs

    Public Sub New(LeftButtons As EditorButtonObjectCollection, RightButtons As EditorButtonObjectCollection, EditValue As Object)
        Me.EditValue = EditValue
        Me.LeftButtons = LeftButtons
        Me.RightButtons = RightButtons
    End Sub

    Public Property EditValue As Object
    Public Property LeftButtons As EditorButtonObjectCollection
    Public Property RightButtons As EditorButtonObjectCollection

End Class
End Namespace
