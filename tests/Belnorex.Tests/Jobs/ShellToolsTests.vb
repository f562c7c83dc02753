Imports System.Reflection
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Diag
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>The pricing-tool desktop, the remote-site test and the quote tools, opened from the main window's menu on the seed data.</summary>
Public Class ShellToolsTests
    Inherits DataTestBase

    ''' <summary>
    ''' Each test gets its own handler. It is registered as the default in the constructor, so
    ''' windows opened from the menu are tracked where Open and CloseAll look for them.
    ''' </summary>
    Private ReadOnly Handler As New FormHandler

    Public Sub New()
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    ''' <summary>Clicks the main window's menu item with this caption and returns the window it opened.</summary>
    Private Function Open(Of T As Control)(caption As String) As T
        ' The main window exists only to reach its menu. It is disposed after the click, while the
        ' window it opened stays with the handler.
        Using main As New frmMain
            Dim item = Member(Of DevExpress.XtraBars.BarManager)(main, "barManager").Items.First(Function(i) i.Caption = caption)
            item.PerformClick()
        End Using
        ' Controls.OfType looks at direct children only, so T must sit directly on the last opened
        ' window.
        Return Handler.OpenForms.Last().Controls.OfType(Of T)().Single()
    End Function

    Private Sub CloseAll()
        ' ToList takes a snapshot first, because closing a form can change OpenForms during the
        ' loop.
        For Each f In Handler.OpenForms.ToList
            f.Close()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' J40 aims the remote desktop at a local listener, and the password prompt is confirmed
    ''' automatically. After 1024 is picked and Connect is pressed, the screen shows the connecting
    ''' text. It must then end with "1024 x 768", and Disconnect must show the disconnected text.
    ''' The Finally block stops the server and closes the windows even when an assertion fails.
    ''' </summary>
    <Fact>
    Public Sub J40_TheDesktopConnectsInThePickedResolutionAndDisconnects()
        RunSta(Sub()
                   Dim server As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
                   server.Start()
                   Try
                       WhenShown(Of PasswordBox)(Sub(p) FindControl(Of SimpleButton)(p, "btnOK").PerformClick())
                       Dim rdp = Open(Of RDPClient8)("Pricing Tool Remote Desktop")
                       Dim window = rdp.FindForm()
                       Dim screen = Member(Of Control)(rdp, "MSRDP")
                       rdp.Server = $"localhost:{DirectCast(server.LocalEndpoint, System.Net.IPEndPoint).Port}"
                       Dim sizes = DirectCast(window.Controls.Find("Resolution", True).Single(), ComboBox)
                       sizes.SelectedItem = rdp.ResolutionsAvailable.First(Function(r) r.Width = 1024)
                       DirectCast(window.Controls.Find("Connect", True).Single(), Button).PerformClick()
                       Assert.Equal("Connecting to pricing tool server...", screen.Text)
                       WaitFor(Function() screen.Text.EndsWith("1024 x 768"))
                       DirectCast(window.Controls.Find("Disconnect", True).Single(), Button).PerformClick()
                       Assert.Equal("Disconnected from pricing tool server", screen.Text)
                   Finally
                       server.Stop()
                       CloseAll()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' J41 waits for Test Again to be enabled, then compares each row's fore colour with its
    ''' status. Success is green (51, 153, 0), Error is red and Skipped is dark gray. Pressing Test
    ''' Again must replace the row objects. Copy must put a log naming the tests on the clipboard,
    ''' and its message box is closed with OK.
    ''' </summary>
    <Fact>
    Public Sub J41_RowsAreColouredByResultTestAgainRerunsAndTheLogIsCopied()
        RunSta(Sub()
                   Dim diag = Open(Of RemoteServerDiagControl)("Remote Site Test")
                   Dim again = Member(Of DevExpress.XtraBars.BarItem)(diag, "btnTest")
                   WaitFor(Function() again.Enabled)
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(diag, "grdvDiag")
                   Dim colours As New Dictionary(Of TestBase.eStatus, Color) From {
                       {TestBase.eStatus.Success, Color.FromArgb(51, 153, 0)}, {TestBase.eStatus.Error, Color.FromArgb(255, 0, 0)}, {TestBase.eStatus.Skipped, Color.DarkGray}}
                   Dim appearance = view.GetType.GetMethod("GetRowAppearance", BindingFlags.Instance Or BindingFlags.NonPublic)
                   For i = 0 To view.RowCount - 1
                       Dim t = DirectCast(view.GetRow(i), TestBase)
                       ' Colours are compared by ToArgb, because Color equality also compares
                       ' names, and DarkGray never equals an unnamed colour with the same ARGB.
                       Assert.Equal(colours(t.Status).ToArgb, DirectCast(appearance.Invoke(view, {i, i}), DevExpress.Utils.AppearanceObject).ForeColor.ToArgb)
                   Next
                   Dim first = DirectCast(view.GetRow(0), TestBase)
                   again.PerformClick()
                   WaitFor(Function() again.Enabled AndAlso view.RowCount = 3)
                   ' NotSame requires the rerun to build new test objects rather than reuse the
                   ' old ones.
                   Assert.NotSame(first, view.GetRow(0))
                   Clipboard.Clear()
                   WhenShown(Of XtraMessageBoxForm)(Sub(m) m.DialogResult = DialogResult.OK)
                   Member(Of DevExpress.XtraBars.BarItem)(diag, "btnCopy").PerformClick()
                   Dim log = Clipboard.GetText()
                   Assert.Contains("Resolve server name", log)
                   Assert.Contains("Connect to proxy", log)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' J42 shows one tool, TBSPT Telstra, on opening. Switching the tool type to Folder empties the
    ''' list, and switching to BMSTBSPT brings back one entry. The counts are read straight after
    ''' each change, so the list must refill without waiting.
    ''' </summary>
    <Fact>
    Public Sub J42_QuoteToolsAreListedForThePickedToolType()
        RunSta(Sub()
                   Dim tools = Open(Of SecurityUserQuoteTool)("User Quote Tools")
                   Dim list = Member(Of CheckedListBoxControl)(tools, "CheckedListBoxControl1")
                   Dim toolType = Member(Of LookUpEdit)(tools, "LookUpEdit1")
                   Assert.Equal({"TBSPT Telstra"}, Enumerable.Range(0, list.ItemCount).Select(Function(i) list.GetItemText(i)))
                   toolType.EditValue = QuoteTool.ToolTypeEnum.Folder
                   Assert.Equal(0, list.ItemCount)
                   toolType.EditValue = QuoteTool.ToolTypeEnum.BMSTBSPT
                   Assert.Equal(1, list.ItemCount)
                   CloseAll()
               End Sub)
    End Sub

End Class
