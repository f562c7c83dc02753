' Holds one process-wide FormHandlerBase; RegisterHandler replaces it, and Handler stays Nothing
' until the first registration.
Imports Belnorex.Communication
Imports Belnorex.Communication.Entities
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Namespace xUi
Public Class DefaultFormHandler

    Private Shared fHandler As FormHandlerBase

    Public Shared ReadOnly Property Handler As FormHandlerBase
        Get
            Return fHandler
        End Get
    End Property
    Public Shared Sub RegisterHandler(Handler As FormHandlerBase)
        fHandler = Handler
    End Sub
End Class

End Namespace
