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
        ' Load does not wait, so the form shows before dealers arrive.
        UpdateDealers().DoNotAwait
    End Sub

    Public Async Function UpdateDealers() As Task
        pageDealer.Text = "Loading..."
        pageDealer.ShowBusyOverlay(True)

        ' The dealer query runs off the UI thread while the overlay covers the page.
        Dim options = Await Task.Run(Function()
                                         Dim xpView = New XPView(Session, GetType(Dealer))
                                         xpView.AddProperty(Dealer.Fields.TradingName.PropertyName).Sorting = DevExpress.Xpo.SortDirection.Ascending

                                         xpView.AddProperty(Dealer.Fields.Address.PropertyName)
                                         Dim count = xpView.Count

                                         Return xpView
                                     End Function)
        pageDealer.HideBusyOverlay
        ' Exactly one dealer means nothing to choose, so the wizard skips to the search page, but
        ' only if the user is still on the dealer page. With zero or several dealers the page
        ' stays and just gets its prompt back.
        If options.Count = 1 Then
            If BelnorexWizardControl1.SelectedPage Is pageDealer Then
                BelnorexWizardControl1.SelectedPage = pageSearch
            End If
        Else
            pageDealer.Text = "Select dealer for new client"
        End If
    End Function


End Class
