Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>J71, J74, J75: the progress splash, the lookup plumbing and the reusable editors.</summary>
Public Class WidgetTests
    Inherits JobTestBase

    ''' <summary>Client 42's form on its Interest page, as a user opens it from the client list.</summary>
    Private Function OpenInterestPage() As BelnorexGridInterestLevels
        ' Each call opens a new form for the same seeded client, so every test below starts from
        ' the same saved lead source and interest level.
        Dim f = OpenDetail(Of Entity)(42)
        ShowPage(f, "Interest")
        ' FindControl searches nested controls and uses Single, so it throws unless exactly one
        ' control in the form has this name.
        Return FindControl(Of BelnorexGridInterestLevels)(f, "BelnorexGridInterestLevels")
    End Function

    <Fact>
    Public Sub J71_TheProgressSplashShowsTheShareOfItsMaxAndClosesWithTheBlock()
        ' These values are set on the STA thread, and RunSta joins that thread before the asserts
        ' below read them.
        Dim shown As Integer, status As String = Nothing
        RunSta(Sub()
                   ' The range runs from 0 to 200, so the test expects UpdateValue(100) to show as
                   ' 50, the percentage of the maximum: 100 / 200 × 100 = 50.
                   Using p As New BelnorexProgressForm(Nothing, "Import", "", "Starting", 0, 200)
                       p.UpdateValue(100)
                       p.UpdateStatus("Row 100 of 200")
                       ' The splash is read while the Using block is still open; after disposal
                       ' the default manager is expected to be gone.
                       Dim splash = DevExpress.XtraSplashScreen.SplashScreenManager.Default.SplashForm
                       ' OfType looks only at controls placed directly on the splash form, and
                       ' Single requires exactly one progress bar there.
                       shown = splash.Controls.OfType(Of ProgressBar).Single.Value
                       status = splash.Controls.OfType(Of DevExpress.XtraWaitForm.ProgressPanel).Single.Description
                   End Using
               End Sub)
        Assert.Equal(50, shown)
        Assert.Equal("Row 100 of 200", status)
        Assert.Null(DevExpress.XtraSplashScreen.SplashScreenManager.Default)
        ' This test never calls CloseAll, so it signs out directly, as CloseAll does at its end.
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub J74_TheInterestLevelLookupListsTheLevelsAndSetsTheRecordsKey()
        RunSta(Sub()
                   Dim grid = OpenInterestPage()
                   Dim level = FindControl(Of LookUpEdit)(grid, "luInterestLevel")
                   ' WaitFor pumps messages for up to 10 seconds, so Text is checked only after
                   ' the lookup has a data source.
                   WaitFor(Function() level.Properties.DataSource IsNot Nothing)
                   Assert.Equal("Warm", level.Text)
                   ' The editor is given the level's key. The test expects the first interest
                   ' record's level to change with it, so 58 must be the key of Hot.
                   level.EditValue = 58
                   Assert.Equal("Hot", grid.InterestLevelCollection(0).InterestLevel.Title)
                   ' The forms are closed inside the lambda because they were created on this STA
                   ' thread.
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J75_ALeadSourceIsPickedFromTheTreePopup()
        RunSta(Sub()
                   Dim grid = OpenInterestPage()
                   Dim source = FindControl(Of TreeListPopupEdit)(grid, "tlLeadSource")
                   Assert.Equal("Referral", source.Text)
                   ' The popup is opened first, as a user would open it, and its tree is then
                   ' searched within the popup control.
                   source.ShowPopup()
                   Dim popup = source.Properties.PopupControl
                   Dim tree = FindControl(Of DevExpress.XtraTreeList.TreeList)(popup, "fTreelist")
                   ' The node is found by key and focused, so the pick does not depend on where
                   ' the node sits in the tree.
                   tree.FocusedNode = tree.FindNodeByKeyID(62)
                   Dim buttons = FindControl(Of ButtonEdit)(popup, "buttons")
                   ' Clicking the popup's first button commits the focused node. Both the record
                   ' and the editor's text are then expected to read Website.
                   buttons.PerformClick(buttons.Properties.Buttons(0))
                   Assert.Equal("Website", grid.InterestLevelCollection(0).LeadSource.Title)
                   Assert.Equal("Website", source.Text)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J75_EnterOnALeadSourcePicksIt()
        RunSta(Sub()
                   Dim grid = OpenInterestPage()
                   Dim source = FindControl(Of TreeListPopupEdit)(grid, "tlLeadSource")
                   source.ShowPopup()
                   Dim tree = FindControl(Of DevExpress.XtraTreeList.TreeList)(source.Properties.PopupControl, "fTreelist")
                   tree.FocusedNode = tree.FindNodeByKeyID(62)
                   ' OnKeyDown is not public, so Invoke reaches it by reflection; Enter alone,
                   ' without any button, must commit node 62.
                   Invoke(tree, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   Assert.Equal("Website", grid.InterestLevelCollection(0).LeadSource.Title)
                   CloseAll()
               End Sub)
    End Sub
End Class
