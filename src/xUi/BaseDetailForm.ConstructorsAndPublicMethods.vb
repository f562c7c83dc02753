Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Xpo
Imports DevExpress.XtraPdfViewer
Imports DevExpress.XtraLayout
Imports Belnorex.Actions
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Extensions.ExtensionModule
Imports Belnorex.xUtils
Imports Belnorex.Extensions.OverlayUiExtensions
Namespace xUi
Partial Public Class BaseDetailForm
    Inherits BaseForm
    Implements IDetailForm

#Region "Private Methods"

    Public Event ItemReloaded As ItemReloadedEventHandler
    Public Event ItemSaved As ItemSavedEventHandler
    Protected Event ItemChanged As ItemChangedEventHandler
    Protected Event ItemChanging As ItemChangingEventHandler

#End Region

#Region "Designer Methods"

    ''' <summary>
    ''' THIS IS FOR DESIGNER USE ONLY, DESIGNER SHOULD NOT USE ANY OTHER CONSTRUCTORS AS THE FORM WILL REQUIRE A DETAIL ITEM ASSIGNING
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("This is for Windows Form Designer user only")>
    Sub New()
        Init(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Use this when a Form needs to keep a reference to the detail item (where ID is not easy to reload through Primary Key) such as nested forms
    ''' </summary>
    ''' <param name="DetailItem">The item that the form should display</param>
    ''' <remarks></remarks>
    Sub New(DetailItem As BaseObject)
        Init(Nothing, Nothing)
        'Nested Form
        Me.IsNestedForm = True

        Me.ToBeOpenedDetailItem = DetailItem

    End Sub

    Sub New(ID As Object, Optional OpenActions As FormActionCollection = Nothing)
        Init(ID, OpenActions)
    End Sub

    Public Sub AddMainButton(Of T As {New, DevExpress.XtraBars.BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddMainButton(Of T)()
    End Sub

    ''' <summary>
    ''' Add Button to Main Toolbar next to Close Button
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="Item"></param>
    ''' <remarks></remarks>
    Public Function AddMainButton(Of T As {DevExpress.XtraBars.BarItem, New})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)

        Dim item1 As New BelnorexBarItem(Of T)(Item)
        ' Main buttons go before the Close link, so they sit to its left.
        item1.BarLink = basemnuMain.InsertItem(basemnuClose.Links(0), item1)

        ' Close gets a group separator only when the menu holds exactly one link after the insert.
        If basemnuMain.ItemLinks.Count = 1 Then
            basemnuClose.Links(0).BeginGroup = True
        End If

        Return item1

    End Function

    Public Function AddReportMenuButton(Of T As {DevExpress.XtraBars.BarItem, New})() As BelnorexBarItem(Of T)

        Dim item1 As New BelnorexBarItem(Of T)
        item1.BarLink = basemnuReport.AddItem(item1)

        ' The Report menu stays hidden until it gets its first item.
        If basemnuReport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never Then
            basemnuReport.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

        Return item1

    End Function

    Public Sub AddReportMenuButton(Of T As {New, DevExpress.XtraBars.BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddReportMenuButton(Of T)()
    End Sub

    Public Function AddToolbarButton(Of T As {DevExpress.XtraBars.BarItem, New})(Optional bar As DevExpress.XtraBars.Bar = Nothing, Optional InsertBeforeLink As DevExpress.XtraBars.BarItemLink = Nothing) As BelnorexBarItem(Of T)

        Dim item1 As New BelnorexBarItem(Of T)
        If bar Is Nothing Then bar = basebarMain
        ' By default, main toolbar buttons go before the Report menu.
        If bar Is basebarMain And InsertBeforeLink Is Nothing Then InsertBeforeLink = basemnuReport.Links(0)

        item1.BarLink = bar.InsertItem(InsertBeforeLink, item1)
        ' Only the first button added to the main bar starts a group. The flag is per form, so
        ' later buttons join that group.
        If bar Is basebarMain AndAlso Not ToolbarBarItemsAdded Then
            ToolbarBarItemsAdded = True
            item1.BarLink.BeginGroup = True
        End If

        Return item1

    End Function

    Public Sub AddViewButton(Of T As {DevExpress.XtraBars.BarItem, New})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddViewButton(Of T)()
    End Sub

    Public Function AddViewButton(Of T As {DevExpress.XtraBars.BarItem, New})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)


        Dim i As New BelnorexBarItem(Of T)(If(Item, New T))
        ' View buttons are always placed on the main bar, before the View menu.
        i.BarLink = basebarMain.InsertItem(basemnuView.Links(0), i)

        Return i

    End Function

    ''' <summary>
    ''' Cancel the current edit
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Cancel()
        'flush controls changes to the object
        PostAllValues()

        ' A record that was never saved is discarded and the form closed. IgnoreChangesOnClose
        ' stops the close from asking to save it.
        If GetBaseObject.IsNew Then
            'delete the new item
            GetBaseObject.Delete(False)
            IgnoreChangesOnClose = True
            Me.Close()
        ElseIf Not DirectCast(GetBaseObject, PersistentBase).IsLoading Then
            'Delete New Sub items
            Dim enumerator As IEnumerator = Session.This.GetObjectsToSave().GetEnumerator()
            While enumerator.MoveNext()
                ' Skip objects already marked for deletion, or the restarted scan would find the
                ' same object again and never finish. The loop ends only when no new, undeleted
                ' BaseObject is left to save.
                If TypeOf (enumerator.Current) Is BaseObject AndAlso Session.This.IsNewObject(enumerator.Current) AndAlso Not Session.This.IsObjectToDelete(enumerator.Current) Then
                    DirectCast(enumerator.Current, BaseObject).Delete(False)
                    'start again enumerator to avoid error
                    enumerator = Session.This.GetObjectsToSave().GetEnumerator()
                End If
            End While
            'reload the changed objects inandout of a nested unit of work
            DirectCast(Session, UnitOfWork).ReloadChangedObjects()
            ' Any open transaction is rolled back only when the session is a UnitOfWork that is in
            ' one.
            Dim uow As UnitOfWork
            If TypeOf Session Is UnitOfWork Then
                uow = DirectCast(Session, UnitOfWork)
                If uow.InTransaction Then
                    uow.RollbackTransaction()
                End If
            End If
            'Message the form that the Data has changed
            RaiseEvent ItemModifiedStateChanged()
        End If
    End Sub

    Public Function CreateBarForStandaloneDock(name As String, dock As DevExpress.XtraBars.StandaloneBarDockControl) As DevExpress.XtraBars.Bar
        ' A missing dock gives Nothing, so callers must check the result.
        If dock Is Nothing Then
            Return Nothing
        End If

        dock.BeginUpdate()

        ' The Contains check lets the same dock be passed again without being registered twice.
        If Not basebarManager.DockControls.Contains(dock) Then
            basebarManager.DockControls.Add(dock)
        End If
        dock.EndUpdate()

        basebarManager.BeginUpdate()

        Dim bar0 As DevExpress.XtraBars.Bar = New DevExpress.XtraBars.Bar(basebarManager, name)

        bar0.BeginUpdate()
        Try
            ' The bar is fixed to its standalone dock and cannot be moved, closed, collapsed or
            ' customized by the user.
            bar0.StandaloneBarDockControl = dock
            bar0.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
            bar0.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Standalone
            bar0.OptionsBar.UseWholeRow = True
            bar0.OptionsBar.DrawSizeGrip = False
            bar0.OptionsBar.DrawDragBorder = False
            bar0.OptionsBar.DisableClose = True
            bar0.OptionsBar.DisableCustomization = True
            bar0.OptionsBar.AllowQuickCustomization = False
            bar0.OptionsBar.AllowDelete = False
            bar0.OptionsBar.AllowCollapse = False

        Finally
            ' EndUpdate is in Finally so the bar is not left in update mode if a setting throws.
            bar0.EndUpdate()
        End Try
        basebarManager.EndUpdate()

        Return bar0

    End Function

    ''' <summary>
    ''' Should be overridden in derived classes to return the type of Detail Item the Form Is Created for
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function DetailItemType() As Type
        Return Nothing
    End Function

    ''' <summary>
    ''' Execute the code immediately or queue in collection to be executed when item loaded
    ''' </summary>
    ''' <param name="RequiredAction"></param>
    ''' <remarks></remarks>
    Public Sub DoActionWhenItemLoaded(ByVal RequiredAction As Action(Of BaseDetailForm))
        ' While a record is loading, the action is queued and later receives this form. Otherwise
        ' it runs at once.
        If Not Me.LoadingRecord Then
            'if form is already loaded run now
            RequiredAction.Invoke(Me)
        Else
            'create an action to run when item is loaded
            ActionsToPerformWhenItemLoaded.Add(RequiredAction)
        End If
    End Sub

    Public Function GetId() As Object Implements IDetailForm.GetId
        ' There is no detail item until one is assigned; the designer constructor supplies none.
        If DetailItem IsNot Nothing Then
            Return DetailItem.GetID
        End If
        Return Nothing
    End Function

    Public Sub LockAllControls(Lock As Boolean)
        LockAllControls(Controls, Lock)
    End Sub

    ''' <summary>
    ''' Locks All Controls so they can no longer be edited by the user (this is not data access security)
    ''' </summary>
    ''' <param name="Lock">True to Lock all controls, False to unlock</param>
    ''' <remarks></remarks>
    Public Sub LockAllControls(controls As ICollection, Lock As Boolean)
        If Lock Then
            For Each ctrl As Control In controls
                LockedControls.Add(ctrl, False, False)
                ' Child controls are locked recursively, but a BaseControl's own children are not
                ' walked.
                If ctrl.Controls IsNot Nothing AndAlso TypeOf (ctrl) IsNot BaseControl Then
                    LockAllControls(ctrl.Controls, True)
                    LockedControls.Add(ctrl, False, False)
                End If

            Next
        Else
            LockedControls.RemoveAll()
        End If
    End Sub

    ''' <summary>
    ''' Locks Individual Control so it can no longer be edited by the user (this is not data access security)
    ''' </summary>
    ''' <param name="control">The control to lock</param>
    ''' <remarks></remarks>
    Public Sub LockControl(control As Control, Optional ForceLock As Boolean = False)
        ' A control that is already locked keeps the ForceLock value it was first added with.
        If Not LockedControls.Contains(control) Then
            LockedControls.Add(control, ForceLock, False)

        End If
    End Sub
    Public Overridable Sub MakeNoteVisible(Note As Note)
    End Sub
    Public Sub MakeNoteVisible(NoteID As Integer)
        ' XPO returns Nothing when no Note has this key, so the override receives Nothing.
        MakeNoteVisible(Session.GetObjectByKey(Of Note)(NoteID))
    End Sub

    Public Sub ModifiedStateChanged() Handles Me.ItemModifiedStateChanged

        Dim Changed As Boolean = ItemModified
        If Not Changed Then
            ' Edits still held in child controls count as changes even when the item itself
            ' reports none.
            Changed = IsChildControlsModified(Me.Controls)
        End If


        ' The save timer starts only when it is not already running and stops once nothing is
        ' modified, so repeated change events leave a running timer alone.
        If Changed AndAlso Not basetmrSave.Enabled Then
            basetmrSave.Start()
        ElseIf Not Changed AndAlso basetmrSave.Enabled Then
            basetmrSave.Stop()
        End If

        basemnuCancel.Enabled = Changed
        basemnuSave.Enabled = Changed
        basemnuSaveClose.Enabled = Changed
        ' Close stays available whether or not there are changes.
        basemnuClose.Enabled = True

    End Sub

    ''' <summary>
    ''' Overriden to handle enable save Button on toolbar when item changes
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function Save() As Boolean
        Try
            ' The overlay is hidden in Finally, so it also goes away on the early False returns
            ' and on exceptions.
            ShowBusyOverlay(Me, False)
            Using New WaitHelper
                'flush controls changes to the object
                PostAllValues()

                Try
                    ' If the form is not ready, Save returns False here without showing any
                    ' message.
                    If Not IsReadyToSave() Then Return False
                    If Not GetBaseObject.HasErrors Then
                        GetBaseObject.Save(CommitChangesOnSave, False, False)
                        ' Take the record lock only when nobody holds it. LockObject is not
                        ' awaited, so Save can return True before the lock is in place.
                        If DetailItem.LockedBy Is Nothing Then
                            LockObject.DoNotAwait()
                            basetmrCheck.Start()
                        End If

                        'Tell the form that session has been committed, it should not be saved again
                        RaiseEvent ItemModifiedStateChanged()

                        Return True
                    Else
                        ' An invalid object is not saved; its error text is shown to the user.
                        Dim info As New DevExpress.XtraEditors.DXErrorProvider.ErrorInfo
                        GetBaseObject.GetError(info)
                        XtraMessageBox.Show($"The record is not valid, please check your data before saving{Environment.NewLine}{Environment.NewLine}{info.ErrorText}", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                Catch ex As Exception
                    ' Errors are reported here and turned into False, so callers only ever see
                    ' success or failure.
                    ErrorOccurred("Save Detail Failed", ex)
                    Return False
                End Try
            End Using
        Finally
            HideBusyOverlay(Me)
        End Try
    End Function

    Public Sub UnlockControl(control As Control)
        If LockedControls.Contains(control) Then
            LockedControls.Remove(control)
        End If
    End Sub

    ''' <summary>
    ''' Used to reflect simple changes in the ui for a particular form
    ''' Allow Overriden to change specific ui elements for forms
    ''' </summary>
    ''' <remarks></remarks>
    Overridable Sub UpdateGUI()
        If Not DesignMode Then

            Me.LayoutControl?.BeginUpdate()
            UpdateTitle()

            ' Sending the bar dock to the back makes WinForms dock it first. It then claims its
            ' edge before the layout control fills the remaining space.
            bardockMain.SendToBack()


            Try
                If DetailItem.IsReadOnly Then

                    'Detail form is read only - lock it down
                    fDetailFormReadOnly = True
                    LockAllControls(True)
                    If DetailItem.ReadOnlyReason.Count > 0 Then
                        Dim reason As String = String.Empty
                        For Each r In DetailItem.ReadOnlyReason
                            If reason Is String.Empty = False Then reason &= Environment.NewLine
                            reason &= r
                        Next

                        MessageBox.Show(reason, "Read Only Record")
                    End If

                End If
            Catch ex As Exception
                'do nothing
            Finally
                ' EndUpdate sits in Finally so it always pairs with the BeginUpdate above, even
                ' when the read-only check throws and the error is swallowed.
                Me.LayoutControl?.EndUpdate()
            End Try

            UpdateStatusPanels()

        End If
    End Sub
    Public Overrides Sub UpdateHeaderVisibility()
        MyBase.UpdateHeaderVisibility()
        baseHeaderPanel.Visible = ShowHeader
        basemnuHeaderVisible.Checked = ShowHeader
    End Sub
    Sub UpdateStatusPanels()

        ' Status panels are only updated for saved records; new records leave them as they are.
        If DetailItem IsNot Nothing AndAlso Not DetailItem.IsNew Then
            basepanelReadOnly.SuspendLayout()
            baselblReadOnly.Text = "Record is read only, however, you can still add notes and attachments "
            baseBtnUnlock.Visible = False
            basebtnAwaiting.Visible = False
            If IsLocked Then
                baseBtnUnlock.Visible = True
                basebtnAwaiting.Visible = True
                baselblReadOnly.Text &= String.Format(", currently locked by {0} at {1: ddd d/M/yy h:mm tt}", DetailItem.LockedBy.Fullname, DetailItem.LockedOn)
            End If
            basepanelReadOnly.Visible = (DetailFormReadOnly Or IsLocked)
            basepanelReadOnly.ResumeLayout()


            ' Minutes left before auto-close, counted from whole idle minutes plus one. For
            ' example, a closure time of 30 and an idle time of 25.4 give 30 - 25 + 1 = 6.
            Dim warningTime As Integer = CInt(Me.CurrentFileInactivityClosureTime - Math.Floor(IdleTime) + 1)
            ' Only editable records get the inactivity warning; a form already locked to read only
            ' has nothing to auto-save.
            If Not DetailFormReadOnly AndAlso IdleTime > Me.CurrentFileInactivityWarningTime Then
                'Show Warning
                Dim msg As String = String.Empty
                msg = String.Format("<b>{0} - Inactivity Warning</b><br><br>This file has not been worked for {1} minutes and will be saved and closed automatically in {2} {3}", Me.Text, IdleTime, warningTime, "minute".ToPlural(warningTime))
                ' The popup alert appears only the first time the warning shows. Later refreshes
                ' while the panel is visible just update the label.
                If Not basepanelInactivity.Visible Then
                    Me.basealertMain.Show(Me, "BMS Notification", msg, "View", Belnorex.Resources.Images.BMS_Icon_16, "view")
                End If
                baselblInactivity.Text = String.Format("Inactivity Warning - Record will automatically save return to Read Only in {0} {1}", warningTime, "minute".ToPlural(warningTime))
                basepanelInactivity.Show()
            Else
                basepanelInactivity.Hide()
            End If

            ' The ready panel shows only when the form is locked down, the item itself is not read
            ' only and no other user holds the lock.
            If Not IsLocked AndAlso DetailFormReadOnly AndAlso Not DetailItem.IsReadOnly Then
                basepanelSaleReady.Show()
            Else
                basepanelSaleReady.Hide()
            End If

            'Check if other users are waiting for this record
            If Me.AwaitingUsersCount > 0 Then
                ' Each waiting user becomes a link to their Note. A missing name shows as empty
                ' text.
                Dim commaDelmitedAwaitingUsers As String = String.Join(", ", Me.AwaitingUsers.Users.Select(Function(u) $"<href='{u.Note}'>{(If(u.Fullname, String.Empty))}</href>"))
                baselblAwaitingUsers.Text = $"{Me.AwaitingUsersCount} {"USER".ToPlural(Me.AwaitingUsersCount).ToUpper } WAITING<br>{"User".ToPlural(Me.AwaitingUsersCount)}: {commaDelmitedAwaitingUsers}"
                basepanelAwaitingUsers.Show()
            Else
                basepanelAwaitingUsers.Hide()
            End If
            LayoutControl.BringToFront()
            bardockMain.SendToBack()
            bardockMain.Visible = True
        End If



    End Sub


    ''' <summary>
    ''' Update Title and Tool Tip
    ''' </summary>
    ''' <remarks></remarks>
    Overridable Sub UpdateTitle()


        Dim titleFormat As String = "{0}{1}{2}"
        Dim titlePd As String = ""
        ' A trailing "*" marks unsaved changes in the title.
        Dim titleMd As String = If(DetailItem.IsModified, "*", String.Empty)


        Dim titleBody = GetTitle()
        If titleBody Is Nothing Then
            titleBody = String.Empty
        End If

        ' New items read "(new)", or "(new) " followed by the title when one exists.
        If DetailItem.IsNew Then titleBody = String.Format("(new){0}", If(String.IsNullOrEmpty(titleBody), String.Empty, String.Format(" {0}", titleBody)))


        Dim shortTitleBody = titleBody

        If DetailItem.IsNew Then
            HeaderID = $"New {TitlePrefix}"
        Else
            HeaderID = $"{TitlePrefix} {DetailItem.GetID.ToString}"

        End If

        If loadStart.HasValue AndAlso loadFinish.HasValue Then
            ' When load timing is known, it prefixes the header. A load of 1.2345 seconds shows
            ' "(1.235s load time) " followed by the header.
            HeaderID = $"({loadFinish.Value.Subtract(loadStart.Value).TotalSeconds.ToString("n3")}s load time) {HeaderID}"
        End If

        Me.Text = String.Format(titleFormat, titlePd, shortTitleBody, titleMd)
        Me.ToolTip = String.Format(titleFormat, titlePd, titleBody, titleMd)
    End Sub

    Protected Overridable Sub AfterSetupReports()
        Dim btn As New BelnorexBarItem(Of DevExpress.XtraBars.BarButtonItem)
        AddReportMenuButton(btn)
        ' The refresh entry is added after any report buttons and starts its own group.
        btn.BarLink.BeginGroup = True
        btn.Show("Refresh Report Listing", Belnorex.Resources.Images.RefreshSvg)
        AddHandler btn.ItemClick, Sub(sender, e)
                                      ' The reports are rebuilt without awaiting, so the click
                                      ' returns at once.
                                      SetupReports.DoNotAwait
                                  End Sub

    End Sub

    Protected Overridable Sub BeforeSetupReports()

    End Sub

    ''' <summary>
    ''' Binds the BaseObject to the Specified delegate property
    ''' </summary>
    ''' <param name="datamember">The name of the property to bind to</param>
    ''' <param name="Obj">The object to bind to</param>
    ''' <remarks>use this overload if the the Obj assigned to the datasource can vary for different states and <paramref name="datamember"/> can be retreived reliably using <paramref name="datamember"/></remarks>
    Protected Sub Bind(Obj As Object, datamember As String, Optional UseKey As Boolean = False, Optional displaymember As OperandProperty = Nothing, Optional IsReadOnly As Boolean = False, Optional Mask As MaskProperties = Nothing)
        ' UseKey chooses between nested-key binding and normal binding.
        Bind(Obj, New OperandProperty(datamember), If(UseKey, BindType.NestedKey, BindType.Normal), displaymember, IsReadOnly, Mask)
    End Sub

    Protected Sub Bind(Obj As Object, datamember As OperandProperty, UseKey As Boolean, Optional displaymember As OperandProperty = Nothing, Optional IsReadOnly As Boolean = False, Optional Mask As MaskProperties = Nothing)
        Bind(Obj, datamember, If(UseKey, BindType.NestedKey, BindType.Normal), displaymember, IsReadOnly, Mask)
    End Sub

    Protected Sub Bind(control As Control, controlProperty As String, dataMember As OperandProperty, Optional BindMode As BindType = BindType.Normal, Optional IsReadOnly As Boolean = False, Optional Mask As MaskProperties = Nothing)
        Bind(control, controlProperty, dataMember.PropertyName, BindMode, IsReadOnly, Mask)
    End Sub


#End Region

End Class
End Namespace
