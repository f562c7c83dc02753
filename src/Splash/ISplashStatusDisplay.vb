' Contract for a splash display that is handed a status message string.
Namespace Splash
Public Interface ISplashStatusDisplay
    Sub UpdateLabel(Message As String)
End Interface
End Namespace
