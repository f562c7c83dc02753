Imports Belnorex.Data

Namespace xUi
    ''' <summary>A form that works in its own data session.</summary>
    Public Interface ISessionForm
        Property Session As IBelnorexSession
    End Interface
End Namespace
