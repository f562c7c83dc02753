Namespace xUi
''' <summary>
''' Interface defining single controls responsible for selecting icons
''' </summary>
Public Interface IIconSelector
    ''' <summary>
    ''' Action on selectoin.
    ''' </summary>
    ''' <param name="sender">Entity controls</param>
    ''' <param name="e">Eventargs holding Selected Enum and assembly type</param>
    Event OnIconSelection As OnIconSelectionEventHandler
End Interface
End Namespace
