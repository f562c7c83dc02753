' Contract for a form carrying a readable and settable string InstanceKey.
Namespace xUi
Public Interface IInstanceKeyForm
    Property InstanceKey As String
End Interface
End Namespace
