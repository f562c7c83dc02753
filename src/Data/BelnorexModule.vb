Namespace Data
    ''' <summary>Trace switch of the data layer ("Belnorex" in the .config).</summary>
    Public Class BelnorexModule
        Public Shared ReadOnly Property TraceSwitch As New TraceSwitch("Belnorex", "Belnorex data layer")
    End Class
End Namespace
