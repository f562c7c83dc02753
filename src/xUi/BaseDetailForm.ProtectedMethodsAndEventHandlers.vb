' Binds detail-form editors to the record in DetailItem and reacts to the toolbar, keyboard, alert
' and tooltip events of a record editor. When the item changes, Form_ItemChanged refreshes the
' modified state, calls the SetupLookups and BindControls hooks, updates the GUI and starts the
' check timer. Closing goes through FormClosing, which asks CanClose whether unsaved changes may
' be saved, discarded or must keep the form open; FormClosed then stops the timers, unlocks the
' record in the background and can reopen the same record in a new tab. The shared state is
' DetailItem, the Session and flags such as IgnoreChangesOnClose, CommitChangesOnSave and
' ReopenFile.
Imports DevExpress.Skins
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Namespace xUi
Partial Public Class BaseDetailForm : Inherits BaseForm
#Region "Declarations"
#End Region
    ''' <summary>
    ''' Picks the bound property from the control's type and forwards to another Bind overload. The
    ''' checks run in order and the first match wins, so the custom editors must stay above the
    ''' general BaseEdit and BaseControl tests: a BelnorexClientView binds its Client property,
    ''' editors bind EditValue and other DevExpress controls bind Text.
    ''' </summary>
    Protected Sub Bind(obj As Object, datamember As DevExpress.Data.Filtering.OperandProperty, Optional BindMode As xUtils.BindType = xUtils.BindType.Normal, Optional displaymember As DevExpress.Data.Filtering.OperandProperty = Nothing, Optional IsReadOnly As Boolean = False, Optional Mask As DevExpress.XtraEditors.Mask.MaskProperties = Nothing)
        Dim ctrl As Control = TryCast(obj, Control)
        If TypeOf ctrl Is BelnorexLookupEdit Then
            Bind(ctrl, "EditValue", datamember, BindMode, IsReadOnly, Mask)
        ElseIf TypeOf ctrl Is BelnorexClientView Then
            Bind(ctrl, "Client", datamember, BindMode, IsReadOnly, Mask)
        ElseIf TypeOf ctrl Is DevExpress.XtraEditors.BaseEdit Then
            Bind(ctrl, "EditValue", datamember, BindMode, IsReadOnly, Mask)
        ElseIf TypeOf ctrl Is DevExpress.XtraEditors.BaseControl Then
            Bind(ctrl, "Text", datamember, BindMode, IsReadOnly, Mask)
        ElseIf TypeOf ctrl Is DevExpress.XtraEditors.CheckEdit Then
            Bind(ctrl, "EditValue", datamember, BindMode, IsReadOnly, Mask)
        ElseIf TypeOf obj Is DevExpress.XtraLayout.LayoutControlItem Then
            Bind(ctrl, "Text", datamember.ToString, BindMode, IsReadOnly, Mask)
        End If
    End Sub
    ''' <summary>
    ''' Empty hook for derived forms; Form_ItemChanged calls it on every item change, after
    ''' SetupLookups, so overrides can create their bindings there.
    ''' </summary>
    Protected Overridable Sub BindControls()

    End Sub
    ''' <summary>
    ''' Handles the item created by ShowSPAMMenu: the NoSPAMAction stored in the item's Tag names
    ''' the field and the value to write to DetailItem.
    ''' </summary>
    Protected Sub ChangeNoSPAMValue(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim NoSPAMValue As NoSPAMAction = e.Item.Tag
        DetailItem.SetMemberValue(NoSPAMValue.FieldName, NoSPAMValue.Value)
    End Sub
    Protected Overridable Sub CloseButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles basemnuClose.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs after each save so the GUI shows the saved state of the record.
    ''' </summary>
    Protected Sub Form_ItemSaved() Handles Me.ItemSaved
        UpdateGUI()
    End Sub

    Protected Overridable Function GetDetailViewInfo() As BaseDetailViewInfo
        Return New BaseDetailViewInfo(Me.LayoutControl)
    End Function
    ''' <summary>
    ''' A non-empty HeaderDetailTitle always wins; otherwise a new record gets an empty title and a
    ''' stored one gets its ID, so the title only appears once the record exists.
    ''' </summary>
    Protected Overridable Function GetTitle() As String
        Dim result As String = HeaderDetailTitle

        If String.IsNullOrEmpty(result) Then

            result = If(DetailItem.IsNew, String.Empty, DetailItem.GetID)

        End If

        Return result

    End Function

    ''' <summary>
    ''' Disables the layout while a record loads so its editors can't be changed in the meantime;
    ''' forms without a layout control are skipped.
    ''' </summary>
    Protected Sub OnBeforeLoadData()
        If LayoutControl IsNot Nothing Then LayoutControl.Enabled = False
    End Sub
    Protected Overrides Sub OnSessionChanged()
        MyBase.OnSessionChanged()
    End Sub
    ''' <summary>
    ''' Only an explicit Yes goes on; No and Cancel both leave the changes as they are.
    ''' </summary>
    Protected Overridable Sub ReloadButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles basemnuCancel.ItemClick
        If XtraMessageBox.Show("Are you sure you wish to cancel all changes made?", "Cancel Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        ' In a nested unit of work, CommitChangesOnSave is turned off before cancelling; CanClose
        ' also reads this flag when it deletes a discarded new record.
        If TypeOf Session Is NestedUnitOfWork Then
            CommitChangesOnSave = False
        End If
        Me.Cancel()
    End Sub

    Protected Overridable Sub SaveButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles basemnuSave.ItemClick
        Save()
    End Sub

    ''' <summary>
    ''' Any change in the session's transaction can change whether the record counts as modified, so
    ''' the modified state is refreshed after the base handling.
    ''' </summary>
    Protected Overrides Sub SessionTransactionChanged(sender As Object, e As DevExpress.Xpo.SessionManipulationEventArgs)
        MyBase.SessionTransactionChanged(sender, e)
        ModifiedStateChanged()
    End Sub
    ''' <summary>
    ''' Convenience overload that applies the state to the editor's repository item.
    ''' </summary>
    Protected Sub SetReadOnlyState(control As DevExpress.XtraEditors.TextEdit, ByVal IsReadOnly As Boolean, IncludeButtons As Boolean)
        SetReadOnlyState(control.Properties, IsReadOnly, IncludeButtons)
    End Sub
    ''' <summary>
    ''' Read-only editors lose focus and border and take skin-translated colours. Those colours are
    ''' set only when the editor sits in a layout item: inside a tabbed group with a non-zero skin
    ''' category, Window and WindowText are used, else Control and ControlText.
    ''' </summary>
    Protected Sub SetReadOnlyState(repositoryItem As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit, ByVal IsReadOnly As Boolean, IncludeButtons As Boolean)
        Dim Item As LayoutControlItem = Nothing
        If repositoryItem.OwnerEdit IsNot Nothing Then Item = Me.LayoutControl.GetItemByControl(repositoryItem.OwnerEdit)
        If IsReadOnly Then
            If Item IsNot Nothing Then
                Dim skin = CommonSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel)
                If Item.Parent.IsInTabbedGroup And Not (CInt(DevExpress.Skins.SkinCollectionHelper.GetSkinCategory(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName)) = 0) Then
                    repositoryItem.AppearanceReadOnly.BackColor = skin.TranslateColor(Color.FromKnownColor(KnownColor.Window))
                Else
                    repositoryItem.AppearanceReadOnly.BackColor = skin.TranslateColor(Color.FromKnownColor(KnownColor.Control))
                End If

                If Item.Parent.IsInTabbedGroup And Not (CInt(DevExpress.Skins.SkinCollectionHelper.GetSkinCategory(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName)) = 0) Then
                    repositoryItem.AppearanceReadOnly.ForeColor = skin.TranslateColor(Color.FromKnownColor(KnownColor.WindowText))
                Else
                    repositoryItem.AppearanceReadOnly.ForeColor = skin.TranslateColor(Color.FromKnownColor(KnownColor.ControlText))
                End If
            End If
            repositoryItem.ReadOnly = True
            repositoryItem.UseReadOnlyAppearance = True
            ' Button editors also hide their text box while read-only, leaving only the buttons.
            If TypeOf repositoryItem Is DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit Then
                CType(repositoryItem, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            End If
            repositoryItem.AllowFocused = False
            repositoryItem.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Else
            repositoryItem.ReadOnly = False
            repositoryItem.AllowFocused = True
            repositoryItem.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        End If

        ' The buttons are enabled or disabled only when IncludeButtons is set, so a read-only
        ' button editor can still keep working buttons.
        If IncludeButtons AndAlso TypeOf repositoryItem Is DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit Then

            Dim Button As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit = repositoryItem
            For Each editorButton As DevExpress.XtraEditors.Controls.EditorButton In Button.Buttons
                editorButton.Enabled = Not IsReadOnly
            Next

        End If

    End Sub
    ''' <summary>
    ''' Empty hook for derived forms to set up lookup data sources; Form_ItemChanged calls it before
    ''' BindControls.
    ''' </summary>
    Protected Overridable Sub SetupLookups()

    End Sub

    ''' <summary>
    ''' Builds a one-item popup menu whose caption follows NoSPAMAction.Value: a true Value offers
    ''' to mark the record, a false one to unmark it. The action is kept in the item's Tag and
    ''' applied by ChangeNoSPAMValue when clicked.
    ''' </summary>
    Protected Sub ShowSPAMMenu(control As Control, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs, BarManager As DevExpress.XtraBars.BarManager, NoSPAMAction As NoSPAMAction)
        Dim mnu As New DevExpress.XtraBars.PopupMenu(BarManager)
        Dim button As DevExpress.XtraBars.BarItemLink = Nothing
        If NoSPAMAction.Value Then
            button = mnu.AddItem(New DevExpress.XtraBars.BarButtonItem(BarManager, "Mark as No SPAM/DNCR"))
        Else
            button = mnu.AddItem(New DevExpress.XtraBars.BarButtonItem(BarManager, "Unmark No SPAM/DNCR"))
        End If
        button.Item.Tag = NoSPAMAction
        AddHandler button.Item.ItemClick, AddressOf ChangeNoSPAMValue

        ' The control must be a ButtonEdit, as the DirectCast fails otherwise. Its view info gives
        ' the bounds of the pressed button, and the menu opens at that button's top-right corner
        ' in screen coordinates.
        Dim viewInfo As DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo = DirectCast(DirectCast(control, DevExpress.XtraEditors.ButtonEdit).GetViewInfo(), DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
        Dim info As DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs = viewInfo.ButtonInfoByButton(e.Button)
        Dim popupLocation As New Point(info.Bounds.Right, info.Bounds.Top)
        mnu.ShowPopup(control.PointToScreen(popupLocation))


    End Sub
    ''' <summary>
    ''' An alert tagged "save" saves the record. Any alert click then brings this form forward and
    ''' closes the alert.
    ''' </summary>
    Private Sub alertMain_AlertClick(sender As Object, e As DevExpress.XtraBars.Alerter.AlertClickEventArgs) Handles basealertMain.AlertClick
        If e.Info.Tag = "save" Then
            Save()
        ElseIf e.Info.Tag = "view" Then
        End If
        Me.Activate()
        e.AlertForm.Close()
    End Sub

    ''' <summary>
    ''' Moves the alert to the bottom-right corner of the MDI parent, but only when that parent is
    ''' an activated BaseForm. Example: a parent at (100, 50) sized 800×600 and an alert of 300×100
    ''' put the alert at (600, 550).
    ''' </summary>
    Private Sub alertMain_BeforeFormShow(sender As Object, e As DevExpress.XtraBars.Alerter.AlertFormEventArgs) Handles basealertMain.BeforeFormShow
        If Me.MdiParent IsNot Nothing AndAlso TypeOf Me.MdiParent Is BaseForm Then
            With CType(Me.MdiParent, BaseForm)
                If .IsActivated Then e.Location = New Point(Me.MdiParent.Location.X + Me.MdiParent.Width - e.AlertForm.Width, Me.MdiParent.Location.Y + (Me.MdiParent.Height) - e.AlertForm.Height)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same handling as AlertClick, for the buttons on the alert.
    ''' </summary>
    Private Sub alertMain_ButtonClick(sender As Object, e As DevExpress.XtraBars.Alerter.AlertButtonClickEventArgs) Handles basealertMain.ButtonClick
        If e.Info.Tag = "save" Then
            Save()
        ElseIf e.Info.Tag = "view" Then
        End If
        Me.Activate()
        e.AlertForm.Close()
    End Sub

    ''' <summary>
    ''' Shows the audit history of the current record in a modal dialog that is disposed when it
    ''' closes.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles basemnuAudit.ItemClick
        Using frm = New frmViewAudit(DetailItem)
            frm.ShowDialog(Me)
        End Using

    End Sub
    ''' <summary>
    ''' Save returns False when saving fails, so the form closes only after a successful save.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles basemnuSaveClose.ItemClick
        If Me.Save Then Me.Close()
    End Sub

    ''' <summary>
    ''' LastTouched is refreshed on this button and on every form activation.
    ''' </summary>
    Private Sub basebtnUpdateTouch_Click(sender As Object, e As EventArgs) Handles basebtnUpdateTouch.Click
        LastTouched = Date.Now
    End Sub

    Private Sub BaseDetailForm_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        LastTouched = Date.Now
    End Sub

    ''' <summary>
    ''' Keeps the header panel in step with the form's back colour, then sets HeaderColor again from
    ''' its stored field fHeaderColor after the panel's back colour has been overwritten.
    ''' </summary>
    Private Sub BaseDetailForm_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        baseHeaderPanel.Appearance.BackColor = BackColor
        HeaderColor = fHeaderColor
    End Sub
    Private Sub BaseDetailForm_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed

    End Sub
    ''' <summary>
    ''' Nothing runs in the designer. The timers are stopped and disposed first so no tick can fire
    ''' against a form that is closing.
    ''' </summary>
    Private Sub BaseDetailForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.DesignMode Then Exit Sub

        basetmrCheck.Stop()
        basetmrCheck.Dispose()
        basetmrSave.Stop()
        basetmrSave.Dispose()

        Dim DetailItemID As Object = Nothing
        Dim DetailItemType As Type = Nothing

        ' The ID and type go into locals before fDetailItem is cleared, because the background
        ' unlock and the reopen both need them after the item is gone. The unlock runs on the
        ' thread pool and is not awaited, so closing does not wait for it.
        If DetailItem IsNot Nothing Then
            DetailItemID = GetId()
            DetailItemType = Me.DetailItemType
            Task.Run(Sub()
                         UnLockRecord(DetailItemType, DetailItemID)
                     End Sub)
        End If
        fDetailItem = Nothing
        ' A reopen happens only when ReopenFile is set and the record had an ID, so a record that
        ' was never loaded is not reopened.
        If ReopenFile And DetailItemID Is Nothing = False Then
            Dim index As Integer = -1
            ' Looks up this form's tab position. If the form is not a tabbed document, the failure
            ' is swallowed and index stays -1.
            Try
                Dim Doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document = TryCast(Me.GetDocument, DevExpress.XtraBars.Docking2010.Views.Tabbed.Document)
                index = Doc.Parent.Items.IndexOf(Doc)
            Catch ex As Exception

            End Try
            Dim Item As Belnorex.Actions.FormActionCollection = New Actions.FormActionCollection
            ' With a known position, the new form is asked to insert its tab there so the reopened
            ' record takes the old tab's place; otherwise it opens with no extra actions.
            If index > -1 Then
                Item.Actions.Add(New Belnorex.Actions.ActionInsertTab(index))
            End If

            DefaultFormHandler.Handler.OpenDetailForm(Me.DetailItemType, DetailItemID, Item)
        End If
    End Sub

    ''' <summary>
    ''' Holding Ctrl while closing skips CanClose and closes without any save prompt.
    ''' </summary>
    Private Sub BaseDetailForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If MyClass.ModifierKeys.Is(System.Windows.Forms.Keys.Control) Then
            e.Cancel = False
            Exit Sub
        End If
        ' A close that another handler has already cancelled is not checked again. Once the close
        ' is allowed, the error provider is detached from its data source.
        If Not e.Cancel Then
            e.Cancel = Not CanClose()
            If Not e.Cancel Then
                baseErrorProvider.DataSource = Nothing
            End If
        End If
    End Sub
    Private Sub BaseDetailUIForm_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Ctrl+S saves and F4 closes the form; both mark the key as handled.
        If e.KeyCode = Keys.S AndAlso MyClass.ModifierKeys.Is(Keys.Control) Then
            Save()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub BaseDetailUIForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs only at run time. The record that was queued in ToBeOpenedDetailItem becomes the
        ' current item.
        If Me.DesignMode Then Exit Sub
        DetailItem = ToBeOpenedDetailItem
        basebarManager.ForceInitialize()
        basemnuHeaderVisible.Checked = ShowHeader
        ' User tooltips stay up for 10 seconds, do not close on click, and get their content from
        ' basetipController_GetActiveObjectInfo.
        basetipController.DefaultController.AutoPopDelay = 10000
        basetipController.DefaultController.CloseOnClick = DevExpress.Utils.DefaultBoolean.False
        AddHandler basetipController.DefaultController.GetActiveObjectInfo, AddressOf basetipController_GetActiveObjectInfo
        ' Reports are set up without awaiting, so loading the form doesn't wait for them.
        SetupReports.DoNotAwait
        baseDetailUIPictureEdit.SvgImage = Me.IconSvg
        HeaderTitle = $"{TitlePrefix} Viewer"

    End Sub
    ''' <summary>
    ''' Builds a rich tooltip for a User, either from a lookup editor bound to users or from a grid
    ''' cell whose path runs through a User. Every exception is swallowed, so a failed lookup only
    ''' means no tooltip.
    ''' </summary>
    Private Sub basetipController_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs)

        Try
            If e.SelectedControl IsNot Nothing Then

                If TypeOf e.SelectedControl Is BelnorexLookupEdit Then
                    Dim LookupEdit As BelnorexLookupEdit = e.SelectedControl
                    ' Only lookups whose data source is an XPView over User qualify, and only when
                    ' the EditValue binding's data source is a BaseObject.
                    If Not TypeOf DirectCast(LookupEdit.Properties, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase).DataSource Is XPView Then Exit Sub

                    With DirectCast(DirectCast(LookupEdit.Properties, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase).DataSource, XPView)
                        If .ObjectType IsNot GetType(User) Then Exit Sub
                        Dim Binding As Binding = LookupEdit.DataBindings("EditValue")
                        If Binding Is Nothing Then Exit Sub

                        Dim datasource As BaseObject = TryCast(Binding.DataSource, BaseObject)
                        If datasource Is Nothing Then Exit Sub

                        ' A binding field such as "Owner!Key" is cut to "Owner", so the member
                        ' read is the User object itself and not its key.
                        Dim bindingValue As BaseObject = TryCast(datasource.GetMemberValue(Binding.BindingMemberInfo.BindingField.Replace("!Key", String.Empty)), BaseObject)

                        If TypeOf bindingValue Is User Then
                            Dim tipUser As User = bindingValue
                            Dim sp As New DevExpress.Utils.SuperToolTip
                            sp.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                            Dim Item As New DevExpress.Utils.ToolTipTitleItem With {
                                .AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                            }
                            ' The title shows the full name in bold, followed by the position in
                            ' italics only when there is one.
                            Item.Text = $"<b>{tipUser.Fullname}</b>{If(String.IsNullOrEmpty(tipUser.Position), String.Empty, $" <i>({tipUser.Position})</i>")}"
                            sp.Items.Add(Item)

                            Dim item2 As New DevExpress.Utils.ToolTipItem()
                            ' HTML is off for the dealer's trading name, so markup characters in
                            ' it show as plain text.
                            item2.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
                            item2.Text = tipUser.Dealer.TradingName
                            sp.Items.Add(item2)
                            sp.Items.Add(New DevExpress.Utils.ToolTipSeparatorItem)

                            Dim item3 As New DevExpress.Utils.ToolTipItem()
                            item3.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                            ' Phone and mobile are each added only when not empty, in display
                            ' format; with neither, this item is empty.
                            item3.Text = $"{If(String.IsNullOrEmpty(tipUser.Phone), String.Empty, $" <b>Phone:</b> {tipUser.Phone.ToPhoneDisplay} ")}{If(String.IsNullOrEmpty(tipUser.Mobile), String.Empty, $" <b>Mob:</b> {tipUser.Mobile.ToPhoneDisplay} ")}"
                            sp.Items.Add(item3)
                            e.Info = New DevExpress.Utils.ToolTipControlInfo()
                            e.Info.HideHintOnMouseMove = False
                            e.Info.Object = LookupEdit
                            e.Info.SuperTip = sp
                            e.Info.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
                        End If

                    End With
                End If
            End If

            'grid
            If TypeOf e.SelectedControl Is DevExpress.XtraGrid.GridControl Then
                Dim grid = CType(e.SelectedControl, DevExpress.XtraGrid.GridControl)
                If grid.DataSource Is Nothing Then Exit Sub
                ' Grid tooltips are added only when the grid lists BaseObjects and a cell tooltip
                ' for a bound column already exists; the super tip replaces that tooltip's
                ' content.
                If Not GetType(IEnumerable(Of BaseObject)).IsAssignableFrom(grid.DataSource.GetType) Then Exit Sub
                If e.Info Is Nothing Then Exit Sub

                Dim gridtoolTip = TryCast(e.Info.Object, DevExpress.XtraGrid.GridToolTipInfo)
                If gridtoolTip Is Nothing Then Exit Sub

                Dim objectInfo = TryCast(gridtoolTip.Object, DevExpress.XtraGrid.Views.Base.CellToolTipInfo)
                If objectInfo Is Nothing Then Exit Sub

                If objectInfo.Column.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then Exit Sub

                ' Walks the dotted field path from the row object, removing key and "!" markers
                ' from each segment. The object checked for a User is the one reached at the
                ' next-to-last segment, the parent of the shown field. Example: "Owner.Fullname"
                ' gives 2 segments, so at i = 0 the row's Owner is checked. A one-segment field
                ' such as "Owner!Key" never meets i = Length - 2 and gets no user tooltip.
                Dim Members = objectInfo.Column.FieldName.Split(".")
                Dim obj As BaseObject = TryCast(gridtoolTip.View.GetRow(objectInfo.RowHandle), BaseObject)
                Try
                    For i = 0 To Members.Length - 1
                        Dim member = Members(i).Replace("!key", String.Empty).Replace("!Key", String.Empty).Replace("!", String.Empty)
                        obj = TryCast(obj.GetMemberValue(member), BaseObject)
                        If i = Members.Length - 2 Then
                            If TypeOf obj Is User Then
                                Dim tipUser As User = obj
                                Dim sp As New DevExpress.Utils.SuperToolTip
                                sp.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                                Dim Item As New DevExpress.Utils.ToolTipTitleItem With {
                            .AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                        }
                                Item.Text = $"<b>{tipUser.Fullname}</b>{If(String.IsNullOrEmpty(tipUser.Position), String.Empty, $" <i>({tipUser.Position})</i>")}"
                                sp.Items.Add(Item)

                                Dim item2 As New DevExpress.Utils.ToolTipItem()
                                item2.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
                                item2.Text = tipUser.Dealer.TradingName
                                sp.Items.Add(item2)
                                sp.Items.Add(New DevExpress.Utils.ToolTipSeparatorItem)


                                Dim item3 As New DevExpress.Utils.ToolTipItem()
                                item3.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
                                item3.Text = $"{If(String.IsNullOrEmpty(tipUser.Phone), String.Empty, $" <b>Phone:</b> {tipUser.Phone.ToPhoneDisplay} ")}{If(String.IsNullOrEmpty(tipUser.Mobile), String.Empty, $" <b>Mob:</b> {tipUser.Mobile.ToPhoneDisplay} ")}"
                                sp.Items.Add(item3)
                                e.Info.HideHintOnMouseMove = False
                                e.Info.SuperTip = sp
                                e.Info.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves and sets ReopenFile, so FormClosed opens the same record again in a new form.
    ''' </summary>
    Private Sub btnOpenSale_Click(sender As Object, e As EventArgs) Handles basebtnOpenSale.Click
        Me.Save
        ReopenFile = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Decides whether the form may close. ForceClose always allows it, a record still loading
    ''' always blocks it, and the auto-save timer is stopped before any prompt. IgnoreChangesOnClose
    ''' or a missing item allows the close without any checks.
    ''' </summary>
    Private Function CanClose() As Boolean
        If ForceClose Then Return True
        If LoadingRecord Then Return False
        basetmrSave.Enabled = False
        If IgnoreChangesOnClose Or DetailItem Is Nothing Then Return True

        Try
            ' Pending editor values are posted first so the validity check and the transaction
            ' state include the latest input; a record that fails IsReadyToSave keeps the form
            ' open.
            Me.PostAllValues()
            If Not IsReadyToSave() Then
                Return False
            End If

            ' A new record inside an open transaction is either saved or deleted.
            ' AutoSaveChangesOnClose skips the prompt and saves.
            If CType(DetailItem, BaseObject).IsNew And Session.InTransaction Then

                Dim SaveChanges As Boolean = False
                If AutoSaveChangesOnClose Then
                    SaveChanges = True
                Else
                    Select Case XtraMessageBox.Show("Do you wish to save this new record?", "Save New Record", MessageBoxButtons.YesNoCancel)
                        Case Windows.Forms.DialogResult.Yes
                            SaveChanges = True
                        Case Windows.Forms.DialogResult.No
                            SaveChanges = False
                            ' No sets IgnoreChangesOnClose, so a later CanClose call returns True
                            ' straight away.
                            IgnoreChangesOnClose = True
                        Case Windows.Forms.DialogResult.Cancel
                            Return False
                    End Select
                End If

                If SaveChanges Then
                    Return Save()
                Else
                    ' The discarded new record is deleted. Its changes are committed only when the
                    ' session is not nested and CommitChangesOnSave is set.
                    DirectCast(Me.DetailItem, BaseObject).Delete(Not TypeOf Session Is NestedUnitOfWork AndAlso CommitChangesOnSave)
                    Return True
                End If

            ElseIf Session.InTransaction Then
                Try
                    Dim SaveChanges As Boolean = False
                    If AutoSaveChangesOnClose Then
                        SaveChanges = True
                    Else
                        Select Case XtraMessageBox.Show("Do you wish to save changes before closing?", "Record modified", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                                SaveChanges = True
                            Case DialogResult.No
                                SaveChanges = False
                                IgnoreChangesOnClose = True
                            Case DialogResult.Cancel
                                Return False
                        End Select
                    End If

                    If SaveChanges Then
                        Return Save()
                    Else
                        Return True
                    End If

                Catch xLockingException As DevExpress.Xpo.DB.Exceptions.LockingException
                    XtraMessageBox.Show("Record has already been modified, cannot save", "Record already modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            Else
                Return True
            End If


        Catch ex As Exception
            ErrorOccurred("CanClose check failed", ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Removes both handlers from a disposed control so the form's delegates are released from it.
    ''' </summary>
    Private Sub Control_Disposed(sender As Object, e As EventArgs)
        With CType(sender, System.Windows.Forms.Control)
            RemoveHandler .Disposed, AddressOf Control_Disposed
            RemoveHandler .Validating, AddressOf Control_Validating
        End With
    End Sub
    Private Sub Control_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim ctrl As Control = TryCast(sender, Control)
        If ctrl IsNot Nothing Then
            For Each Bind As Binding In ctrl.DataBindings

            Next
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the whole form for a new DetailItem: the modified state, then lookups before
    ''' bindings, then the GUI. The check timer starts only for records that are already stored.
    ''' </summary>
    Private Sub Form_ItemChanged() Handles Me.ItemChanged
        If Not Me.DesignMode Then
            If DetailItem Is Nothing Then Exit Sub
            Try
                ModifiedStateChanged()
                SetupLookups()
                BindControls()
                UpdateGUI()
                If Not DetailItem.IsNew Then
                    basetmrCheck.Start()
                End If
                Me.bardockMain.Visible = True
                If Me.LayoutControl IsNot Nothing Then
                    Me.LayoutControl.Visible = True
                End If

                ' Actions queued for when the item has loaded run once, in order, and the list is
                ' then cleared so a later item change doesn't run them again.
                If ActionsToPerformWhenItemLoaded.Count > 0 Then
                    For Each tmpAction In ActionsToPerformWhenItemLoaded
                        tmpAction.Invoke(Me)
                    Next
                    ActionsToPerformWhenItemLoaded.Clear()
                End If

            Catch ex As Exception
                ' On failure the error is logged, the user is told, and the full message is put on
                ' the clipboard (clipboard errors are ignored). The form then closes instead of
                ' showing a half-set-up record.
                xError($"Unable to set detail item: {ex.ToFullMessage}")
                XtraMessageBox.Show("An error occurred trying to display the object, an error has been logged", "Error Occurred")
                Try
                    System.Windows.Forms.Clipboard.SetText(ex.ToFullMessage)
                Catch exx As Exception

                End Try

                Me.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns DetailItem typed as BaseObject.
    ''' </summary>
    Private Function GetBaseObject() As BaseObject
        Return DetailItem
    End Function

End Class
End Namespace
