' Hosts the shared machinery of a detail form that edits one BaseObject loaded by key or newly
' created. Init prepares the header and warning panels and the inactivity limits. Assigning
' DetailItem wires the item's and session's events to forwarding handlers, which re-raise them as
' form events and refresh LastTouched. LastTouched, IdleTime and the Current*Time properties
' supply the inactivity figures, and two timers poll the record status and remind the user about
' unsaved changes. The file also restores saved layouts and, through SetupReports, fills the
' report menu from a query that runs on a separate ReportSession.
Imports DevExpress.XtraEditors.ViewInfo
Imports Belnorex.Actions
Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Net
Imports Belnorex.Security
Imports Belnorex.Resources
Imports Belnorex.xUi.Admin.ChangeLog
Imports Belnorex.xUi.Admin.Notifications
Imports Belnorex.xUi.Enumerations
Imports Belnorex.xUi.Helpers
Imports Belnorex.xUi.Setting
Imports DevExpress.XtraBars
Imports Belnorex.Diag
Imports Belnorex.xUi.Admin.Reports
Imports DevExpress.XtraLayout
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.Xpo

Namespace xUi
    Partial Public Class BaseDetailForm
        Inherits BaseForm
        Implements IDetailForm

        ''' <summary>
        ''' Runs InitializeComponent first because every later step touches designer-created
        ''' controls. The status panels start hidden, and the session-dependent setup is skipped in
        ''' the designer.
        ''' </summary>
        Private Sub Init(ID As Object, OpenActions As FormActionCollection)
            InitializeComponent()
            baselblInactivity.ImageOptions.SvgImage = Images.WarningSvg
            basepanelInactivity.Hide()
            ' Setting LastTouched also hides the inactivity panel, so idle time is measured from
            ' construction.
            LastTouched = Date.Now()
            basepanelAwaitingUsers.Hide()
            basepanelInactivity.Hide()
            basepanelReadOnly.Hide()
            basepanelSaleReady.Hide()

            If Not DesignMode Then
                AwaitingUsers = New AwaitingUsersResult

                ' The Tag of the awaiting button holds a Boolean flag that starts False.
                basebtnAwaiting.Tag = False

                ' Starts one day in the past rather than at the current time.
                LastLockCheck = Date.Now.AddDays(-1)
                loadStart = New Date?(Date.Now())

                DetailKey = ID
                If OpenActions IsNot Nothing Then Me.OpenActions = OpenActions
                ' A missing session or a stored setting of 0 both fall back to a default, so the
                ' closure time becomes 20 and the warning time becomes 10; any non-zero setting is
                ' used as stored.
                FileInactivityClosureTime = If(If(Session?.GetSetting().FileInactivityClosureTime, 0) = 0, 20, Session.GetSetting().FileInactivityClosureTime)
                FileInactivityWarningTime = If(If(Session?.GetSetting().FileInactivityWarningTime, 0) = 0, 10, Session.GetSetting().FileInactivityWarningTime)
                basepanelReadOnly.Visible = False
                ' Interval is in milliseconds, so the unsaved-changes reminder fires every 120000
                ' ms, that is every two minutes.
                basetmrSave.Interval = TimeSpan.FromMinutes(2).TotalMilliseconds()
                baseDetailUIViewerHeader.Text = String.Empty
                baseUIIDLabel.Text = String.Empty
                baseUITradingNameLabel.Text = String.Empty
                BaseUIContactNameLabel.Text = String.Empty
                BaseUIContactPhoneLabel.Text = String.Empty
                ' The form icon comes from the item type, not from the item, so it is available
                ' before DetailItem is assigned.
                IconSvg = ImageHelper.GetImageForType(DetailItemType, OverlayTypeEnum.None)
            End If
        End Sub

        Private Sub InternalItemModifiedStateChanged()
            RaiseEvent ItemModifiedStateChanged()
        End Sub

        Private Sub InternalItemPropertyChanged(sender As Object, e As DevExpress.Xpo.ObjectChangeEventArgs)
            RaiseEvent ItemPropertyChanged(sender, e)
        End Sub

        ''' <summary>
        ''' WasNew is captured when DetailItem is assigned. Seeing it true while the item is no
        ''' longer new means this is the first save of a created record. ItemCreated therefore fires
        ''' once, and clearing WasNew keeps later saves from raising it again.
        ''' </summary>
        Private Sub InternalItemSaved(obj As BaseObject)
            If WasNew And Not DetailItem.IsNew Then
                RaiseEvent ItemCreated()
                WasNew = False
                If TypeOf DetailItem Is IActivitiesObject Then
                    ' Existing items log the view activity when they are assigned. New items log
                    ' it here, once they have been stored.
                    DirectCast(DetailItem, IActivitiesObject).CreateUserViewActivity(Session.GetCurrentUser(), True)
                    ' The recent-items list for this type is reloaded without waiting, so the save
                    ' path is not blocked.
                    If DefaultFormHandler.Handler.RecentItemHandlers.ContainsKey(DetailItemType) Then DefaultFormHandler.Handler.RecentItemHandlers(DetailItemType).ReloadRecentItems.DoNotAwait()
                End If
            End If


            ' ItemSaved is raised on every save, including the first one after ItemCreated.
            RaiseEvent ItemSaved()
        End Sub

        Private Sub InternalLastModifiedOn(sender As Object, e As EventArgs)
            ' Any modification in the session counts as user activity, and assigning LastTouched
            ' also hides the inactivity panel.
            LastTouched = Session.LastModifiedOn
        End Sub

        ''' <summary>
        ''' Walks the control tree depth first and returns True at the first BaseControl that
        ''' reports a modification. The children of a BaseControl are searched too. An empty
        ''' collection gives False.
        ''' </summary>
        Private Function IsChildControlsModified(Controls As System.Collections.IEnumerable) As Boolean
            For Each fctrl As Control In Controls
                If TypeOf fctrl Is BaseControl Then
                    If DirectCast(fctrl, BaseControl).IsModified Then Return True
                End If
                If fctrl.Controls IsNot Nothing Then
                    If IsChildControlsModified(fctrl.Controls) Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        Private Function IsReadyToSave() As Boolean
            Return IsReadyToSave(Controls)
        End Function

        ''' <summary>
        ''' Mirrors IsChildControlsModified with the opposite default. It returns False at the first
        ''' BaseControl that is not ready, and True when none objects, including for an empty tree.
        ''' </summary>
        Private Function IsReadyToSave(controls As System.Collections.IEnumerable) As Boolean
            For Each fctrl As Control In controls
                If TypeOf fctrl Is BaseControl Then
                    If Not DirectCast(fctrl, BaseControl).IsReadyToSave Then Return False
                End If
                If fctrl.Controls IsNot Nothing Then
                    If Not IsReadyToSave(fctrl.Controls) Then Return False
                End If
            Next
            Return True
        End Function

        Private Sub lblAwaitingUsers_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles baselblAwaitingUsers.MouseMove
            Dim vi As LabelControlViewInfo = DirectCast(baselblAwaitingUsers.GetViewInfo(), LabelControlViewInfo)
            ' The label's link layout is reached through the non-public StringInfo property by
            ' reflection. The cursor position is then converted to label coordinates to find the
            ' link block under it, which is Nothing when no link is there.
            Dim strBlock As DevExpress.Utils.Text.Internal.StringBlock = DirectCast(GetType(LabelControlViewInfo).GetProperty("StringInfo", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(vi, Nothing), DevExpress.Utils.Text.StringInfo).GetLinkByPoint(baselblAwaitingUsers.PointToClient(Control.MousePosition))
            ' The hint is shown only when the cursor moves onto a different link, so moving within
            ' one link does not show it again on every mouse move.
            If strBlock IsNot Nothing AndAlso CurrentLinkTooltipShown IsNot strBlock Then basetipController.DefaultController.ShowHint(strBlock.Link, MousePosition)
            ' Storing Nothing when the cursor is off any link lets the same link show its hint
            ' again when the cursor returns.
            CurrentLinkTooltipShown = strBlock
        End Sub

        Private Sub lblInactivity_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles baselblInactivity.MouseHover
        End Sub

        Private Sub mnuHeaderVisible_CheckedChanged(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles basemnuHeaderVisible.CheckedChanged
            ' Ignored while the form initialises, so loading the check state does not write the
            ' setting back.
            If IsInitializing Then Exit Sub
            ' The setting is written only when it differs from the check state.
            If BaseForm.ShowHeader <> basemnuHeaderVisible.Checked Then
                BaseForm.ShowHeader = basemnuHeaderVisible.Checked
            End If
        End Sub

        Private Sub RestoreLayout(ByVal view As UICustomisation)
            If view IsNot Nothing Then
                ' A Nothing customisation leaves the current layout untouched.
                RestoreLayout(view.Data)
            End If
        End Sub

        Private Sub RestoreLayout(ByVal layoutxml As String)
            ' The XML is loaded into the detail view info, and its LayoutInfo part is what the
            ' layout control receives as a stream.
            Dim detailViewInfo = GetDetailViewInfo()
            detailViewInfo.LoadXml(layoutxml)
            Using memStream = detailViewInfo.LayoutInfo.AsStream()
                LayoutControl.RestoreLayoutFromStream(memStream)
            End Using
        End Sub

        Private Sub tmrCheck_Tick(bom As Object, ByVal e As EventArgs) Handles basetmrCheck.Tick
            If DetailItem Is Nothing Then Exit Sub
            ' The status update is started without awaiting, so the timer tick returns at once.
            UpdateRecordStatus(False).DoNotAwait()
        End Sub

        Private Sub tmrSave_Tick(bom As Object, ByVal e As EventArgs) Handles basetmrSave.Tick
            ' The timer stops itself once there is no item or the form is disposed, so it needs no
            ' outside cleanup.
            If DetailItem Is Nothing OrElse IsDisposed Then
                basetmrSave.Stop()
                Return
            End If
            ' The alert repeats on every two-minute tick for as long as the item stays modified.
            ' The "save" value is the tag handed to the alert.
            If DetailItem.IsModified And Not IsDisposed Then
                basealertMain.Show(Me, "BMS Notification",
                                   $"<b>{Text} - Unsaved Changes</b><br><br>Please click here to save those changes", "Save",
                                   Images.SaveSvg.ToImage(32), "save")
            End If
        End Sub


        Private Sub ViewSaveAs_ItemClick(sender As Object, e As ItemClickEventArgs)
        End Sub

        ''' <summary>
        ''' Pairs a field name with a Boolean. The OperandProperty overload stores only that
        ''' operand's PropertyName, so both constructors produce the same shape.
        ''' </summary>
        Protected Class NoSPAMAction
            Public Sub New(ByVal Field As OperandProperty, ByVal Value As Boolean)
                FieldName = Field.PropertyName
                Me.Value = Value
            End Sub

            Public Sub New(ByVal Field As String, ByVal Value As Boolean)
                FieldName = Field
                Me.Value = Value
            End Sub

            Public Property FieldName As String
            Public Property Value As Boolean
        End Class


        Public Class UpdateHeaderArgs
            Public Sub New()

            End Sub

            Public Sub New(ShortPrefix As String, NormalPrefix As String, HeaderPrefix As String, ByVal Caption As String)
                Me.ShortPrefix = ShortPrefix
                Me.NormalPrefix = NormalPrefix
                Me.HeaderPrefix = HeaderPrefix
                Me.Caption = Caption
            End Sub

            Private _caption As String

            ''' <summary>
            ''' The getter shortens captions for display while the setter stores them unchanged.
            ''' Null or empty gives "(blank)". Anything over 20 characters keeps its first 17 and
            ''' adds "...", so a 25-character caption comes back as 20 characters. Exactly 20 is
            ''' returned whole.
            ''' </summary>
            Public Property Caption As String
                Get
                    If String.IsNullOrEmpty(_caption) Then Return "(blank)"
                    If _caption.Length > 20 Then Return $"{_caption.Substring(0, 17)}..."
                    Return _caption
                End Get
                Set(value As String)
                    _caption = value
                End Set
            End Property

            ''' <summary>
            ''' Returns the stored value without the shortening or the "(blank)" substitution, so it
            ''' can be Nothing.
            ''' </summary>
            Public ReadOnly Property CaptionFull As String
                Get
                    Return _caption
                End Get
            End Property

            Private _handled As Boolean

            Public Property Handled As Boolean
                Get
                    Return _handled
                End Get
                Set(value As Boolean)
                    _handled = value
                End Set
            End Property

            Private _headerPrefix As String

            Public Property HeaderPrefix As String
                Get
                    Return _headerPrefix
                End Get
                Set(value As String)
                    _headerPrefix = value
                End Set
            End Property

            Private _normalPrefix As String

            Public Property NormalPrefix As String
                Get
                    Return _normalPrefix
                End Get
                Set(value As String)
                    _normalPrefix = value
                End Set
            End Property


            Private _shortPrefix As String

            Public Property ShortPrefix As String
                Get
                    Return _shortPrefix
                End Get
                Set(value As String)
                    _shortPrefix = value
                End Set
            End Property
        End Class

        Public Property AccessSecurityGroup As AccessSecurityGroup Implements IDetailForm.AccessSecurityGroup
            Get
                ' An explicitly assigned group wins. Otherwise the group comes from the security
                ' structure entry for DetailItemType, and it is Nothing when no entry is found.
                Return If(fAccessSecurityGroup, SecuritySystem.Structure.FindForType(Of ISecurityAccess)(DetailItemType)?.Access)
            End Get
            Set(value As AccessSecurityGroup)
                fAccessSecurityGroup = value
            End Set
        End Property

        Public Property AutoSaveChangesOnClose As Boolean Implements IDetailForm.AutoSaveChangesOnClose
            Get
                Return fAutoSaveChangesOnClose
            End Get
            Set(value As Boolean)
                fAutoSaveChangesOnClose = value
            End Set
        End Property

        Public ReadOnly Property AwaitingUsersCount As Integer
            Get
                ' Gives 0 when no AwaitingUsers result is held.
                Return If(AwaitingUsers?.Users.Count, 0)
            End Get
        End Property

        Public ReadOnly Property BarManager As BarManager Implements IDetailForm.BarManager
            Get
                Return basebarManager
            End Get
        End Property

        Public ReadOnly Property BoundFields As List(Of String)
            Get
                ' Created on first read, so callers can add to it without a null check.
                ' GetDetailItem prefetches these fields.
                If fBoundFields Is Nothing Then fBoundFields = New List(Of String)
                Return fBoundFields
            End Get
        End Property


        Public ReadOnly Property CurrentFileInactivityClosureTime As Integer
            Get
                ' While other users are waiting, the limit shrinks to floor(time / 4) + 1. A
                ' closure time of 20 becomes 6, and a value of 3 or less becomes 1.
                Dim time = FileInactivityClosureTime
                If AwaitingUsersCount > 0 Then
                    time = CInt(Math.Floor(time / 4)) + 1
                End If

                Return time
            End Get
        End Property

        Public ReadOnly Property CurrentFileInactivityWarningTime As Integer
            Get
                ' The same reduction applies to the warning time, so a warning time of 10 becomes
                ' 3 while users are waiting.
                Dim time = FileInactivityWarningTime
                If AwaitingUsersCount > 0 Then
                    time = CInt(Math.Floor(time / 4)) + 1
                End If

                Return time
            End Get
        End Property

        Public Property CurrentUICustomisation As UICustomisation
            Get
                Return fCurrentUICustomisation
            End Get
            Set(value As UICustomisation)
                fCurrentUICustomisation = value
                If fCurrentUICustomisation IsNot Nothing Then
                    ' Stored data that lacks the view info type name is taken as a bare layout. It
                    ' is wrapped into the view info XML and saved back. That branch returns
                    ' without restoring the layout.
                    If Not fCurrentUICustomisation.Data.Contains(GetDetailViewInfo().GetType().Name) Then
                        Dim detailViewInfo = GetDetailViewInfo()
                        detailViewInfo.LayoutInfo = fCurrentUICustomisation.Data
                        fCurrentUICustomisation.Data = detailViewInfo.GetXml()
                        fCurrentUICustomisation.Save(True, False, False)
                        Return
                    End If
                    ' Data already in the wrapped format is applied to the layout control straight
                    ' away.
                    RestoreLayout(fCurrentUICustomisation.Data)
                End If
            End Set
        End Property

        Public Property DetailItem As BaseObject Implements IDetailForm.DetailItem
            Get
                Return fDetailItem
            End Get
            Set(value As BaseObject)
                ' Handlers are detached from the outgoing item before the field changes, so the
                ' old item stops raising events through this form. The session handler is removed
                ' from Session while it still refers to the old item's session.
                If DetailItem IsNot Nothing Then
                    RemoveHandler Session.LastModifiedOnUpdate, AddressOf InternalLastModifiedOn
                    RemoveHandler DetailItem.Changed, AddressOf InternalItemPropertyChanged
                    RemoveHandler DetailItem.Saved, AddressOf InternalItemSaved
                    baseErrorProvider.DataSource = Nothing
                    RemoveHandler DetailItem.ModifiedStateChanged, AddressOf InternalItemModifiedStateChanged
                End If

                fDetailItem = value
                If DetailItem IsNot Nothing Then
                    RaiseEvent ItemChanging()
                    ' Session is switched to the new item's session before LastModifiedOnUpdate is
                    ' attached, so the handler binds to the session that owns the item.
                    Session = value.ISession
                    ' Only existing items log the view activity here; new items do it on their
                    ' first save in InternalItemSaved.
                    If Not DetailItem.IsNew AndAlso TypeOf DetailItem Is IActivitiesObject Then
                        DirectCast(DetailItem, IActivitiesObject).CreateUserViewActivity(Session.GetCurrentUser(), True)
                        If DefaultFormHandler.Handler.RecentItemHandlers.ContainsKey(DetailItemType) Then DefaultFormHandler.Handler.RecentItemHandlers(DetailItemType).ReloadRecentItems.DoNotAwait()
                    End If
                    baseErrorProvider.DataSource = DetailItem
                    AddHandler Session.LastModifiedOnUpdate, AddressOf InternalLastModifiedOn
                    AddHandler DetailItem.Changed, AddressOf InternalItemPropertyChanged
                    AddHandler DetailItem.Saved, AddressOf InternalItemSaved
                    AddHandler DetailItem.ModifiedStateChanged, AddressOf InternalItemModifiedStateChanged

                    ' Recorded so that InternalItemSaved can tell the first save of a new record
                    ' from later saves.
                    WasNew = DetailItem.IsNew
                End If
                ' These two steps run for every assignment, including Nothing, whereas
                ' ItemChanging is raised only for a non-null item.
                LoadingRecord = False
                RaiseEvent ItemChanged()
            End Set
        End Property

        Public Property HeaderColor As Color Implements IDetailForm.HeaderColor
            Get
                Return fHeaderColor
            End Get
            Set(value As Color)
                fHeaderColor = value
                ' The header is drawn as a gradient from the form's back colour to this colour.
                ' Transparent makes both ends the form colour, giving a flat header.
                If fHeaderColor = Color.Transparent Then
                    baseHeaderPanel.Appearance.BackColor2 = Me.BackColor
                Else
                    baseHeaderPanel.Appearance.BackColor2 = fHeaderColor
                End If
                baseHeaderPanel.Appearance.BackColor = Me.BackColor
            End Set
        End Property

        Public Property HeaderContactName As String
            Get
                Return BaseUIContactNameLabel.Text
            End Get
            Set(value As String)
                BaseUIContactNameLabel.Text = value
            End Set
        End Property

        Public Property HeaderContactPhone As String
            Get
                Return BaseUIContactPhoneLabel.Text
            End Get
            Set(value As String)
                BaseUIContactPhoneLabel.Text = value
            End Set
        End Property

        Public Property HeaderDetailTitle As String
            Get
                Return baseUITradingNameLabel.Text
            End Get
            Set(value As String)
                baseUITradingNameLabel.Text = value
                ' The window title is rebuilt whenever the detail title changes.
                UpdateTitle()
            End Set
        End Property

        Public Property HeaderID As String
            Get
                Return baseUIIDLabel.Text
            End Get
            Set(value As String)
                baseUIIDLabel.Text = value
            End Set
        End Property

        Public Property HeaderTitle As String
            Get
                Return baseDetailUIViewerHeader.Text
            End Get
            Set(value As String)
                baseDetailUIViewerHeader.Text = value
            End Set
        End Property

        Public ReadOnly Property IdleTime As Double
            Get
                ' Minutes since the last recorded activity, given as a fraction. Ninety seconds
                ' reads as 1.5.
                Return DateTime.Now.Subtract(LastTouched).TotalMinutes
            End Get
        End Property

        Public Property IgnoreChangesOnClose As Boolean Implements IDetailForm.IgnoreChangesOnClose
            Get
                Return fIgnoreChangesOnClose
            End Get
            Set(value As Boolean)
                fIgnoreChangesOnClose = value
            End Set
        End Property

        Public ReadOnly Property IsLocked As Boolean
            Get
                ' Having no item reads as locked.
                If DetailItem Is Nothing Then Return True
                Return DetailItem.IsLocked
            End Get
        End Property

        Public ReadOnly Property ItemModified As Boolean
            Get
                ' Reflects whether the session has an open transaction, not the item's own
                ' IsModified flag. It is False when there is no session.
                Return If(Session IsNot Nothing, Session.InTransaction, False)
            End Get
        End Property

        Public Property LastTouched As Date
            Get
                Return fLastTouched
            End Get
            Set(value As Date)
                ' Any new activity time also hides the inactivity warning.
                fLastTouched = value
                basepanelInactivity.Hide()
            End Set
        End Property

        Public Property LayoutControl As LayoutControl Implements IDetailForm.LayoutControl
            Get
                Return fLayoutControl
            End Get
            Set(value As LayoutControl)
                fLayoutControl = value
                ' In the designer, or for Nothing, only the field is stored.
                If DesignMode Then Return
                If value Is Nothing Then Return
                ' The control starts hidden, and the bar manager is forced to initialise at this
                ' point.
                LayoutControl.Visible = False
                basebarManager.ForceInitialize()
            End Set
        End Property

        Public Property LayoutControlTabGroup As TabbedControlGroup
            Get
                ' The layout control's items are searched. If none is found, the result stays
                ' Nothing and the search repeats on the next read.
                If fLayoutControlTabGroup Is Nothing Then fLayoutControlTabGroup = LayoutControl?.Items.OfType(Of TabbedControlGroup).FirstOrDefault
                Return fLayoutControlTabGroup
            End Get
            Set(value As TabbedControlGroup)
                fLayoutControlTabGroup = value
            End Set
        End Property

        Public Property TitlePrefix As String
            Get
                ' An empty prefix falls back to the item type's name. If no type is set, the
                ' stored value is returned as is, possibly Nothing.
                If String.IsNullOrEmpty(fTitlePrefix) AndAlso DetailItemType IsNot Nothing Then Return DetailItemType.Name
                Return fTitlePrefix
            End Get
            Set(value As String)
                fTitlePrefix = value
            End Set
        End Property

        Public Property TitlePrefixShort As String
            Get
                ' The fallback chains through TitlePrefix. With neither prefix set, both
                ' properties return DetailItemType.Name.
                If String.IsNullOrEmpty(fTitlePrefixShort) Then Return TitlePrefix
                Return fTitlePrefixShort
            End Get
            Set(value As String)
                fTitlePrefixShort = value
            End Set
        End Property

#Region "NO AUTO SAVE"
        Protected ReadOnly Property DetailFormReadOnly As Boolean
            Get
                Return fDetailFormReadOnly
            End Get
        End Property

        Protected Property LockedControls As BMSLockedControlCollection
            Get
                ' Created on first read, so the collection is never Nothing for callers.
                If fLockedControls Is Nothing Then fLockedControls = New BMSLockedControlCollection
                Return fLockedControls
            End Get
            Set(value As BMSLockedControlCollection)
                fLockedControls = value
            End Set
        End Property
#End Region

        Private ReadOnly Property ReportSession As BelnorexSession
            Get
                ' The session is created once on first use and then reused. It is separate from
                ' the detail item's session and serves both the report query and the report-open
                ' filter.
                If fReportSession Is Nothing Then fReportSession = CreateSession("ReportSession")
                Return fReportSession
            End Get
        End Property

        Private Function SetupReports_Collection() As XPCollection(Of ReportInfo)
            Dim criteria As CriteriaOperator = Nothing
            ' The user's role IDs are read up front because the role filter below needs them as a
            ' list of values.
            Dim userRoleIds = SecuritySystem.GetUserRoleIds(ReportSession.UserId).ToList
            ' The filters are joined with And. A report qualifies when its DataType equals the
            ' detail type's name and ShowInDetail is True.
            criteria = criteria.AddWith(New BinaryOperator(ReportInfo.Fields.DataType, New OperandValue(DetailItemType.Name), BinaryOperatorType.Equal), GroupOperatorType.And)
            criteria = criteria.AddWith(New BinaryOperator(ReportInfo.Fields.ShowInDetail, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.And)
            ' Super users see every matching report. Any other user also needs at least one of the
            ' report's UserRoles whose ID is in the user's role list.
            If Not SecuritySystem.IsSuperUser(ReportSession.UserId) Then _
                criteria =
                    criteria.AddWith(
                        New ContainsOperator(ReportInfo.Fields.UserRoles,
                                             New InOperator(UserRole.Fields.ID,
                                                            userRoleIds.ConvertTo(Function(i) New OperandValue(i)))), GroupOperatorType.And)
            Dim collection = ReportSession.GetCollection(Of ReportInfo)(criteria, False, Nothing, False, False)
            Dim cnt = collection.Count
            Return collection
        End Function

        Private Sub ViewAwaitingUsers_ItemClick()
            ' Each menu action replaces AwaitingUsers with the result it gets for the current
            ' item.
            AwaitingUsers = GetAwaitingUsers(DetailItem)
        End Sub

        Private Sub ViewSetAwaiting_ItemClick()
            ' The text typed into the input box is passed straight to SetAwaitingUser as the
            ' message for other users.
            AwaitingUsers = SetAwaitingUser(DetailItem, XtraInputBox.Show("Message for other user?", "Awaiting Message",
                                                                          String.Empty))
        End Sub

        Private Sub ViewClearAwaiting_ItemClick()
            AwaitingUsers = ClearAwaitingUser(DetailItem, False)
        End Sub


        Private Function GetDetailItem() As BaseObject
            Dim detailObject As BaseObject = Nothing
            ' With a key, a lock on the object is requested before it is loaded. The bound fields
            ' are then prefetched in one call rather than one load per field.
            If DetailKey IsNot Nothing Then
                CommunicationModule.CurrentBmsClient.SetObjectLock(DetailItemType, DetailKey, True, 0)
                detailObject = Session.GetObjectByKey(DetailItemType, DetailKey)
                Session.This.PreFetch(Session.This.GetClassInfo(DetailItemType), {detailObject}, BoundFields.ToArray)
            Else
                ' Without a key a new object is built through a constructor that takes the
                ' session. A type without such a constructor makes Activator.CreateInstance throw
                ' MissingMethodException.
                detailObject = Activator.CreateInstance(DetailItemType, Session)
            End If
            Return detailObject
        End Function

        Public Async Function SetupReports() As Task Implements IDetailForm.SetupReports
            If DesignMode Then Return
            ' Existing report links are removed first, so calling this again does not duplicate
            ' menu entries.
            RemoveBarItemLinks(basemnuReport)
            ' The Before and After hooks run even when no form handler is set, in which case the
            ' menu is left empty.
            BeforeSetupReports()
            If DefaultFormHandler.Handler IsNot Nothing Then
                ' The query runs on a thread pool thread through Task.Run. The loop that builds
                ' the menu buttons continues after the Await.
                For Each report In Await Task.Run(Of XPCollection(Of ReportInfo))(AddressOf SetupReports_Collection)
                    Dim item As New BelnorexBarItem(Of BarButtonItem)
                    AddReportMenuButton(item)
                    item.Show(report.Title)
                    If Not String.IsNullOrEmpty(report.Description) Then
                        Dim superToolTip1 As New DevExpress.Utils.SuperToolTip()
                        superToolTip1.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = report.Description})
                        item.SuperTip = superToolTip1
                    End If

                    ' The report is kept in Tag so the click handler reads it back from the item
                    ' it belongs to.
                    item.Tag = report
                    AddHandler item.ItemClick,
                                          Sub()
                                              ' The report is filtered on the type's key property
                                              ' equal to GetId(). GetId() is evaluated at click
                                              ' time, so the filter uses the id the form has when
                                              ' the button is clicked.
                                              DefaultFormHandler.Handler.OpenReport(DirectCast(item.Tag, ReportInfo),
                                                                                    New OperandProperty(ReportSession.This.GetClassInfo(DetailItemType).KeyProperty.Name) = New OperandValue(GetId()))
                                          End Sub

                Next
            End If
            AfterSetupReports()
        End Function

    End Class
End Namespace
