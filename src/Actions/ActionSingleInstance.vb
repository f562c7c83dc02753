' Action type that declares no members beyond those it inherits from BaseAction.
Namespace Actions
Public Class ActionSingleInstance
    Inherits BaseAction
End Class
End Namespace
