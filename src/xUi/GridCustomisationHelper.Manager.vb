' Loads and lists the saved grid layouts for this helper's UI key. LoadUserDefaultView applies the
' stored default at most once per instance, or falls back to the built-in columns.
' ReloadCustomViews rebuilds the View menu and the Save View As submenu from
' UICustomisationManager records. Both use fUIKey and fSession, and ReloadCustomViews also uses
' the menu buttons that Attach stores or creates, so Attach has to run first. Saved-view entries
' and owner submenus carry an ID in their Tag, and that is how the next rebuild finds the entries
' of the previous pass.
Imports System.Threading.Tasks
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Security
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Namespace xUi
Partial Public Class GridCustomisationHelper

#Region "Public Functions"

    ''' <summary>
    ''' Applies the user's stored default layout on the first call and returns at once on later
    ''' calls. LoadDefaultViewCompleted is raised at the end on both paths, so subscribers learn
    ''' when the grid has its first layout.
    ''' </summary>
    Public Async Function LoadUserDefaultView() As Task

        If fIsDefaultViewLoaded Then Exit Function
        ' The flag is set before the await. A second call made while the lookup is still running
        ' therefore also returns at once instead of loading twice.
        fIsDefaultViewLoaded = True

        Dim defaultView = Await UICustomisationManager.Current.GetDefaultAnyAsync(fUIKey)
        If defaultView IsNot Nothing Then

            ' Assigning the property runs its setter, which checks the saved data, restores the
            ' layout and updates the View caption.
            CurrentUICustomisation = defaultView

        Else

            ' With no stored default, the grid is cleared and LoadDefaultView handlers add the
            ' built-in columns. ViewChanged then receives the current customisation info as its
            ' sender, not this helper.
            OnLoadDefaultView()
            RaiseEvent ViewChanged(GetGridViewCustomisationInfo, New EventArgs)

        End If

        RaiseEvent LoadDefaultViewCompleted(Me, New EventArgs)

    End Function

    ''' <summary>
    ''' Rebuilds the saved-view entries of the View menu. When views exist, it also rebuilds the
    ''' writable entries of Save View As. It does nothing while CustomisationEnabled is False.
    ''' </summary>
    Public Async Function ReloadCustomViews() As Task

        If CustomisationEnabled Then

            ' The loop walks backwards because RemoveAt shifts the indices of later links. Only
            ' items whose Tag is an Integer are removed and disposed, so the fixed buttons added
            ' in Attach, which have no Tag, stay in place.
            For i As Integer = Me.fViewMenuButton.ItemLinks.Count - 1 To 0 Step -1
                If TypeOf Me.fViewMenuButton.ItemLinks.Item(i).Item.Tag Is Integer Then
                    Dim oldItem = Me.fViewMenuButton.ItemLinks.Item(i).Item
                    Me.fViewMenuButton.ItemLinks.RemoveAt(i)
                    oldItem.Dispose()

                End If
            Next

            Dim noneSelected = False

            ' The cache for this key is cleared first, so the queries below read current records
            ' rather than a list from before a save or edit.
            Await UICustomisationManager.Current.ClearViewCache(fUIKey)

            Dim defaultView = Await UICustomisationManager.Current.GetDefaultUserAsync(fUIKey)
            Dim viewIds As New List(Of Integer)
            ' The first link recorded in LinksPersistInfo is the anchor. InsertItem puts each new
            ' item just before it, so successive inserts keep their query order.
            Dim firstLink As BarButtonItemLink = CType(Me.fViewMenuButton.LinksPersistInfo(0).Link, BarButtonItemLink)

            Dim sharedMenus As New Dictionary(Of Integer, BarSubItem)

            For Each record As ViewRecord In Await UICustomisationManager.Current.GetViewAsync(fUIKey)
                Dim fieldsUICustomisation As UICustomisation.FieldsClass = UICustomisation.Fields
                viewIds.Add(record(UICustomisation.Fields.ID))

                Dim viewButton As New BarButtonItem(Me.BarManager, "")
                ' This is set inside the loop, so the separator above the anchor appears only when
                ' at least one view was returned.
                firstLink.BeginGroup = True

                viewButton.Name = $"{record(fieldsUICustomisation.Key)}-{record(fieldsUICustomisation.ID)}"
                ' ViewChange reads this ID back through CInt to load the view. The removal loop
                ' above tests this Tag on the next rebuild.
                viewButton.Tag = record(fieldsUICustomisation.ID.PropertyName)
                viewButton.Caption = record(fieldsUICustomisation.Title)

                ' The user's default view gets the favourite glyph. When there is no default, the
                ' null-conditional makes this test fail.
                If defaultView?.ID = record(fieldsUICustomisation.ID.PropertyName) Then
                    viewButton.Glyph = Resources.Images.Favorite16
                    noneSelected = True
                Else
                    viewButton.Glyph = Resources.Images.UICustomisation16
                End If
                AddHandler viewButton.ItemClick, AddressOf ViewChange

                ' Views owned by the current user go straight into the View menu. Views owned by
                ' others are grouped under a "Shared by" submenu for their owner.
                If record(fieldsUICustomisation.Owner.ID) = fSession.UserId Then
                    Me.fViewMenuButton.InsertItem(firstLink, viewButton)

                Else

                    ' There is one submenu per owner ID: the first view from an owner creates it
                    ' and later views join it. For example, three views from owner 12 and one from
                    ' owner 40 give two submenus.
                    If sharedMenus.ContainsKey(record(fieldsUICustomisation.Owner.ID)) = False Then
                        Dim ownerMenu As New BarSubItem(Me.BarManager, "")
                        ownerMenu.Caption = $"Shared by {record(fieldsUICustomisation.Owner.Fullname)}"
                        ownerMenu.Name = $"{record(fieldsUICustomisation.Key)}-Owner{record(fieldsUICustomisation.Owner.ID)}"
                        ownerMenu.Tag = record(fieldsUICustomisation.Owner.ID)
                        ownerMenu.ImageOptions.SvgImage = Resources.Images.UserSvg
                        sharedMenus.Add(record(fieldsUICustomisation.Owner.ID), ownerMenu)
                    End If

                    sharedMenus(record(fieldsUICustomisation.Owner.ID)).AddItem(viewButton)
                End If
            Next


            ' Owner submenus are inserted after the loop, ordered by caption (that is, by owner
            ' name), so they follow the user's own views.
            For Each ownerMenu As BarSubItem In sharedMenus.Values.OrderBy(Function(i) i.Caption).ToList
                Me.fViewMenuButton.InsertItem(firstLink, ownerMenu)
            Next
            ' Save View As is rebuilt only when the query returned at least one view. With none,
            ' its earlier entries are left as they were.
            If viewIds.Count > 0 Then
                For i As Integer = Me.fSaveViewMenuButton.ItemLinks.Count - 1 To 0 Step -1
                    If TypeOf Me.fSaveViewMenuButton.ItemLinks.Item(i).Item.Tag Is Integer Then
                        Dim obarItem = Me.fSaveViewMenuButton.ItemLinks.Item(i).Item
                        Me.fSaveViewMenuButton.ItemLinks.RemoveAt(i)
                        obarItem.Dispose()
                    End If

                Next
                ' The flag is reused here to track whether a startup-default entry has been
                ' inserted into Save View As. The value from the loop above is discarded.
                noneSelected = False

                ' Shares are fetched once for the key and then filtered per view below, rather
                ' than queried for each record.
                Dim shares = Await UICustomisationManager.Current.GetViewSharesAsync(fUIKey)

                For Each record As ViewRecord In Await UICustomisationManager.Current.GetViewAsync(fUIKey)
                    Dim fieldsUICustomisation As UICustomisation.FieldsClass = UICustomisation.Fields
                    Dim writeAllowed As Boolean = False
                    'Is Owner?
                    If fSession Is Nothing Then Exit Function
                    If record(UICustomisation.Fields.Owner.ID) = fSession.UserId Then
                        writeAllowed = True
                    Else
                        Try
                            ' Narrows the shares to rows for this view. The Finally clears the
                            ' filter again, so the next record starts from the full list.
                            shares.Filter = UICustomisationShare.Fields.UICustomisation.ID = New OperandValue(record(UICustomisation.Fields.ID))

                            For Each share As ViewRecord In shares
                                'Check if is Shared with user/dealer/dealergroup
                                If CBool(share(UICustomisationShare.Fields.CanWrite)) Then
                                    ' A share without a user ID is compared as -1.
                                    If (If(share(UICustomisationShare.Fields.User.ID), -1)) = fSession.UserId Then writeAllowed = True
                                    Dim userInfo = SecuritySystem.GetInfo(fSession.UserId, False)

                                    ' Dealer match: the share names a dealer equal to the current
                                    ' user's dealer as reported by SecuritySystem.GetInfo.
                                    If Not share(UICustomisationShare.Fields.Dealer.ID) Is Nothing AndAlso share(UICustomisationShare.Fields.Dealer.ID) = userInfo.DealerId Then writeAllowed = True
                                    ' Dealer-group match: the share's group is one of the user's
                                    ' groups. A single matching share with CanWrite is enough to
                                    ' list the view for saving.
                                    If Not share(UICustomisationShare.Fields.DealerGroup.ID) Is Nothing AndAlso userInfo.DealerGroupIds.Any(Function(g) g = CInt(share(UICustomisationShare.Fields.DealerGroup.ID))) Then writeAllowed = True

                                End If

                            Next
                        Catch ex As Exception
                        Finally
                            shares.Filter = Nothing
                        End Try

                    End If

                    If writeAllowed Then
                        Dim viewButton As New BarButtonItem
                        ' The insert position depends on noneSelected. Entries go before the first
                        ' persisted link until a startup-default entry has been added, and before
                        ' the second one after that.
                        Me.fSaveViewMenuButton.InsertItem(Me.fSaveViewMenuButton.LinksPersistInfo(If(noneSelected, 1, 0)).Link, viewButton)

                        viewButton.Name = $"{record(fieldsUICustomisation.Key)}-{record(fieldsUICustomisation.ID)}"
                        viewButton.Tag = record(fieldsUICustomisation.ID)
                        viewButton.Caption = record(fieldsUICustomisation.Title)
                        ' Startup-default views show the favourite icon and move the insert
                        ' position for the entries that follow.
                        If record(fieldsUICustomisation.StartupDefault) Then
                            viewButton.ImageOptions.SvgImage = Resources.Images.FavoriteSvg
                            noneSelected = True
                        Else
                            viewButton.ImageOptions.SvgImage = Resources.Images.UICustomisationSvg
                        End If
                        ' Clicking opens the manage dialog for this view ID with the current
                        ' layout; see ViewSave.
                        AddHandler viewButton.ItemClick, AddressOf ViewSave
                    End If
                Next
            End If
        End If
    End Function
#End Region
End Class
End Namespace
