' Lists the client's TBSPTLinks and lets the user add or remove them; adding swaps the list layout
' for a wizard. The wizard offers quote tools of the TBSPT type that the client's dealer may use
' and that are not yet linked. For the chosen tool the user picks one of three routes: create a
' new customer on the TBSPT server, pick an existing one from the server's client grid, or reuse
' the head entity's customer ID as a site. Finish builds the link and commits the client's
' session. The tool collection is built in Load, and the filter and draw handlers rely on it.
Imports System.ComponentModel
Imports DevExpress.Data.Filtering
Imports DevExpress.Skins
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraWizard
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Tbspt
Imports Belnorex.xUi
Imports Belnorex.xUtils

Public Class frmTBSPTLinks

    Private _client As Entity
    ''' <summary>
    ''' Parent of the client; site links copy their customer ID from this entity's link for the same
    ''' tool.
    ''' </summary>
    Private headEntity As Entity = Nothing
    Private TBSPTServer As IBmsClientTbspt = DefaultFormHandler.Handler.GetTBSPTServer()
    ''' <summary>
    ''' Stays Nothing until Load builds it; the tool list, the wizard pages and item drawing all
    ''' read it.
    ''' </summary>
    Private ToolsAvailableToUser As DevExpress.Xpo.XPCollection(Of QuoteTool)

    Sub New(Client As Entity)
        InitializeComponent()

        Me._client = Client
        headEntity = Client.ParentEntity

    End Sub

    Private Sub btnList_ButtonClick(sender As Object, e As ButtonEventArgs) Handles btnList.ButtonClick

        ' Buttons are told apart by caption, so these strings must match the captions set on the
        ' button panel.
        If e.Button.Properties.Caption = "Add" Then

            ' Each Add starts the wizard again from its first page, and the wizard then takes the
            ' place of the link list.
            WizardControl1.SelectedPage = pageStart
            WizardControl1.Show()
            LayoutControl1.Hide()

        ElseIf e.Button.Properties.Caption = "Remove" Then

            If lstLinked.SelectedItem IsNot Nothing Then

                If XtraMessageBox.Show("Are you sure you wish to remove this link?", "Confirm Removal", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then

                    Dim o As Object = lstLinked.SelectedItem
                    ' Only the collection changes here; this handler does not commit the session.
                    _client.TBSPTLinks.Remove(CType(o, EntityTBSPTLink))

                End If

            End If

        End If

    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub

    Private Sub chkShowInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowInactive.CheckedChanged
        UpdateFilters()
    End Sub

    Private Sub frmTBSPTLinks_Load(sender As Object, e As EventArgs) Handles Me.Load

        lstLinked.DataSource = _client.TBSPTLinks

        Dim crit As CriteriaOperator
        ' Tools must be of the BMSTBSPT type and also have an ID in the dealer's quote tool IDs.
        crit = New BinaryOperator(QuoteTool.Fields.ToolType, New OperandValue(QuoteTool.ToolTypeEnum.BMSTBSPT), BinaryOperatorType.Equal)
        crit = crit.AddWith(New InOperator(QuoteTool.Fields.ID.PropertyName, _client.Dealer.GetQuoteToolIds), GroupOperatorType.And)
        ToolsAvailableToUser = New DevExpress.Xpo.XPCollection(Of QuoteTool)(_client.Session, crit)

        ' Sorting by Title fixes the order shown in the tool list.
        ToolsAvailableToUser.Sorting.Add(New DevExpress.Xpo.SortProperty(New DevExpress.Data.Filtering.OperandProperty("Title"), DevExpress.Xpo.DB.SortingDirection.Ascending))

        WizardControl1.Hide()

    End Sub

    Private Sub gvView_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvView.RowCellStyle
        If gvView.IsDataRow(e.RowHandle) Then
            ' Grid rows are server clients; archived ones are drawn in italics.
            Dim viewRow = TryCast(gvView.GetRow(e.RowHandle), Tbspt.Client)
            If viewRow IsNot Nothing Then
                If viewRow.Archived Then
                    e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Italic
                End If
            End If
        End If
    End Sub

    Private Sub lstAvailable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAvailable.SelectedIndexChanged
        ' Choosing a different tool sets the choice back to a new customer.
        optNew.Checked = True
    End Sub

    Private Sub lstLinked_DrawItem(sender As Object, e As ListBoxDrawItemEventArgs) Handles lstLinked.DrawItem

        ' A linked tool outside the user's available tools is drawn greyed, using the skin's
        ' disabled text colour or the system grey if the skin has none.
        If Not ToolsAvailableToUser.Any(Function(o As QuoteTool) (o.ID = CType(e.Item, EntityTBSPTLink).Tool.ID)) Then
            Dim col As SkinElement = CommonSkins.GetSkin(lstLinked.LookAndFeel)(CommonColors.DisabledText)
            If col IsNot Nothing Then
                e.Appearance.ForeColor = col.Color.ForeColor
            Else
                e.Appearance.ForeColor = System.Drawing.SystemColors.GrayText
            End If
        End If

    End Sub

    Private Sub lstLinked_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLinked.SelectedIndexChanged
        ' Remove can be used only while a link is selected.
        Me.btnList.Buttons("Remove").Properties.Enabled = (lstLinked.SelectedItem IsNot Nothing)
    End Sub

    Private Sub optSelect_CheckedChanged(sender As Object, e As EventArgs) Handles optSelect.CheckedChanged

        ' The client grid and the inactive checkbox are only visible for the existing-customer
        ' choice.
        gcClient.Visible = optSelect.Checked
        chkShowInactive.Visible = optSelect.Checked
        If optSelect.Checked Then

            Dim t As QuoteTool = TryCast(lstAvailable.SelectedItem, QuoteTool)
            If t IsNot Nothing Then

                Using New WaitHelper

                    ' The archived filter is applied before the grid is filled with the chosen
                    ' tool's clients.
                    UpdateFilters()

                    gcClient.DataSource = TBSPTServer.GetClients(t.FolderLocation, "", 0)

                End Using

            End If

        End If

    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.Close()
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit1.EditValueChanged

    End Sub

    Private Sub TextEdit1_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TextEdit1.EditValueChanging
        ' A new value that is not a string becomes Nothing and is handled like empty text, which
        ' clears the filter.
        Dim v As String = TryCast(e.NewValue, String)

        If String.IsNullOrEmpty(v) Then
            ToolsAvailableToUser.Filter = Nothing
            lstAvailable.DataSource = ToolsAvailableToUser.Where(Function(o As QuoteTool) (Not _client.TBSPTLinks.Any(Function(l As EntityTBSPTLink) l.Tool.ID = o.ID))).ToList()
        Else
            ' The Contains filter on Title narrows the collection; either way, tools already
            ' linked to the client are left out of the list.
            ToolsAvailableToUser.Filter = New FunctionOperator(FunctionOperatorType.Contains, New CriteriaOperator() {QuoteTool.Fields.Title, New OperandValue(v)})
            lstAvailable.DataSource = ToolsAvailableToUser.Where(Function(o As QuoteTool) (Not _client.TBSPTLinks.Any(Function(l As EntityTBSPTLink) l.Tool.ID = o.ID))).ToList()
        End If
    End Sub

    Private Sub UpdateFilters()

        ' With inactive shown, the grid is not filtered at all; otherwise only rows with Archived
        ' = False stay.
        If chkShowInactive.Checked Then
            ' remove the filter
            gvView.ActiveFilterCriteria = Nothing
            Exit Sub
        End If

        Dim crit As CriteriaOperator
        crit = New BinaryOperator(New OperandProperty("Archived"), New OperandValue(False), BinaryOperatorType.Equal)
        gvView.ActiveFilterCriteria = crit

    End Sub

    Private Sub WizardControl1_CancelClick(sender As Object, e As CancelEventArgs) Handles WizardControl1.CancelClick
        ' Cancelling the event stops the wizard's default cancel handling and just shows the link
        ' list again.
        e.Cancel = True
        LayoutControl1.Show()
        WizardControl1.Hide()
    End Sub

    Private Sub WizardControl1_FinishClick(sender As Object, e As CancelEventArgs) Handles WizardControl1.FinishClick
        LayoutControl1.Show()
        WizardControl1.Hide()

        Using New WaitHelper

            ' The link is created in the client's session and added to the client before its tool
            ' is set.
            Dim newLink As New EntityTBSPTLink(_client.Session)

            _client.TBSPTLinks.Add(newLink)
            newLink.Tool = CType(lstAvailable.SelectedItem, QuoteTool)

            If optNew.Checked Then

                ' For a new customer, the ID comes back from UpdateClient, which is sent a client
                ' built from this link.
                newLink.CustomerId = TBSPTServer.UpdateClient(newLink.Tool.FolderLocation, Tbspt.Client.FromEntityLink(newLink), 0)
                _client.Session.CommitChanges()

            Else

                If chkIsSite.Checked Then

                    ' get ID from head client
                    newLink.CustomerId = headEntity.TBSPTLinks.First(Function(l As EntityTBSPTLink) l.Tool.ID = newLink.Tool.ID).CustomerId
                    newLink.IsSite = True
                    _client.Session.CommitChanges()
                Else

                    ' get ID from selected client
                    newLink.CustomerId = CType(gvView.GetFocusedRow, Tbspt.Client).ID
                    _client.Session.CommitChanges()

                End If

            End If

        End Using

        ' Cancelling stops the wizard's own finish handling; the form stays open on the link list.
        e.Cancel = True

    End Sub

    Private Sub WizardControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraWizard.WizardPageChangedEventArgs) Handles WizardControl1.SelectedPageChanged
        If e.Page Is pageSelect Then

            ' Each time the selection page opens, the list is rebuilt so that tools linked since
            ' the last visit are left out.
            Me.lstAvailable.DataSource = ToolsAvailableToUser.Where(Function(o As QuoteTool) (Not _client.TBSPTLinks.Any(Function(l As EntityTBSPTLink) l.Tool.ID = o.ID))).ToList()

        End If

    End Sub


    Private Sub WizardControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        ' Labels are filled only when moving onto the completion page.
        If e.Page IsNot pageComplete Then Exit Sub
        ' The confirmation names the client, the tool and the customer chosen on the earlier pages.
        lblBMSTradingName.Text = _client.TradingName
        lblToolName.Text = TryCast(lstAvailable.SelectedItem, QuoteTool)?.Title
        lblExistingCustomerTradingName.Text = TryCast(gvView.GetFocusedRow, Tbspt.Client)?.TradingName
        ' If the client has no parent entity, the site name label is left empty.
        lblSiteTradingName.Text = headEntity?.TradingName
        lblNewCustomer.Visible = optNew.Checked
        ' Only the labels for the chosen route are shown: new customer, existing customer or site.
        lblExistingCustomer.Visible = optSelect.Checked : lblExistingCustomerTradingName.Visible = optSelect.Checked
        lblSite.Visible = chkIsSite.Checked : lblSiteTradingName.Visible = chkIsSite.Checked
    End Sub
End Class
