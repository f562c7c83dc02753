' Exposes a read-only FormHandlerBase for callers needing the implementer's form handler.
Namespace xUi
Public Interface IFormHandlerProvider
    ReadOnly Property FormHandler As FormHandlerBase
End Interface
End Namespace
