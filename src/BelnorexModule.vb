''' <summary>The program's trace switch ("Belnorex" in the .config).</summary>
Public Module BelnorexModule
    Public ReadOnly Property TraceSwitch As New TraceSwitch("Belnorex", "Belnorex")
End Module
