Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.xUi

''' <summary>The seed data in a fresh data file, the program's form handler registered and an admin signed in.</summary>
Public MustInherit Class JobTestBase
    Inherits DataTestBase

    Protected ReadOnly Handler As New FormHandler

    Protected Sub New()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    ''' <summary>
    ''' Runs the body on a new UI thread whose awaits and posted callbacks come back to it: Mono's
    ''' WinForms context, which controls install as they are built, posts to the first UI thread
    ''' of the process, which an earlier test has ended.
    ''' </summary>
    Protected Shared Sub RunUi(body As Action)
        RunSta(Sub()
                   WindowsFormsSynchronizationContext.AutoInstall = False
                   Dim host As New Control
                   host.CreateControl()
                   SynchronizationContext.SetSynchronizationContext(New ThreadContext(host))
                   Try
                       body()
                   Finally
                       WindowsFormsSynchronizationContext.AutoInstall = True
                       host.Dispose()
                   End Try
               End Sub)
    End Sub

    Private Class ThreadContext
        Inherits SynchronizationContext
        Private ReadOnly fHost As Control
        Public Sub New(host As Control)
            fHost = host
        End Sub
        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            fHost.BeginInvoke(d, state)
        End Sub
        Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
            fHost.Invoke(d, state)
        End Sub
        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

    ''' <summary>Enter pressed in the grid, as the grid hands it to the program's key handlers.</summary>
    Protected Shared Sub PressEnter(grid As DevExpress.XtraGrid.GridControl)
        grid.GetType.GetMethod("RaiseProcessGridKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Opens the record through the handler and returns its form once the record is loaded.</summary>
    Protected Function OpenDetail(Of T As Data.Objects.BaseObject)(id As Integer) As BaseDetailForm
        Dim f = DirectCast(Handler.OpenDetailForm(Of T)(id), BaseDetailForm)
        WaitFor(Function() f.DetailItem IsNot Nothing)
        Return f
    End Function

    ''' <summary>Clicks the tab page with this caption, as a user does to see its grid.</summary>
    Protected Shared Sub ShowPage(f As BaseDetailForm, caption As String)
        Dim tabs = f.LayoutControlTabGroup
        tabs.SelectedTabPage = tabs.TabPages.Cast(Of DevExpress.XtraLayout.LayoutGroup).First(Function(p) p.Text = caption)
        Application.DoEvents()
    End Sub

    ''' <summary>The sale's vendor service grid, its Services page shown as a user opens it.</summary>
    Protected Shared Function ShowServices(f As BaseDetailForm) As BelnorexGridVendorService
        ShowPage(f, "Services")
        Return FindControl(Of BelnorexGridVendorService)(f, "BelnorexGridVendorService")
    End Function

    ''' <summary>Clicks the services grid's add button and returns the panel it opens.</summary>
    Protected Shared Function OpenAddPanel(Of T As Control)(grid As BelnorexGridVendorService, button As String) As T
        Member(Of DevExpress.XtraBars.BarItem)(grid, button).PerformClick()
        Return Descendants(Of T).Single
    End Function

    ''' <summary>The rows the lookup lists, -1 while it has no list.</summary>
    Protected Shared Function Rows(edit As DevExpress.XtraEditors.LookUpEditBase) As Integer
        Return If(TryCast(edit.Properties.DataSource, IList)?.Count, -1)
    End Function

    Protected Sub CloseAll()
        UiRunner.CloseAll(Handler)
    End Sub
End Class
