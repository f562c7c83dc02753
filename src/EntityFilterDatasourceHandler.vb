' Builds and maintains the tree of filter items shown in a BelnorexEntityTreeList, using the
' shared EntityDataInfo cache as its data. The constructor binds an EntityFilterItems collection
' as the tree's data source and subscribes to the cache lists' ListChanged events. UpdateNodes
' queues every cached dealer and user, and each new cache entry is queued one at a time.
' AddDealers drains the dealer queue and then calls AddUsers, so users are attached once their
' dealer nodes exist; flags stop a drain from starting while another runs. Nodes are kept in
' ID-keyed dictionaries and reused across rebuilds. RefreshReminders loads per-user reminder
' counts on a background task and applies the changes through the tree's Invoke.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Data.Objects

Public Class EntityFilterDatasourceHandler
	Implements ISupportInitialize
	Implements IDisposable

	Private fTreelist As BelnorexEntityTreeList
	Private fItems As EntityFilterItems
	Private fCurrentUser As User
	''' <summary>
	''' Reading EntityDataInfo.Cache here may create the cache, and its load is then marshalled to
	''' this thread's synchronization context.
	''' </summary>
	Sub New(ByVal TreeList As BelnorexEntityTreeList)
		BeginInit()
		fItems = New EntityFilterItems(Nothing)
		fTreelist = TreeList
		fTreelist.TreeListControl.DataSource = fItems
		AddHandler EntityDataInfo.Cache.Users.ListChanged, AddressOf UserListChanged
		AddHandler EntityDataInfo.Cache.Dealers.ListChanged, AddressOf DealerListChanged
		EndInit()
	End Sub

	''' <summary>
	''' UserIds limits the refresh; Nothing or empty refreshes every user. It does nothing while
	''' initializing, when ShowRemindersUpUntil is before 1980, or before the tree has a handle,
	''' which the TreeList.Invoke calls below rely on.
	''' </summary>
	Public Sub RefreshReminders(Optional UserIds As IEnumerable(Of Integer) = Nothing)
		If Not Me.IsInitializing Then
			If TreeList.ShowRemindersUpUntil.Year < 1980 OrElse Not TreeList.IsHandleCreated Then Exit Sub
			Task.Factory.StartNew(Sub()
									  TreeList.RemindersLoading(True)
									  Using session = DataModule.CreateSession
										  Using view As XPView = session.GetView(Of User)(Nothing, True, False, False)
											  If UserIds IsNot Nothing AndAlso UserIds.Count > 0 Then
												  Dim _operands As New List(Of OperandValue)
												  UserIds.ToList.ForEach(Sub(id) _operands.Add(New OperandValue(id)))
												  view.Criteria = New InOperator(User.Fields.ID, _operands.ToArray)
											  End If
											  With view
												  .AddProperty(User.Fields.ID)
												  ' Adds a computed column named "Reminders", built
												  ' from ShowRemindersUpUntil; it is read back by that
												  ' name in the loop below.
												  .Properties.Add(New ViewProperty("Reminders", SortDirection.None, User.GetReminderJoinOperandField(TreeList.ShowRemindersUpUntil), False, True))
												  .Count()
											  End With

											  ' Passes the change rather than the total, worked
											  ' out on the UI thread inside Invoke; for example,
											  ' stored 2 and fetched 5 gives AddReminders(3).
											  Dim setReminders As Action(Of EntityFilterItem, Integer) = Sub(UserItem, ReminderCount)
																											 If Not ReminderCount = UserItem.Reminders Then
																												 Dim difference = (ReminderCount - UserItem.Reminders)
																												 If TreeList IsNot Nothing Then
																													 TreeList.Invoke(Sub() UserItem.AddReminders(ReminderCount - UserItem.Reminders))
																												 End If
																											 End If
																										 End Sub

											  For Each result As ViewRecord In view
												  Dim userId As Integer = result(User.Fields.ID)
												  ' Users without a node, such as those never added
												  ' because ShowUsers is off, are skipped.
												  Dim userItem As EntityFilterItem = If(UserItems.ContainsKey(userId), UserItems(userId), Nothing)
												  If userItem IsNot Nothing Then setReminders(userItem, result("Reminders"))
												  ' The signed-in user's count is also applied to the
												  ' separate "my user" node.
												  If TreeList.Session.UserId = userId Then
													  userItem = Find(Of EntityFilterItemMyUser).FirstOrDefault
													  If userItem IsNot Nothing Then setReminders(userItem, result("Reminders"))
												  End If
											  Next
										  End Using
										  TreeList.RemindersLoading(False)
									  End Using
								  End Sub)
		End If

	End Sub
	Public IsInitializing As Boolean = False
	Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		IsInitializing = True
	End Sub
	Public Sub EndInit() Implements ISupportInitialize.EndInit
		IsInitializing = False
	End Sub
	Private IsCreating As Boolean
	''' <summary>
	''' While IsCreating is set, AddDealers and AddUsers calls raised by list events only leave
	''' items queued. The Finally block clears the flag and drains everything once, even if queuing
	''' failed.
	''' </summary>
	Public Sub UpdateNodes()
		IsCreating = True
		Try
			' Only the visible collection is cleared; DealerItems and UserItems keep their nodes,
			' and those nodes are reused by ID.
			Items.Clear()
			' The cache lists are copied so that adds made while enumerating do not disturb the
			' loop.
			Dim dealers = New List(Of DealerInfo)(EntityDataInfo.Cache.Dealers)
			For Each Item In dealers
				DealersToAdd.Enqueue(Item)
			Next
			Dim userInfos = New List(Of UserInfo)(EntityDataInfo.Cache.Users)
			For Each item In userInfos
				UsersToAdd.Enqueue(item)
			Next
		Catch ex As Exception

		Finally
			IsCreating = False
			AddDealers()
		End Try
		RefreshReminders()
	End Sub
	Private disposedValue As Boolean

	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then
		End If
		Me.disposedValue = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		fTreelist = Nothing
		fItems.Clear()
		fItems = Nothing
		' The cache is shared and outlives this handler, so without unhooking, cache events would
		' keep reaching a handler whose tree and items are gone.
		RemoveHandler EntityDataInfo.Cache.Users.ListChanged, AddressOf UserListChanged
		RemoveHandler EntityDataInfo.Cache.Dealers.ListChanged, AddressOf DealerListChanged
	End Sub

	Private DealersToAdd As New Queue(Of DealerInfo)
	Private DealerItems As New Dictionary(Of Integer, EntityFilterItemDealer)
	Private IsAddingDealers As Boolean = False
	Private Sub AddDealer(ByVal Dealer As DealerInfo)
		DealersToAdd.Enqueue(Dealer)
		AddDealers()
	End Sub
	''' <summary>
	''' Returns early while a drain or UpdateNodes is running; anything queued stays until the
	''' running pass reaches it.
	''' </summary>
	Private Sub AddDealers()
		If IsAddingDealers Or IsCreating Then Exit Sub
		IsAddingDealers = True
		Try
			While DealersToAdd.Count > 0
				Dim source = DealersToAdd.Dequeue
				' With ShowDealers off, dealers are dequeued and dropped.
				If TreeList.OptionsGroup.ShowDealers Then
					Dim dealerItem As EntityFilterItemDealer
					If Not (DealerItems.ContainsKey(source.ID)) Then
						dealerItem = New EntityFilterItemDealer With {
							.ID = source.ID,
							.Title = (If(source.Inactive, "(!) ", String.Empty)) & source.TradingName
						   }
						DealerItems.Add(dealerItem.ID, dealerItem)
					Else
						dealerItem = DealerItems(source.ID)
					End If
					dealerItem.ID = source.ID
					' Inactive dealers get a "(!) " prefix, so an inactive "North" shows as "(!)
					' North".
					dealerItem.Title = (If(source.Inactive, "(!) ", String.Empty)) & source.TradingName
					dealerItem.Inactive = source.Inactive
					' A hidden inactive dealer still has its node in DealerItems, so users for it
					' are attached to a node that is not in the tree.
					If Not TreeList.ShowInactiveDealers AndAlso dealerItem.Inactive Then
						Continue While
					End If
					If fTreelist.OptionsGroup.ShowDealers Then
						' Managed dealers also go under one "My Managed Dealers" group, placed
						' after the my-user node if it exists and at the top otherwise.
						If TreeList.Session.GetUserInfo(False).DealersManagedIds.Contains(source.ID) Then
							Dim supervisorsItem As EntityFilterItemDealerManager = Find(Of EntityFilterItemDealerManager).FirstOrDefault
							If supervisorsItem Is Nothing Then
								supervisorsItem = New EntityFilterItemDealerManager
								supervisorsItem.Title = "My Managed Dealers"
								Dim userItem As EntityFilterItemMyUser = Find(Of EntityFilterItemMyUser).FirstOrDefault
								Items.Insert(If(userItem Is Nothing, 0, 1), supervisorsItem)
							End If
							If supervisorsItem.Children.Where(Function(item) item.ID = source.ID).Count = 0 Then
								supervisorsItem.Children.Add(dealerItem)
							End If
						End If
					End If

					' With category grouping, a dealer is placed under a node whose title matches
					' its category, created on first use; a dealer with no category goes at the
					' root.
					If TreeList.OptionsGroup.ShowDealerCategory Then
						If source.Category IsNot Nothing AndAlso TreeList.OptionsGroup.ShowDealerCategory Then
							Dim categoryItem As EntityFilterItemDealerType = Find(Of EntityFilterItemDealerType).Where(Function(item) item.Title = source.Category).FirstOrDefault
							If categoryItem Is Nothing Then
								categoryItem = New EntityFilterItemDealerType With {.Title = source.Category}
								Items.Add(categoryItem)
							End If
							If categoryItem.Children.Where(Function(item) item.ID = dealerItem.ID).Count() = 0 Then
								categoryItem.Children.Add(dealerItem)
							End If
						Else
							If Items.Where(Function(item) item.ID = dealerItem.ID).Count = 0 Then
								Items.Add(dealerItem)
							End If
						End If
					Else
						If Items.Where(Function(item) item.ID = dealerItem.ID).Count = 0 Then
							Items.Add(dealerItem)
						End If

					End If
				End If
			End While

		Catch ex As Exception

		Finally
			IsAddingDealers = False
		End Try
		' Users are processed after dealers so that their dealer nodes can be looked up in
		' DealerItems.
		AddUsers()
	End Sub

	Private UsersToAdd As New Queue(Of UserInfo)
	Private UserItems As New Dictionary(Of Integer, EntityFilterItemUser)
	Private Sub AddUser(ByVal User As UserInfo)
		UsersToAdd.Enqueue(User)
		AddUsers()
	End Sub
	Private IsAddingUsers As Boolean = False
	Private Sub AddUsers()
		' Also waits while dealers are draining; AddDealers calls this again when it finishes.
		If IsAddingUsers Or IsAddingDealers Or IsCreating Then Exit Sub
		IsAddingUsers = True
		Try
			While UsersToAdd.Count > 0
				Dim source As UserInfo = UsersToAdd.Dequeue
				If fTreelist.OptionsGroup.ShowUsers Then
					Dim userItem As EntityFilterItemUser
					If Not (UserItems.ContainsKey(source.ID)) Then
						userItem = New EntityFilterItemUser(source)
						UserItems.Add(source.ID, userItem)
					Else
						userItem = DirectCast(UserItems(source.ID), EntityFilterItemUser)
					End If
					' The my-user node is inserted once, at index 0, and before the inactive
					' check, so the user's own entry appears even when inactive.
					If fTreelist.OptionsGroup.ShowMy AndAlso TreeList.Session.UserId = source.ID Then
						If Me.Find(Of EntityFilterItemMyUser).Count = 0 Then
							Items.Insert(0, New EntityFilterItemMyUser(source))
						End If
					End If
					If Not TreeList.ShowInactiveUsers AndAlso userItem.Inactive Then
						Continue While
					End If
					If fTreelist.OptionsGroup.ShowSupervised Then
						If TreeList.Session.GetUserInfo(False).SupervisesUserIds.Contains(source.ID) Then
							Dim supervisorsItem As EntityFilterItemSupervisor = Find(Of EntityFilterItemSupervisor).FirstOrDefault
							If supervisorsItem Is Nothing Then
								supervisorsItem = New EntityFilterItemSupervisor
								Dim userItem2 As EntityFilterItemMyUser = Find(Of EntityFilterItemMyUser).FirstOrDefault
								Items.Insert(If(userItem2 Is Nothing, 0, 1), supervisorsItem)
							End If
							If supervisorsItem.Children.Where(Function(item) item.ID = source.ID).Count = 0 Then
								supervisorsItem.Children.Add(userItem)
							End If
						End If
					End If
					' With dealer grouping, a user is shown only under its dealer's node; a user
					' whose DealerID has no node is not placed anywhere.
					If fTreelist.OptionsGroup.ShowDealers Then
						If DealerItems.ContainsKey(source.DealerID) Then
							If Not DealerItems(source.DealerID).Children.Contains(userItem) Then
								DealerItems(source.DealerID).Children.Add(userItem)
							End If
						End If
					Else
						Items.Add(userItem)
					End If
				End If
			End While
		Catch ex As Exception
		Finally
			IsAddingUsers = False
			' OnFilterReady is raised at the end of each drain until the tree reports that it is
			' ready.
			If Not TreeList.IsReady Then
				TreeList.OnFilterReady()
			End If
		End Try
	End Sub

	Private Sub DealerListChanged(sender As Object, e As ListChangedEventArgs)
		' Only additions are handled; changes to existing cache entries do not update their nodes
		' here.
		If e.ListChangedType = ListChangedType.ItemAdded Then
			AddDealer(DirectCast(sender, BindingList(Of DealerInfo))(e.NewIndex))
		End If
	End Sub
	Private Function Find(Of T As EntityFilterItem)() As List(Of T)
		Return Find(Of T)(Me.Items)
	End Function
	''' <summary>
	''' Depth-first, parent before children, so the nearest-to-top match comes first for
	''' FirstOrDefault.
	''' </summary>
	Private Function Find(Of T As EntityFilterItem)(ByVal Source As EntityFilterItems) As List(Of T)
		Dim result As New List(Of T)
		For Each item In Source
			If TypeOf (item) Is T Then
				result.Add(DirectCast(item, T))
			End If
			If item.Children.Count > 0 Then
				result.AddRange(Find(Of T)(item.Children))
			End If
		Next
		Return result
	End Function
	Private Sub UserListChanged(sender As Object, e As ListChangedEventArgs)
		If e.ListChangedType = ListChangedType.ItemAdded Then
			AddUser(DirectCast(sender, BindingList(Of UserInfo))(e.NewIndex))
			' Loads reminder counts for just the newly added user.
			RefreshReminders({DirectCast(sender, BindingList(Of UserInfo))(e.NewIndex).ID})
		End If
	End Sub
	Private ReadOnly Property Items As EntityFilterItems
		Get
			Return fItems
		End Get
	End Property
	Private ReadOnly Property TreeList As BelnorexEntityTreeList
		Get
			Return fTreelist
		End Get
	End Property

End Class
