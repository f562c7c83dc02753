' Action type that declares no members beyond those it inherits from BaseAction.
Namespace Actions
Public Class ActionOpenNested
    Inherits BaseAction
End Class
End Namespace
