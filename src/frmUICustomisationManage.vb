' Manages saved screen customisations (views) for one screen key, in one of two modes picked by
' the constructor. In the manage mode, Load lists every view for the key, and selecting one sets
' CurrentUICustomisation, whose setter rebinds the title box and share grid and applies the
' permission result from CanWrite. The other mode hides the management group and either loads one
' view by ID or creates a new one, copying the caller's current layout data into it. Every edit,
' share, default and deletion goes through the session of UICustomisationManager.Current. Nothing
' is stored until Save commits that session, and Cancel drops it.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraLayout.Utils
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xUi
Imports Belnorex.xUtils
Imports Belnorex.Net
Imports Belnorex.Resources
Imports Belnorex.Security

Public Class frmUICustomisationManage

    ''' <summary>
    ''' Manage-mode constructor: ID stays 0, the global default row is hidden, and the form takes
    ''' the layout's preferred size.
    ''' </summary>
    Sub New(ByVal Key As String, Optional CurrentViewInfoData As String = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Key = Key
        Me.CurrentUICustomisationData = CurrentViewInfoData

        ' Makes Load fetch the whole list of views for Key rather than a single view.
        ManageMode = True

        lciGlobalView.SetVisible(False)

        Me.ClientSize = LayoutControl1.PreferredSize


    End Sub

    ''' <summary>
    ''' Single-view constructor: ManageMode stays False, so Load fetches view ID when ID &gt; 0 and
    ''' otherwise creates a new view for Key.
    ''' </summary>
    Sub New(ByVal Key As String, ByVal ID As Integer, CurrentViewInfoData As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ID = ID
        Me.Key = Key
        Me.CurrentUICustomisationData = CurrentViewInfoData

        lcgManage.Hide()
        lciGlobalView.SetVisible(False)

        ' Each dimension is clamped to a minimum of 700 by 600, so a preferred size of 650x800
        ' gives 700x800.
        Me.ClientSize = New Size(If(LayoutControl1.PreferredSize.Width < 700,
                                    700,
                                    LayoutControl1.PreferredSize.Width),
                                    If(LayoutControl1.PreferredSize.Height < 600,
                                       600,
                                       LayoutControl1.PreferredSize.Height))


    End Sub

    ''' <summary>
    ''' Only read in single-view mode: a value above 0 loads that view, and 0 or less creates a new
    ''' one.
    ''' </summary>
    Private ID As Integer
    Private Key As String = String.Empty
    ''' <summary>
    ''' The caller's current layout data, copied into a view's Data by btnNew, by Load in
    ''' single-view mode and by btnSetCurrentView.
    ''' </summary>
    Private CurrentUICustomisationData As String
    Private ManageMode As Boolean

    ''' <summary>
    ''' Shared handler for the three add-share menu items; the item's Tag ("u", "d" or "g") picks
    ''' whether the lookup lists users, dealers or dealer groups, and the same tag later picks which
    ''' share property is filled.
    ''' </summary>
    Private Sub AddShare(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        Dim tag As String = String.Empty

        If mi?.Tag IsNot Nothing Then tag = mi.Tag.ToString()


        Using f As New frmItemSelector
            If tag = "u" Then
                f.luEdit.SetupLookupEditAsync(Of User)(Nothing, False, False, False, False)
            Else
                If tag = "d" Then
                    f.luEdit.SetupLookupEditAsync(Of Dealer)(Nothing, False, False, False, False)
                Else
                    If tag = "g" Then
                        f.luEdit.SetupLookupEditAsync(Of DealerGroup)(Nothing, False, False, False, False)
                    End If
                End If

            End If

            If f.ShowDialog() = DialogResult.OK Then
                If Not f.luEdit.EditValue Is Nothing Then
                    ' The share is created only after a value was chosen; adding it to SharedWith
                    ' shows it in gcShare, which is bound to that collection, and it is stored
                    ' only when Save commits the session.
                    Dim vsw As New UICustomisationShare(Session)

                    If tag = "u" Then
                        Dim u As User = Session.GetObjectByKey(Of User)(f.luEdit.EditValue)
                        vsw.User = u
                    Else
                        If tag = "d" Then
                            Dim d As Dealer = Session.GetObjectByKey(Of Dealer)(f.luEdit.EditValue)
                            vsw.Dealer = d
                        Else
                            If tag = "g" Then
                                Dim dg As DealerGroup = Session.GetObjectByKey(Of DealerGroup)(f.luEdit.EditValue)
                                vsw.DealerGroup = dg
                            End If
                        End If
                    End If

                    CurrentUICustomisation.SharedWith.Add(vsw)
                End If
            End If
        End Using
    End Sub

    Private Sub btnActions_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btnActions.ButtonClick

        ' Button index 0 opens the add menu; any other button removes the focused share.
        If e.Button.Index = 0 Then

            Dim mnu As DevExpress.Utils.Menu.DXPopupStandardMenu = CreatePopup.AddItems(
                New DevExpress.Utils.Menu.DXMenuItem("Add User",
                                                     New EventHandler(AddressOf AddShare),
                                                     Images.User16) With {.Tag = "u"},
                New DevExpress.Utils.Menu.DXMenuItem("Add Dealer",
                                                     New EventHandler(AddressOf AddShare),
                                                     Images.Dealer16) With {.Tag = "d"},
                New DevExpress.Utils.Menu.DXMenuItem("Add Dealer Group",
                                                     New EventHandler(AddressOf AddShare),
                                                     Images.DealerGroup16) With {.Tag = "g"})

            btnActions.ShowButtonPopup(mnu, e)
        Else

            If Not gvShare.GetFocusedRow() Is Nothing Then
                ' With DeleteObjectOnRemove set, Remove also marks the share object deleted in the
                ' session instead of only unlinking it, so the row is deleted on commit.
                CurrentUICustomisation.SharedWith.DeleteObjectOnRemove = True
                CurrentUICustomisation.SharedWith.Remove(gvShare.GetFocusedRow())
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' One commit writes every pending change made in this form: titles, shares, defaults,
        ' deletions and new views.
        UICustomisationManager.Current.Session.CommitChanges()

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Replaces the selected view's stored layout with the caller's current layout data.
    ''' </summary>
    Private Sub btnSetCurrentView_Click(ByVal sender As Object, ByVal e As EventArgs)
        CurrentUICustomisation.Data = CurrentUICustomisationData
    End Sub

    Dim fCurrentUICustomisation As UICustomisation

    ''' <summary>
    ''' Returns True when the current user owns the view, when any share with CanWrite set names the
    ''' user, the user's dealer or one of the user's dealer groups, or when the user is a superuser;
    ''' a Nothing view gives False.
    ''' </summary>
    Private Function CanWrite(ByVal ui As UICustomisation) As Boolean
        If ui Is Nothing Then Return False

        Dim write As Boolean = False

        ' A missing owner compares as -1, and the same substitution is used for a share's user and
        ' dealer below.
        If If(ui.Owner Is Nothing, -1, ui.Owner.ID) = Session.UserId Then
            write = True
        Else


            Dim bAllowedToWrite = ui.SharedWith.Any(Function(v)
                                                  Dim canWriteFlag As Boolean = v.CanWrite

                                                  If If(v.User Is Nothing, -1, v.User.ID) = Session.UserId AndAlso canWriteFlag Then
                                                      Return True
                                                  End If

                                                  If If(v.Dealer Is Nothing, -1, v.Dealer.ID) = Session.GetUserInfo(False).DealerId AndAlso canWriteFlag Then
                                                      Return True
                                                  End If

                                                  ' A dealer-group share matches only when that
                                                  ' group's ID is in the user's DealerGroupIds.
                                                  If Not v.DealerGroup Is Nothing AndAlso Session.GetUserInfo(False).DealerGroupIds.Contains(v.DealerGroup.ID) And canWriteFlag Then Return True

                                                  Return False
                                              End Function)
            write = bAllowedToWrite

        End If

        ' The superuser check runs after both branches, so it grants write even to views with no
        ' owner and no shares.
        If SecuritySystem.IsSuperUser(Session.UserId) Then write = True

        Return write
    End Function

    Private Sub DiscardButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Drops every uncommitted change in the shared session, so nothing edited in this form is
        ' kept.
        UICustomisationManager.Current.Session.DropChanges()

        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub gvShare_CustomUnboundColumnData(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gvShare.CustomUnboundColumnData
        ' Text for the unbound column: the user's full name is preferred, then the dealer's
        ' display name, then the group name; a share with none of these set shows "<invalid>".
        If e.Column Is colSharedWith Then
            If e.IsGetData Then
                Dim vs As UICustomisationShare = TryCast(e.Row, UICustomisationShare)

                If Not vs Is Nothing Then
                    If Not vs.User Is Nothing Then
                        e.Value = vs.User.Fullname
                    Else
                        If Not vs.Dealer Is Nothing Then
                            e.Value = vs.Dealer.DisplayName
                        Else
                            If Not vs.DealerGroup Is Nothing Then
                                e.Value = vs.DealerGroup.Name
                            Else
                                e.Value = "<invalid>"
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub


    Private Sub lstViews_ContextButtonClick(ByVal sender As Object, ByVal e As DevExpress.Utils.ContextItemClickEventArgs) Handles lstViews.ContextButtonClick
        Dim View As UICustomisation = TryCast(e.DataItem, UICustomisation)

        ' CanWrite returns False for Nothing, so an item that is not a UICustomisation gets the
        ' permission message before the null check is reached.
        If Not CanWrite(View) Then
            XtraMessageBox.Show("You don't have permission to delete this view")
            Exit Sub
        End If

        If Not View Is Nothing Then
            If XtraMessageBox.Show(String.Format("Are you sure you wish to delete ({0}) ?", View.Title),
                                   "Confirm",
                                   MessageBoxButtons.YesNoCancel,
                                   MessageBoxIcon.Question
                                  ) = DialogResult.Yes Then
                ' Removing the view from the collection bound to lstViews takes it off the list,
                ' and DeleteObjectOnRemove marks it deleted so Save removes it from storage.
                UICustomisations.DeleteObjectOnRemove = True
                UICustomisations.Remove(View)
            End If
        End If
    End Sub

    Private Sub lstViews_CustomizeContextItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ViewInfo.ListBoxControlContextButtonCustomizeEventArgs) Handles lstViews.CustomizeContextItem
        Dim View As UICustomisation = CType(e.Item, UICustomisation)

        ' Hides and disables the delete button on views the user cannot write, the same test the
        ' click handler applies.
        If Not CanWrite(View) Then
            Dim delBtn As DevExpress.Utils.ContextButton = TryCast(e.ContextItem, DevExpress.Utils.ContextButton)
            delBtn.Visibility = DevExpress.Utils.ContextItemVisibility.Hidden
            delBtn.Enabled = False
        End If

    End Sub

    Private Sub lstViews_CustomizeItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.CustomizeTemplatedItemEventArgs) Handles lstViews.CustomizeItem
        Dim View As UICustomisation = TryCast(e.DataItem, UICustomisation)

        If Not View Is Nothing Then
            ' Elements 6, 1 and 4 are fixed positions in lstViews' item template; for example, a
            ' view with 3 shares that is both startup and global default shows "3 shares" and
            ' "true (global)".
            e.TemplatedItem.Elements(6).Text = If(View.SharedWith.Count > 0, String.Format("{0} shares", View.SharedWith.Count), "no shares")
            e.TemplatedItem.Elements(1).Text = If(View.StartupDefault, "true", "false") & If(View.GlobalDefault, " (global)", String.Empty)
            e.TemplatedItem.Elements(4).Text = If(View.Owner?.Fullname, "unknown")
        End If
    End Sub

    Private Sub lstViews_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstViews.SelectedIndexChanged
        CurrentUICustomisation = TryCast(lstViews.SelectedItem, UICustomisation)

    End Sub

    ''' <summary>
    ''' The setter stores the view and then rebinds every detail control to it; the getter only
    ''' returns the stored field.
    ''' </summary>
    Public Property CurrentUICustomisation As UICustomisation
        Set(ByVal value As UICustomisation)
            fCurrentUICustomisation = value
            ' Reads back through the getter, which already returns the value just stored.
            Dim write As Boolean = CanWrite(CurrentUICustomisation)

            ' Binds the title box to the view, so typing a title edits the object in the session
            ' directly and is kept only on Save.
            txtTitle.Bind(CurrentUICustomisation, UICustomisation.Fields.Title, BindType.Normal, Nothing)
            txtTitle.ReadOnly = Not write


            colCanWrite.Bind(UICustomisationShare.Fields.CanWrite, BindType.Normal)
            gcShare.ShowOnlyPredefinedDetails = True
            ' With no view selected, the null-conditional leaves the share grid with no data
            ' source.
            gcShare.DataSource = CurrentUICustomisation?.SharedWith

            colCanWrite.OptionsColumn.ReadOnly = Not write

            ' Hiding the actions item removes both add and remove share buttons for views the user
            ' cannot write.
            lciActions.SetVisible(write)

            ' The detail group is shown, and the form resized to fit it, only the first time a
            ' view is set while the group is still hidden.
            If lcgDetail.Visibility = LayoutVisibility.Never Then
                lcgDetail.Show()
                Me.ClientSize = LayoutControl1.PreferredSize
            End If

        End Set
        Get
            Return fCurrentUICustomisation
        End Get
    End Property

    Public ReadOnly Property Session As BelnorexSession
        Get
            ' Every session use in this form resolves to the manager's session, which is why Save
            ' and Cancel cover all edits at once.
            Return UICustomisationManager.Current.Session
        End Get
    End Property

    ''' <summary>
    ''' Filled only in manage mode; both default lookups choose from this collection.
    ''' </summary>
    Dim UICustomisations As XPCollection(Of UICustomisation)

    Private Sub luGlobalDefault_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles luGlobalDefault.ButtonClick
        If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis Then
            Dim View As UICustomisation = XtraInputBoxHelper.ShowLookup(UICustomisations,
                                                                        "Select Global Default",
                                                                        "Select the global default for all users who don't specify their own default",
                                                                        luGlobalDefault.EditValue,
                                                                        "Title",
                                                                        New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {UICustomisation.Fields.Title.ToLookupColumn("Title", System.Windows.Forms.SortOrder.Ascending)
                                                                       })

            ' Every loaded view's flag is cleared before the chosen one is set, so at most one
            ' view in the collection is the global default; cancelling the lookup leaves the flags
            ' unchanged.
            If Not View Is Nothing Then
                For Each vi As UICustomisation In UICustomisations
                    vi.GlobalDefault = False
                Next

                View.GlobalDefault = True
                luGlobalDefault.EditValue = View
            End If

        Else

            If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Delete Then
                Dim msg As New XtraMessageBoxArgs
                msg.Caption = "Clear Global Default?"
                msg.Text = "Are you sure you wish to remove the global default view?"
                msg.Icon = System.Drawing.SystemIcons.Question
                msg.Buttons = New System.Windows.Forms.DialogResult() {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}

                If XtraMessageBox.Show(msg) = DialogResult.Yes Then
                    ' Clearing the flag on all loaded views removes the global default without
                    ' picking another one.
                    luGlobalDefault.EditValue = Nothing
                    For Each vi As UICustomisation In UICustomisations
                        vi.GlobalDefault = False
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub luUserDefault_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles luUserDefault.ButtonClick
        If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis Then
            Dim uiDef As UICustomisation = XtraInputBoxHelper.ShowLookup(UICustomisations, "Select User Default", "Select the view that will display automatically", luUserDefault.EditValue, "Title", New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {UICustomisation.Fields.Title.ToLookupColumn("Title", System.Windows.Forms.SortOrder.Ascending)})

            If Not uiDef Is Nothing Then
                ' The user default is a separate UICustomisationDefault object linking the current
                ' user to a view.
                Dim u As User = Session.GetCurrentUser
                ' This is the current user's default for this screen key. At most one is looked
                ' up, and it is deleted below before the new default is added.
                Dim userDef As UICustomisationDefault = u.UICustomisationDefaults.Where(Function(d) d.UICustomisation?.Key = Key).FirstOrDefault

                If Not userDef Is Nothing Then
                    userDef.Delete(False)
                End If

                ' The new default is added to both the user's and the chosen view's collections,
                ' which ties it to both sides.
                userDef = New UICustomisationDefault(Session)

                u.UICustomisationDefaults.Add(userDef)
                uiDef.UserDefaults.Add(userDef)
                luUserDefault.EditValue = uiDef
            End If

        Else

            If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Delete Then
                Dim msg2 As New XtraMessageBoxArgs
                msg2.Caption = "Clear User Default?"
                msg2.Text = "Are you sure you wish to remove the user default view and use BMS's default view?"
                msg2.Icon = System.Drawing.SystemIcons.Question
                msg2.Buttons = New System.Windows.Forms.DialogResult() {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                If XtraMessageBox.Show(msg2) = DialogResult.Yes Then
                    luUserDefault.EditValue = Nothing

                    ' luUserDefault.EditValue was cleared just above, so the second condition
                    ' holds for any existing default that points to a view.
                    Dim userDef As UICustomisationDefault = Session.GetCurrentUser.UICustomisationDefaults.Where(Function(d) d.UICustomisation?.Key = Key).FirstOrDefault

                    If Not userDef Is Nothing AndAlso userDef.UICustomisation IsNot CType(luUserDefault.EditValue, UICustomisation) Then
                        userDef.Delete(False)
                    End If


                End If
            End If
        End If
    End Sub

    Private Async Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ' The view is created for this key with the caller's layout, then given the title "New
        ' View"; setting the property shows it in the detail controls.
        Me.CurrentUICustomisation = Await UICustomisationManager.Current.CreateAsync(Me.Key, Me.CurrentUICustomisationData)
        Me.CurrentUICustomisation.Title = "New View"
        Me.CurrentUICustomisation.Data = Me.CurrentUICustomisationData
    End Sub

    Private Async Sub frmUICustomisationManage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The busy overlay covers the whole asynchronous load, and Finally removes it on both
        ' success and failure.
        ShowBusyOverlay(Me, False)
        Try
            If ManageMode Then

                Dim res = UICustomisations
                UICustomisations = Await UICustomisationManager.Current.GetCollectionAsync(Key)
                ' Loads the SharedWith collections up front for the share counts in CustomizeItem,
                ' and makes the owner's full name displayable for the item template.
                UICustomisations.PreFetch(UICustomisation.Fields.SharedWith.PropertyName)
                UICustomisations.EnsureDisplayable(UICustomisation.Fields.Owner.Fullname)
                lstViews.DataSource = UICustomisations
                lstViews.DisplayMember = UICustomisation.Fields.Title.PropertyName
                ' Shows the current user's stored default for this key in the user default lookup.
                luUserDefault.EditValue = Await UICustomisationManager.Current.GetDefaultUserAsync(Key)
            Else
                If Me.ID > 0 Then
                    Me.CurrentUICustomisation = Await UICustomisationManager.Current.GetAsync(Me.ID)
                    ' The loaded view's stored layout is replaced by the caller's current layout;
                    ' this is kept only if Save commits it.
                    Me.CurrentUICustomisation.Data = Me.CurrentUICustomisationData
                Else
                    Me.CurrentUICustomisation = Await UICustomisationManager.Current.CreateAsync(Me.Key, Me.CurrentUICustomisationData)
                End If
            End If

        Catch ex As Exception
            ' Any load failure shows the message and sets DialogResult to Cancel, which closes the
            ' form when it is shown as a dialog.
            XtraMessageBox.Show($"Error Occurred: {ex.Message}")
            DialogResult = DialogResult.Cancel

        Finally
            HideBusyOverlay(Me)
        End Try


    End Sub


End Class
