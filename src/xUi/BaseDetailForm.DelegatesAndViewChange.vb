' Replaces the detail form's UI customisation with the one identified by the clicked bar item,
' showing a busy overlay while it loads.
Imports DevExpress.XtraBars
Imports System.Threading.Tasks
Imports DevExpress.Xpo
Imports Belnorex.BelnorexObjects
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports DevExpress.XtraBars.Docking2010.Views
Imports Belnorex.Data
Imports Belnorex.xUtils

Namespace xUi
    Partial Public Class BaseDetailForm
        Inherits BaseForm

        ''' <summary>
        ''' Notification signatures for item lifecycle events; only the property-changed one carries
        ''' a sender and the XPO change arguments.
        ''' </summary>
        Protected Delegate Sub ItemChangedEventHandler()
        Protected Delegate Sub ItemChangingEventHandler()
        Public Delegate Sub ItemCreatedEventHandler()
        Public Delegate Sub ItemModifiedStateChangedEventHandler()
        Public Delegate Sub ItemPropertyChangedEventHandler(sender As Object, e As DevExpress.Xpo.ObjectChangeEventArgs)
        Public Delegate Sub ItemReloadedEventHandler()
        Public Delegate Sub ItemSavedEventHandler()

        'UICustomisation

        Private Async Function ViewChange(sender As Object, e As ItemClickEventArgs) As Task


            Me.ShowBusyOverlay()

            Try
                ' The clicked item's Tag must convert to Integer. Because the conversion and the
                ' fetch sit inside Try, the overlay is hidden even when either one throws.
                Me.CurrentUICustomisation = Await UICustomisationManager.Current.GetAsync(CInt(e.Item.Tag))
            Finally
                Me.HideBusyOverlay()
            End Try

        End Function

    End Class

End Namespace
