Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Services

Namespace xUi.RichText
    ''' <summary>
    ''' The chat box's command service: plain Enter no longer starts a new paragraph (the chat
    ''' sends the message on Enter instead); everything else goes to the editor's own service.
    ''' </summary>
    Public Class CustomRichEditCommandFactoryService
        Implements IRichEditCommandFactoryService

        Private ReadOnly fControl As RichEditControl

        Public Sub New(control As RichEditControl, defaultService As IRichEditCommandFactoryService)
            fControl = control
            Me.DefaultService = defaultService
            AddHandler control.KeyDown, AddressOf Control_KeyDown
        End Sub

        ''' <summary>The editor's own service, which handles all other commands.</summary>
        Public ReadOnly Property DefaultService As IRichEditCommandFactoryService

        Private Sub Control_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not e.Shift Then e.SuppressKeyPress = True
        End Sub
    End Class
End Namespace
