Imports DevExpress.XtraEditors

Namespace xUtils
    ''' <summary>Hands loaded data to editors on the thread that owns them.</summary>
    Public Class xAPI
        ''' <summary>Makes the list the lookup's data source (on its UI thread) and completes when done.</summary>
        Public Shared Function Bind(edit As LookUpEditBase, dataSource As Object) As Task
            Return OnUiThread(edit, Sub() edit.Properties.DataSource = dataSource)
        End Function

        Private Shared Function OnUiThread(control As Control, action As Action) As Task
            If control.InvokeRequired Then Return Task.Factory.FromAsync(control.BeginInvoke(action), AddressOf control.EndInvoke)
            action()
            Return Task.CompletedTask
        End Function
    End Class
End Namespace
