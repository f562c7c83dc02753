' Handler signature for icon clicks, passing the sender and its mouse event details.
Namespace xUi
Public Delegate Sub IconClickEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
End Namespace
