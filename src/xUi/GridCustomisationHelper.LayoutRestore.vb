Namespace xUi
    Partial Class GridCustomisationHelper

        ''' <summary>
        ''' Applies a saved view (its XML) to the grid and tells the host (ViewChanged, with the
        ''' view's customisation info as sender).
        ''' </summary>
        Private Sub RestoreLayout(data As String)
            Dim info = GetGridViewCustomisationInfo()
            info.LoadXml(data)
            RaiseEvent ViewChanged(info, EventArgs.Empty)
        End Sub

    End Class
End Namespace
