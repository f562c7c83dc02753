' Runs a wizard for creating a client. On load it queries dealers in the background into a
' checklist. A search page can open an existing client instead. The details page builds one new
' Entity in the form's Session for the chosen dealer, and Finish is enabled only while the editor
' reports it valid. Finish commits that Session and opens the saved client by its ID.
Imports DevExpress.Xpo
Imports DevExpress.XtraWizard
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Public Class frmNewClient

    Public Sub New()
        InitializeComponent()
    End Sub

    Private MouseMoveForm As Boolean = False

    Private Sub BelnorexWizardControl1_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles BelnorexWizardControl1.MouseDown
        Dim hitinfo = BelnorexWizardControl1.CalcHitInfo(e.Location)
        Select Case hitinfo.HitTest
        End Select
    End Sub

    Private Sub BelnorexWizardControl1_MouseMove(sender As Object, e As Windows.Forms.MouseEventArgs) Handles BelnorexWizardControl1.MouseMove


    End Sub

    Private Sub BelnorexWizardControl1_MouseUp(sender As Object, e As Windows.Forms.MouseEventArgs) Handles BelnorexWizardControl1.MouseUp

    End Sub

    Private Sub frmNewClient_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The returned task is not awaited, so the form appears while dealers are still loading.
        UpdateDealers().DoNotAwait
    End Sub

    Public Async Function UpdateDealers() As Task
        pageDealer.Text = "Loading..."
        ' The overlay covers the dealer page until the query ends, whether it succeeds or throws.
        pageDealer.ShowBusyOverlay(True)

        Dim options As XPView
        Try
            ' The view is built and counted on a worker thread, so the UI thread is not blocked
            ' while rows are fetched.
            options = Await Task.Run(Function()
                                         Dim xpView = New XPView(Session, GetType(Dealer))
                                         ' Dealers are listed in ascending trading-name order,
                                         ' with only the trading name and address as columns.
                                         xpView.AddProperty(Dealer.Fields.TradingName.PropertyName).Sorting = DevExpress.Xpo.SortDirection.Ascending

                                         xpView.AddProperty(Dealer.Fields.Address.PropertyName)
                                         Dim count = xpView.Count

                                         Return xpView
                                     End Function)
        Finally
            ' If the query throws, the overlay is still hidden, but the exception leaves the
            ' method before the list is bound and the page text stays "Loading...".
            pageDealer.HideBusyOverlay
        End Try
        lstDealer.DisplayMember = Dealer.Fields.TradingName.PropertyName
        lstDealer.DataSource = options
        ' With exactly one dealer, it is checked automatically.
        If options.Count = 1 Then lstDealer.SetItemChecked(0, True)
        If options.Count = 1 Then
            pageDealer.Text = "Select dealer for new client"
            ' With one dealer, a wizard still on the dealer page skips ahead to the search page.
            If BelnorexWizardControl1.SelectedPage Is pageDealer Then
                BelnorexWizardControl1.SelectedPage = pageSearch
            End If
        Else
            pageDealer.Text = "Select dealer for new client"
        End If
    End Function

    Private Sub lstDealer_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles lstDealer.ItemCheck
        ' Next stays disabled until at least one dealer is checked.
        pageDealer.AllowNext = lstDealer.CheckedItemsCount > 0
    End Sub

    Private Sub txtSearchDealer_EditValueChanged(sender As Object, e As EventArgs) Handles txtSearchDealer.EditValueChanged
        lstDealer.ApplySearchFilter(txtSearchDealer.Text)
    End Sub

    Private Sub btnNewClient_Click(sender As Object, e As EventArgs) Handles btnNewClient.Click
        BelnorexWizardControl1.SelectedPage = WizardPage1
    End Sub

    ''' <summary>An existing client found on the search page is opened instead of a new one.</summary>
    Private Sub BelnorexClientSelect1_ClientSelected(sender As Object, clientId As Integer) Handles BelnorexClientSelect1.ClientSelected
        ' An existing client opens in its own detail form, and the wizard closes without creating
        ' anything.
        xUi.DefaultFormHandler.Handler.OpenDetailForm(Of Entity)(clientId)
        Close()
    End Sub

    ''' <summary>The details page edits a new client of the chosen dealer, named as searched.</summary>
    Private Sub BelnorexWizardControl1_SelectedPageChanged(sender As Object, e As WizardPageChangedEventArgs) Handles BelnorexWizardControl1.SelectedPageChanged
        ' The client is created only on the first visit, so going back and returning keeps earlier
        ' edits.
        If e.Page Is WizardPage1 AndAlso BelnorexClientSimpleEdit1.Client Is Nothing Then
            Dim client As New Entity(Session) With {.TradingName = BelnorexClientSelect1.txtTradingNameToSearch.Text}
            ' A checked dealer takes priority over the highlighted row. If neither exists, the
            ' client's dealer is left unset.
            Dim chosen = If(lstDealer.CheckedItemsCount > 0, lstDealer.CheckedItems(0), lstDealer.SelectedItem)
            ' GetObject turns the view row back into its persistent Dealer.
            If chosen IsNot Nothing Then client.Dealer = CType(CType(chosen, ViewRecord).GetObject(), Dealer)
            BelnorexClientSimpleEdit1.Client = client
            WizardPage1.AllowFinish = BelnorexClientSimpleEdit1.IsValidated
        End If
    End Sub

    Private Sub BelnorexClientSimpleEdit1_ValidatedStateChanged(sender As Object, e As EventArgs) Handles BelnorexClientSimpleEdit1.ValidatedStateChanged
        WizardPage1.AllowFinish = BelnorexClientSimpleEdit1.IsValidated
    End Sub

    ''' <summary>Finish saves the new client and opens it.</summary>
    Private Sub BelnorexWizardControl1_FinishClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles BelnorexWizardControl1.FinishClick
        Dim client = BelnorexClientSimpleEdit1.Client
        ' Cancelling keeps the wizard open so errors can be corrected.
        If client Is Nothing OrElse client.HasErrors Then e.Cancel = True : Return
        ' Committing the form's Session saves the new client together with any other pending
        ' changes in that Session.
        Session.CommitChanges()
        xUi.DefaultFormHandler.Handler.OpenDetailForm(Of Entity)(client.ID)
    End Sub

End Class
