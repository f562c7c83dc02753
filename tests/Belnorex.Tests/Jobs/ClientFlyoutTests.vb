Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>J11: a client's site edited in the flyout inside a nested unit of work, as the vendor service grid edits it.</summary>
    Public Class ClientFlyoutTests
        Inherits JobTestBase

        Private Const HornsbySite = 44

        ''' <summary>
        ''' Searches depth-first for the first visible button-like control with exactly this text;
        ''' returns Nothing if there is none.
        ''' </summary>
        Private Shared Function FindByText(parent As Control, text As String) As IButtonControl
            For Each c As Control In parent.Controls
                If TypeOf c Is IButtonControl AndAlso c.Text = text AndAlso c.Visible Then Return DirectCast(c, IButtonControl)
                Dim inner = FindByText(c, text)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

        ''' <summary>Edits the trading name in the flyout, presses the button and commits or drops as the caller does.</summary>
        Private Shared Function EditInFlyout(button As String) As String
            Using s = DataModule.CreateSession()
                Dim host As New Form With {.Size = New Size(900, 700)}
                host.Show()
                ' The site is edited as a nested copy, so nothing reaches s until CommitChanges,
                ' and DropChanges discards the edit.
                Dim nested = s.BeginNestedUnitOfWork()
                Dim site = nested.GetNestedObject(s.GetObjectByKey(Of Entity)(HornsbySite))
                ' The flyout opens asynchronously and gives back a task whose result is the
                ' DialogResult.
                Dim result = BelnorexClientSimpleEdit.ShowFlyoutAsync(host, site, "Site", True, True, True, True, False, 4)
                ' Waits for the button to appear before typing, since the flyout is still coming
                ' up after the call returns.
                WaitFor(Function() FindByText(host, button) IsNot Nothing)
                FindControl(Of TextEdit)(host, "txtTradingName").EditValue = "Summit Builders - Hornsby depot"
                FindByText(host, button).PerformClick()
                WaitFor(Function() result.IsCompleted)
                ' Only OK carries the edit into s; Cancel, or any other result, drops it.
                If result.Result = DialogResult.OK Then nested.CommitChanges() Else nested.DropChanges()
                host.Dispose()
                ' Read from the outer session, so the name shows whether the nested edit reached
                ' it; nothing is saved to the database here.
                Return s.GetObjectByKey(Of Entity)(HornsbySite).TradingName
            End Using
        End Function

        <Fact>
        Public Sub SaveCommitsTheEditIntoTheCallersSession()
            RunUi(Sub() Assert.Equal("Summit Builders - Hornsby depot", EditInFlyout("Save")))
        End Sub

        <Fact>
        Public Sub CancelDropsTheEdit()
            RunUi(Sub() Assert.Equal("Summit Builders - Hornsby site", EditInFlyout("Cancel")))
        End Sub

        <Fact>
        Public Sub TheEditorShowsItsLookupsAndIsValidOnlyWithANameAndADealer()
            RunUi(Sub()
                      Using s = DataModule.CreateSession()
                          Dim editor As New BelnorexClientSimpleEdit With {.Dock = DockStyle.Fill}
                          Dim host As New Form With {.Size = New Size(800, 600)}
                          host.Controls.Add(editor)
                          host.Show()
                          editor.Client = s.GetObjectByKey(Of Entity)(42)
                          ' The lookups fill in after the client is set, so the test waits for
                          ' their text instead of checking at once.
                          WaitFor(Function() FindControl(Of LookUpEdit)(editor, "luDealer").Text = "Northside Communications")
                          WaitFor(Function() FindControl(Of LookUpEdit)(editor, "luCompanyType").Text = "Pty Ltd")
                          ' A new client starts with no name and no dealer, so the editor must
                          ' first report it as not valid.
                          Dim client As New Entity(s)
                          editor.Client = client
                          Assert.False(editor.IsValidated)
                          FindControl(Of TextEdit)(editor, "txtTradingName").EditValue = "New Client"
                          Assert.False(editor.IsValidated)
                          ' The dealer key set in the lookup is written through to the client's
                          ' Dealer, which is checked by name below.
                          FindControl(Of LookUpEdit)(editor, "luDealer").EditValue = 18
                          Assert.True(editor.IsValidated)
                          Assert.Equal("Belnorex Head Office", client.Dealer.TradingName)
                          host.Dispose()
                      End Using
                  End Sub)
        End Sub

    End Class

End Namespace
