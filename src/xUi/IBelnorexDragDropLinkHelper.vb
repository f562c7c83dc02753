Namespace xUi
    ''' <summary>What a drag-and-drop link was raised by (a grid helper); handed to the link actions.</summary>
    Public Interface IBelnorexDragDropLinkHelper
    End Interface
End Namespace
