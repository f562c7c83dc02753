Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Extensions

Namespace xUi
    Partial Class BaseMonitor

        ''' <summary>A monitor also needs view access to its record type (super users pass).</summary>
        Protected Overrides Function IsAllowed() As Boolean
            If Not MyBase.IsAllowed() Then Return False
            If ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime Then Return True
            Dim access = AccessSecurity
            Return access Is Nothing OrElse access.View.Allowed
        End Function

        ''' <summary>
        ''' Sets the monitor up as it loads: the saved views of its grid (the user's default view
        ''' loads the data), then the reports menu.
        ''' </summary>
        Private Sub BaseMonitor_Load(sender As Object, e As EventArgs)
            If DesignMode Then Return
            FormLoading()
            If GridControl IsNot Nothing Then
                GridCustomisation = New GridCustomisationHelper
                AddHandler GridCustomisation.LoadDefaultView, AddressOf GridCustomisation_LoadDefaultView
                AddHandler GridCustomisation.ViewChanged, AddressOf GridCustomisation_ViewChanged
                AddHandler GridCustomisation.CustomGridViewCustomisation, AddressOf GridCustomisation_CustomGridViewCustomisation
                GridCustomisation.Attach(MonitorType(), GetUICustomisationKey(), GridView, mnuAddColumn, CustomAddColumnMenuItems(), mnuView, Me)
                GridCustomisation.LoadUserDefaultView().DoNotAwait()
            End If
            SetupReports().DoNotAwait()
            FormLoaded()
        End Sub

        ''' <summary>Opens the record of a grid row in its detail form, when the monitor allows opening records.</summary>
        Protected Sub OpenRow(rowHandle As Integer)
            If Not AllowDetailOpen OrElse Not GridView.IsDataRow(rowHandle) Then Return
            Dim id = GetID(rowHandle)
            If id IsNot Nothing Then DefaultFormHandler.Handler?.OpenDetailForm(MonitorType(), id, Nothing)
        End Sub

        ''' <summary>
        ''' The row menu: Open (when records may be opened), for users who may modify the
        ''' records, Edit of the clicked column's value, and the row's reports.
        ''' </summary>
        Protected Overridable Sub OnPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
            If e.MenuType <> GridMenuType.Row OrElse Not GridView.IsDataRow(e.HitInfo.RowHandle) Then Return
            If AllowDetailOpen Then e.Menu.Items.Add(New DXMenuItem("Open", AddressOf GridView_Row_Open) With {.Tag = e.HitInfo.RowHandle})
            Dim access = AccessSecurity
            If e.HitInfo.Column IsNot Nothing AndAlso (access Is Nothing OrElse access.Modify.Allowed) Then
                e.Menu.Items.Add(New DXMenuItem($"Edit {e.HitInfo.Column.Caption}", AddressOf GridView_Row_Edit) With {.Tag = $"{e.HitInfo.RowHandle}|{e.HitInfo.Column.FieldName}"})
            End If
            ' The reports of one record, run on the clicked row (SetupReports fills them).
            If RowReportMenu IsNot Nothing AndAlso RowReportMenu.Items.Count > 0 Then e.Menu.Items.Add(RowReportMenu)
        End Sub

    End Class
End Namespace
