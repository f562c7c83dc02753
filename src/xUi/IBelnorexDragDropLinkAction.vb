' Contract with three Boolean checks on BelnorexDragDropLinkEventArgs covering drag, drop and
' link-drop processing, plus two Type lists naming allowed sources and targets.
Namespace xUi
Public Interface IBelnorexDragDropLinkAction
    Function IsDragAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean
    Function IsDropAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean
    Function ProcessLinkDrop(arg As BelnorexDragDropLinkEventArgs) As Boolean
    ReadOnly Property AllowedDragFromTypes As IEnumerable(Of Type)
    ReadOnly Property AllowedDragToTypes As IEnumerable(Of Type)
End Interface
End Namespace
