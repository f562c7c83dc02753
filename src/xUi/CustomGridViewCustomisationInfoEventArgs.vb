' Holds one GridViewCustomisationInfo in a read-write property backed by a private field, and does
' not inherit EventArgs.
Namespace xUi
Public Class CustomGridViewCustomisationInfoEventArgs
    Private fGridViewCustomisationInfo As GridViewCustomisationInfo

    Property CustomisationInfo As GridViewCustomisationInfo
        Get
            Return fGridViewCustomisationInfo
        End Get
        Set(value As GridViewCustomisationInfo)
            fGridViewCustomisationInfo = value
        End Set
    End Property
End Class
End Namespace
