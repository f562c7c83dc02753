' Loads the saved view whose ID is in the clicked item's Tag and applies it through
' CurrentUICustomisation, with the busy overlay shown until loading ends.
Imports DevExpress.XtraBars
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Namespace xUi
Partial Public Class GridCustomisationHelper
#Region "Public Functions"

    Public Async Sub ViewChange(sender As Object, e As ItemClickEventArgs)
        fGridView.GridControl?.ShowBusyOverlay(True)
        Try
            CurrentUICustomisation = Await UICustomisationManager.Current.GetAsync(CInt(e.Item.Tag))
        Finally
            fGridView.GridControl?.HideBusyOverlay
        End Try
    End Sub

#End Region
End Class
End Namespace
