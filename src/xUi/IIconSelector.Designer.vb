Namespace xUi
''' <summary>
''' Delegate for OnIconSelection Handling
''' </summary>
''' <param name="sender">IIconSelector Object</param>
''' <param name="e">Eventargs holding Selected Enum and assembly type</param>
Public Delegate Sub OnIconSelectionEventHandler(ByVal sender As Object, ByVal e As OnIconSelectionEventArgs)
End Namespace
