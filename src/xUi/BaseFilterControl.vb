' Filter control that registers itself with a BaseMonitor parent form when its window handle is
' created, and tells that monitor when its filter becomes ready.
Namespace xUi
Public Class BaseFilterControl

#Region " Public Methods "
    ''' <summary>
    ''' Sets the ready flag before notifying, so the monitor's OnFilterReadyChanged sees IsReady as
    ''' True; with no BaseMonitor parent only the flag changes.
    ''' </summary>
    Public Sub OnFilterReady()
        Me.fIsReady = True
        If Me.ParentForm Is Nothing = False AndAlso TypeOf Me.ParentForm Is BaseMonitor Then
            DirectCast(Me.ParentForm, BaseMonitor).OnFilterReadyChanged()
        End If
    End Sub

#End Region

#Region " Private methods "
    Private Sub BaseFilterControl_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        If Me.ParentForm Is Nothing = False AndAlso TypeOf Me.ParentForm Is BaseMonitor Then
            DirectCast(Me.ParentForm, BaseMonitor).RegisterFilterControl(Me)
        End If
    End Sub

    Private Sub BaseFilterControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
    End Sub
    Public ReadOnly Property IsReady As Boolean
        Get
            Return Me.fIsReady
        End Get
    End Property
#End Region

#Region " Protected Declarations "
    Protected fIsReady As Boolean
#End Region


    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
End Namespace
