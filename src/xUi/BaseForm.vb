' Base window for the application's forms. On construction it checks access and captures the
' constructing thread's synchronization context. It lazily creates a data session and, when the
' session is a UnitOfWork, routes that session's transaction events to an overridable hook. It
' tracks child forms and background tasks, and closing is refused while a child form's session is
' in a transaction or a child task is still running. A shared header-visibility setting is saved
' to the current user's settings and pushed to every open form through UpdateHeaderVisibility.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Actions
Imports Belnorex.Security
Imports Belnorex.Extensions
Imports Belnorex.xUtils
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.Utils.Svg
Imports Belnorex.Core.xUi
Imports Belnorex.Core.xUi.xUtils
Imports System.Threading
Imports System.Threading.Tasks

Namespace xUi
    ''' <remarks>This must be inherited by any form in pririVel</remarks>
    Partial Public Class BaseForm
        Inherits XtraForm
        Implements ISessionForm

        ''' <summary>
        ''' Setting Category to Dealer, Client, Job or Sale replaces the form's icons. Other and the
        ''' remaining values leave the existing icons as they are.
        ''' </summary>
        Public Enum FormCategory
            Other
            Dealer
            Sale
            Job
            Loan
            Client
            Announcement
            User
        End Enum


        Public Event ToolTipChanged(form As BaseForm)

        Public Sub New()
            MyBase.New()
            ' The access check runs before anything else. When it fails, Close is called and the
            ' constructor returns early, so Context stays Nothing and Category keeps its default.
            If Not IsAllowed() Then
                XtraMessageBox.Show("Your current login does not allow access to this resource. If you believe this is in error please contact your system administrator for assistance",
                    "No Access", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If
            Category = FormCategory.Other
            fContext = SynchronizationContext.Current
        End Sub
        ''' <summary>
        ''' Chains to the parameterless constructor so the access check and context capture happen
        ''' before AllowClose is set.
        ''' </summary>
        Public Sub New(inAllowClose As Boolean)
            Me.New()
            AllowClose = inAllowClose
        End Sub

        Friend _allowClose As Boolean
        Public Property AllowClose() As Boolean
            Get
                Return _allowClose
            End Get
            Set
                _allowClose = Value
            End Set
        End Property
        Dim _category As FormCategory
        Public Property Category As FormCategory
            Get
                Return _category
            End Get
            Set(value As FormCategory)
                _category = value

                ' Sale renders its SVG to a 16-pixel image and a multi-size icon. The other
                ' categories build the icon from separate 16, 24 and 32 pixel PNGs.
                If Me.Category = FormCategory.Dealer Then
                    Me.IconPNG = Resources.Images.Dealer16
                    Me.Icon = New IconEx(Resources.Images.Dealer16, Resources.Images.Dealer24, Resources.Images.Dealer32).ToIcon
                ElseIf Me.Category = FormCategory.Client Then
                    Me.IconPNG = Resources.Images.Client16
                    Me.Icon = New IconEx(Resources.Images.Client16, Resources.Images.Client24, Resources.Images.Client32).ToIcon
                ElseIf Me.Category = FormCategory.Job Then
                    Me.IconPNG = Resources.Images.Service16
                    Me.Icon = New IconEx(Resources.Images.Service16, Resources.Images.Service24, Resources.Images.Service32).ToIcon
                ElseIf Me.Category = FormCategory.Sale Then
                    Me.IconPNG = Resources.Images.SaleSvg.ToImage(16)
                    Me.Icon = Resources.Images.SaleSvg.ToIcon(CoreUiSvgExtensions.IconSizeEnum.All)
                End If
            End Set
        End Property
        Dim fChildForms As List(Of Form) = New List(Of Form)
        Public ReadOnly Property ChildForms() As IEnumerable(Of Form)
            Get
                Return fChildForms.AsEnumerable()
            End Get
        End Property
        ''' <summary>
        ''' The handler is declared before the lambda so the lambda can unhook itself. On close it
        ''' drops the child from the list, disposes the child unless disposal is already under way,
        ''' and removes the subscription, so no reference to the closed child remains.
        ''' </summary>
        Public Sub AddChildForm(Form As Form)
            fChildForms.Add(Form)
            Dim handler As FormClosedEventHandler
            handler = Sub(sender As Object, e As FormClosedEventArgs)
                          fChildForms.Remove(CType(sender, Form))
                          If Not CType(sender, Form).Disposing AndAlso Not CType(sender, Form).IsDisposed Then CType(sender, Form).Dispose()
                          RemoveHandler CType(sender, Form).FormClosed, handler
                      End Sub
            AddHandler Form.FormClosed, handler
        End Sub

        Protected BindingHandler As BindingHandler
        Protected ForceClose As Boolean
        Private _session As IBelnorexSession
        Public Property Session() As IBelnorexSession Implements ISessionForm.Session
            Get
                ' The getter creates a session on first read and calls OnSessionChanged only when
                ' creation actually returned one.
                If _session Is Nothing Then
                    _session = DataModule.CreateSession()
                    If _session IsNot Nothing Then OnSessionChanged()
                End If
                Return _session
            End Get
            Set
                ' The old UnitOfWork's transaction handlers are removed before replacement, so a
                ' discarded session no longer calls back into this form.
                If TypeOf _session Is UnitOfWork Then
                    RemoveHandler CType(_session, UnitOfWork).BeforeBeginTransaction, AddressOf SessionTransactionChanged
                    RemoveHandler CType(_session, UnitOfWork).AfterBeginTransaction, AddressOf SessionTransactionChanged
                    RemoveHandler CType(_session, UnitOfWork).AfterCommitTransaction, AddressOf SessionTransactionChanged
                End If
                _session = value
                OnSessionChanged()
            End Set
        End Property
        ''' <summary>
        ''' Wires the three transaction events to SessionTransactionChanged. An override that skips
        ''' the base call loses this wiring.
        ''' </summary>
        Protected Overridable Sub OnSessionChanged()

            If Session IsNot Nothing AndAlso TypeOf Session Is UnitOfWork Then
                AddHandler CType(Session, UnitOfWork).BeforeBeginTransaction, AddressOf SessionTransactionChanged
                AddHandler CType(Session, UnitOfWork).AfterBeginTransaction, AddressOf SessionTransactionChanged
                AddHandler CType(Session, UnitOfWork).AfterCommitTransaction, AddressOf SessionTransactionChanged
            End If
        End Sub
        ''' <summary>
        ''' Runs before a transaction begins, after it begins and after it commits. It is empty
        ''' here, so derived forms override it to react.
        ''' </summary>
        Protected Overridable Sub SessionTransactionChanged(sender As Object, e As DevExpress.Xpo.SessionManipulationEventArgs)

        End Sub

        Private _toolTip As String
        Public Property ToolTip() As String
            Get
                Return _toolTip
            End Get
            Set
                ' ToolTipChanged is raised on every assignment, including one that repeats the
                ' current value.
                _toolTip = Value
                RaiseEvent ToolTipChanged(Me)
            End Set
        End Property

        Private _isActivated As Boolean

        Private Sub BaseForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
            Me._isActivated = True

        End Sub

        Public ReadOnly Property IsActivated As Boolean
            Get
                Return Me._isActivated
            End Get
        End Property

        Private Sub BaseForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
            Me._isActivated = False


        End Sub



        ''' <summary>
        ''' FormClosing checks these tasks. Any task not yet completed blocks an ordinary close.
        ''' </summary>
        Public ChildTasks As New List(Of Task)
        Private Sub BaseForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        End Sub

        Private fFormSecurityItem As SecurityItem
        ''' <summary>
        ''' A separate flag records that GetFormSecurityItem has run, so a Nothing result is cached
        ''' too and the method runs at most once per form.
        ''' </summary>
        Private fFormSecurityItemRetrieved As Boolean
        Private Sub BaseForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            Dim hasTransactions As Boolean = False
            ' Reading Session on a child BaseForm may create that child's session if it has none
            ' yet.
            For Each Frm In Me.ChildForms
                If TypeOf Frm Is BaseForm AndAlso CType(Frm, BaseForm).Session.InTransaction = True Then
                    hasTransactions = True
                    Exit For
                End If
            Next
            If hasTransactions Then
                ' When any child is in a transaction, every child form's title is listed, not only
                ' the ones in a transaction. The close is then cancelled and AllowClose is
                ' cleared.
                Dim msg As String = String.Format("There are still items open that relate to this item, please close related items first before closing this{0}{1}", Environment.NewLine, Environment.NewLine)
                For Each frm In Me.ChildForms
                    msg &= String.Format("  * {0}{1}", frm.Text, Environment.NewLine)
                Next
                XtraMessageBox.Show(msg, "Cannot close", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Me.AllowClose = False
            Else
                Dim CancelClose As Boolean = False
                ' CancelClose becomes True if at least one task has not completed.
                ChildTasks.ForEach(Sub(tsk)
                                       If Not tsk.IsCompleted Then
                                           CancelClose = True
                                       End If
                                   End Sub)
                If CancelClose Then
                    ' With ForceClose the form is hidden and waits up to ten seconds for all
                    ' tasks. Close is called again if they all finish in time, or if the wait
                    ' throws (for example when a task faulted). After a timeout the form remains
                    ' hidden but open.
                    If ForceClose Then
                        Me.Hide()
                        Try
                            Dim x As Boolean = Task.WaitAll(ChildTasks.ToArray, TimeSpan.FromSeconds(10))
                            If x Then Me.Close()
                        Catch ex As Exception
                            Me.Close()
                        End Try
                    Else
                        ' Without ForceClose the user is asked to wait, and Exit Sub leaves the
                        ' child forms open.
                        XtraMessageBox.Show("There are still tasks being processed, please wait until the form is ready before closing it")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                Try
                    ' A copy is iterated because each child's FormClosed handler removes it from
                    ' fChildForms during the loop. Errors raised while closing children are
                    ' swallowed.
                    For Each Frm As Form In fChildForms.ToArray()
                        Frm.Close()
                    Next
                Catch ex As Exception

                End Try
            End If
        End Sub
        Private Sub BaseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' BindingHandler exists only after Load, so PostAllValues depends on the form having
            ' loaded.
            BindingHandler = New BindingHandler(Me)
            Me.UpdateHeaderVisibility()
        End Sub

        Private Sub BaseForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>
        ''' Toggles docking. Undocking remembers the current MDI parent, and docking restores that
        ''' remembered parent. The caption and glyph then describe the next action: after undocking
        ''' the button reads "Dock to Main Window".
        ''' </summary>
        Protected Sub DoDockUndockForm(ButtonItem As BarButtonItem)

            If Not Me.MdiParent Is Nothing Then
                MdiParentDetachedFrom = Me.MdiParent
                Me.MdiParent = Nothing
                ButtonItem.Caption = "Dock to Main Window"
                ButtonItem.Glyph = Resources.Images.Dock16
            Else
                Me.MdiParent = MdiParentDetachedFrom
                ButtonItem.Caption = "Undock from Main Window"
                ButtonItem.Glyph = Resources.Images.Undock16
            End If
        End Sub

        Private fContext As SynchronizationContext
        Public ReadOnly Property Context As SynchronizationContext
            Get
                Return fContext
            End Get
        End Property


        Public ReadOnly Property FormSecurityItem As SecurityItem
            Get
                If Not fFormSecurityItemRetrieved Then
                    fFormSecurityItem = GetFormSecurityItem()
                    fFormSecurityItemRetrieved = True
                End If
                Return fFormSecurityItem
            End Get
        End Property
        Public Overridable Function GetFormSecurityItem() As SecurityItem
            Return Nothing
        End Function

        Public OpenActions As New FormActionCollection


        Public Sub PostAllValues()
            Me.BindingHandler.PostAllValues()
        End Sub
        ''' <summary>
        ''' These lookup overloads take an editor and pass its Properties on. The repository-item
        ''' overloads hand every argument to LookupEditSetupProvider, with False as the final
        ''' argument.
        ''' </summary>
        Public Sub SetupLookupEditAsync(Of T)(ByVal LookupEdit As DevExpress.XtraEditors.LookUpEdit, Optional ByVal Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ByVal ShowInactive As Boolean = False, Optional ByVal ShowClear As Boolean = False, Optional BypassCache As Boolean = False)
            SetupLookupEditAsync(Of T)(LookupEdit.Properties, Criteria, ShowInactive, ShowClear, BypassCache)
        End Sub

        Public Sub SetupLookupEditAsync(Of T)(ByVal LookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, Optional ByVal Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ByVal ShowInactive As Boolean = False, Optional ByVal ShowClear As Boolean = False, Optional BypassCache As Boolean = False)
            LookupEditSetupProvider.SetupLookupEditAsync(Of T)(LookupEdit, Criteria, ShowInactive, ShowClear, BypassCache, False)
        End Sub

        Public Sub SetupLookupEditAsync(DataType As Type, ByVal LookupEdit As DevExpress.XtraEditors.LookUpEdit, Optional ByVal Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ByVal ShowInactive As Boolean = False, Optional ByVal ShowClear As Boolean = False, Optional BypassCache As Boolean = False)
            Me.SetupLookupEditAsync(DataType, LookupEdit.Properties, Criteria, ShowInactive, ShowClear, BypassCache)
        End Sub

        Public Sub SetupLookupEditAsync(DataType As Type, ByVal LookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, Optional ByVal Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ByVal ShowInactive As Boolean = False, Optional ByVal ShowClear As Boolean = False, Optional BypassCache As Boolean = False)
            LookupEditSetupProvider.SetupLookupEditAsync(DataType, LookupEdit, Criteria, ShowInactive, ShowClear, BypassCache, False)
        End Sub

        ''' <summary>
        ''' Both list box overloads delegate to EditorDatasourceCacheModule, which fills the control
        ''' for the given data type.
        ''' </summary>
        Public Sub SetupListBox(DataType As Type, ListEdit As DevExpress.XtraEditors.ListBoxControl)
            EditorDatasourceCacheModule.SetupListBox(DataType, ListEdit)
        End Sub
        Public Sub SetupListBox(DataType As Type, ListEdit As DevExpress.XtraEditors.CheckedListBoxControl)
            EditorDatasourceCacheModule.SetupListBox(DataType, ListEdit)
        End Sub

        ''' <summary>
        ''' The caller-info attributes capture the original caller's member, line and file. These
        ''' values are passed on explicitly when marshalling, so the report names the real origin
        ''' rather than this method.
        ''' </summary>
        Protected Sub ErrorOccurred(message As String,
                          ex As Exception,
                   <Runtime.CompilerServices.CallerMemberName> Optional memberName As String = "NA",
                  <Runtime.CompilerServices.CallerLineNumber> Optional lineNumber As Integer = -1,
                  <Runtime.CompilerServices.CallerFilePath> Optional file As String = "NA")

            ' Invoke runs the report synchronously on the form's thread, so the caller waits until
            ' logging is done.
            If Me.InvokeRequired Then
                Me.Invoke(Sub() ErrorOccurred(message, ex, memberName, lineNumber, file))
            Else
                Logging.BmsErrorReport.Report(ex, message, memberName, lineNumber, file)
            End If

        End Sub

        Public Function GetDocumentManager() As DocumentManager
            Dim docMan As DocumentManager = DocumentManager.FromControl(Me)
            If docMan Is Nothing Then Return Nothing
            Return docMan
        End Function

        ''' <summary>
        ''' Returns Nothing when the form is not hosted by a DocumentManager.
        ''' </summary>
        Public Function GetDocument() As BaseDocument
            Dim docMan As DocumentManager = GetDocumentManager()
            If docMan Is Nothing Then Return Nothing
            Return docMan.GetDocument(Me)
        End Function

        Private MdiParentDetachedFrom As Form

        ''' <summary>
        ''' Shared by all forms. One assignment affects every open BaseForm.
        ''' </summary>
        Private Shared fShowHeader As Boolean

        Private Shared HeaderSet As Boolean

        ''' <summary>
        ''' For example, startup assigns True from the saved setting: it is stored and HeaderSet
        ''' becomes True, but nothing is saved. Assigning False later saves the setting and
        ''' refreshes every open form. Assigning the current value does nothing beyond marking
        ''' HeaderSet.
        ''' </summary>
        Public Shared Property ShowHeader() As Boolean
            Get
                Return fShowHeader
            End Get
            Set(ByVal value As Boolean)
                ' The first assignment (the saved setting at start) is only recorded, even when unchanged.
                If value <> fShowHeader Then
                    fShowHeader = value
                    ' Later changes are saved to the current user's settings in a short-lived session.
                    If HeaderSet Then
                        Dim ses As IBelnorexSession = DataModule.CreateSession()
                        If ses IsNot Nothing Then
                            ' The value just stored is written through the freshly created
                            ' session's current user and committed before that session is
                            ' disposed.
                            ses.GetCurrentUser.Settings.ShowHeader = ShowHeader
                            ses.CommitChanges()
                            CType(ses, IDisposable).Dispose()
                        End If
                    End If

                    ' Open forms are refreshed only when a default form handler is registered.
                    ' Non-BaseForm windows in its list are skipped.
                    If DefaultFormHandler.Handler IsNot Nothing Then
                        For Each frm In DefaultFormHandler.Handler.OpenForms

                            If TypeOf frm Is BaseForm Then CType(frm, BaseForm).UpdateHeaderVisibility()
                        Next
                    End If
                End If
                HeaderSet = True
            End Set
        End Property

        Private _iconPNG As System.Drawing.Image
        Public Property IconPNG As Image
            Get
                Return _iconPNG
            End Get
            Set
                _iconPNG = Value
            End Set
        End Property
        Private fIconSvg As SvgImage
        Public Property IconSvg() As SvgImage
            Get
                Return fIconSvg
            End Get
            Set
                fIconSvg = Value
                RefreshIconSvg()
            End Set
        End Property
        ''' <summary>
        ''' Only images already present are regenerated from the SVG. A form with no PNG or no Icon
        ''' stays without one, and with no SVG nothing changes.
        ''' </summary>
        Public Sub RefreshIconSvg()
            If IconSvg Is Nothing Then Exit Sub
            If IconPNG IsNot Nothing Then IconPNG = IconSvg.ToImage(16)
            If Me.Icon IsNot Nothing Then Me.Icon = IconSvg.ToIcon(CoreUiSvgExtensions.IconSizeEnum.All)
        End Sub
        ''' <summary>
        ''' Hook called from Load and whenever ShowHeader changes. It is empty here, so derived
        ''' forms decide what the header is.
        ''' </summary>
        Public Overridable Sub UpdateHeaderVisibility()

        End Sub


        ''' <summary>
        ''' Only BarSubItem is handled. It repeatedly takes the first link, disposes that link's
        ''' item and removes the link until none remain. Index 0 is always used because the
        ''' collection shrinks each pass. Other item types are left untouched.
        ''' </summary>
        Public Sub RemoveBarItemLinks(item As BarItem)
            If TypeOf item Is BarSubItem Then
                Dim sub_item As BarSubItem = CType(item, BarSubItem)
                Do Until sub_item.ItemLinks.Count = 0
                    Dim link As BarItemLink = sub_item.ItemLinks(0)
                    link.Item.Dispose()
                    sub_item.RemoveLink(link)
                Loop
            End If
        End Sub

    End Class
End Namespace
