' Keeps one shared, in-memory cache of dealer and user summary records in two BindingLists that UI
' lists can bind to. The shared Cache property creates the instance on first read and starts
' UpdateData. UpdateData runs a long-running task that opens one session and loads dealers, then
' users, each through an XPO view. Each merge into the lists is sent to the synchronization
' context that was current when UpdateData was called. Records are matched by ID: unknown IDs are
' appended, which raises ItemAdded, and known ones are updated in place.
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data

Public Class EntityDataInfo
	''' <summary>
	''' Single shared instance, assigned by Cache on its first read.
	''' </summary>
	Private Shared fCache As EntityDataInfo

	Sub New()

	End Sub
	Public Sub Check()
	End Sub
	Public Sub UpdateData()
		' The caller's context is passed as task state because SynchronizationContext.Current on
		' the worker thread is a different value.
		Dim updateTask = New Task(Sub(obj)
									  Dim context As SynchronizationContext = obj
									  Using session = DataModule.CreateSession
										  UpdateDealers(session, context)
										  UpdateUsers(session, context)
									  End Using
								  End Sub,
								  SynchronizationContext.Current,
								  TaskCreationOptions.LongRunning)
		' Runs only when the task faults, so a failed load is reported instead of being left on
		' the unobserved task.
		updateTask.ContinueWith(Sub(t) BmsErrorReport.Report(t.Exception, "EntityDataInfo update failed"), TaskContinuationOptions.OnlyOnFaulted)
		' The task is built unstarted by the constructor, so without Start nothing would load.
		updateTask.Start()
	End Sub
	''' <summary>
	''' If no context is passed, the current one is used, and the method throws when there is none;
	''' the merge always runs through Context.Send.
	''' </summary>
	Private Sub UpdateDealers(ByVal Session As BelnorexSession, Optional ByVal Context As SynchronizationContext = Nothing)
		If Context Is Nothing Then
			Context = SynchronizationContext.Current
			If Context Is Nothing Then Throw New InvalidOperationException("No synchronisation context")
		End If

		Dim view As XPView = Session.GetView(Of Data.Objects.Dealer)(Nothing, True, False, False)
		With view
			.AddProperty(Data.Objects.Dealer.Fields.ID)
			.AddProperty(Data.Objects.Dealer.Fields.TradingName)
			.AddProperty(Data.Objects.Dealer.Fields.Code)
			.AddProperty(Data.Objects.Dealer.Fields.Category.Title)
			.AddProperty(Data.Objects.Dealer.Fields.Inactive)
			.AddProperty(Data.Objects.Dealer.Fields.AccountManager.ID)
			.Sorting.Add(New SortProperty(Data.Objects.Dealer.Fields.TradingName, DevExpress.Xpo.DB.SortingDirection.Ascending))
			' Loading on the calling worker thread means the Send callback only walks rows that
			' are already fetched.
			.Count() 'forces database load

			' Send blocks until the callback finishes on the context's thread, so the view stays
			' usable inside it and list changes reach bound controls on that thread.
			Context.Send(Sub(obj)
							 Dim result As XPView = obj
							 SyncLock Dealers
								 For Each item As ViewRecord In result
									 Dim itemId As Integer = item(Data.Objects.Dealer.Fields.ID)
									 ' Linear search per record; if the list ever held two entries
									 ' with the same ID, only the first would be updated.
									 Dim existing = Dealers.Where(Function(d) d.ID = itemId).FirstOrDefault
									 If existing Is Nothing Then
										 existing = New DealerInfo(item)
										 Dealers.Add(existing)
									 Else
										 existing.Update(item)
									 End If
								 Next
							 End SyncLock
						 End Sub, view)
		End With
		' Safe to dispose here only because Send is synchronous and the callback has already
		' finished with the view.
		view.Dispose()
	End Sub
	''' <summary>
	''' UserIds narrows the query; Nothing or an empty sequence loads every user. OnCompleted runs
	''' on the calling thread after the merge, not on Context.
	''' </summary>
	Private Sub UpdateUsers(ByVal Session As BelnorexSession, Optional ByVal Context As SynchronizationContext = Nothing, Optional ByVal UserIds As IEnumerable(Of Integer) = Nothing, Optional ByVal OnCompleted As Action = Nothing)
		If Context Is Nothing Then
			Context = SynchronizationContext.Current
			If Context Is Nothing Then Throw New InvalidOperationException("No synchronisation context")
		End If

		Dim view As XPView = Session.GetView(Of Data.Objects.User)(Nothing, True, False, False)
		If UserIds IsNot Nothing AndAlso UserIds.Count > 0 Then
			Dim operands As New List(Of OperandValue)
			For Each id As Integer In UserIds
				operands.Add(New OperandValue(id))
			Next
			' For example, ids {3, 7} become the criteria ID In (3, 7).
			view.Criteria = New InOperator(Data.Objects.User.Fields.ID, operands.ToArray)
		End If
		With view
			.AddProperty(Data.Objects.User.Fields.ID)
			.AddProperty(Data.Objects.User.Fields.Fullname)
			.AddProperty(Data.Objects.User.Fields.IsSalesPerson)
			.AddProperty(Data.Objects.User.Fields.IsTechnician)
			.AddProperty(Data.Objects.User.Fields.IsAccountsOfficer)
			.AddProperty(Data.Objects.User.Fields.IsSalesCoordinator)
			.AddProperty(Data.Objects.User.Fields.IsDealerPrincipal)
			.AddProperty(Data.Objects.User.Fields.AllowLogin)
			.AddProperty(Data.Objects.User.Fields.Dealer.ID)
			.AddProperty(Data.Objects.User.Fields.Inactive)
			.Sorting.Add(New SortProperty(Data.Objects.User.Fields.Fullname, DevExpress.Xpo.DB.SortingDirection.Ascending))
			view.Count() 'forces database load
			Context.Send(Sub(obj)
							 Dim result As XPView = obj
							 SyncLock Users
								 For Each item As ViewRecord In result
									 Dim itemId As Integer = item(Data.Objects.User.Fields.ID)
									 Dim existing = Users.Where(Function(d) d.ID = itemId).FirstOrDefault
									 If existing Is Nothing Then
										 existing = New UserInfo(item)
										 Users.Add(existing)
									 Else
										 existing.Update(item)
									 End If
								 Next
							 End SyncLock
						 End Sub, view)
		End With
		view.Dispose()
		If OnCompleted IsNot Nothing Then
			OnCompleted.Invoke
		End If
	End Sub

	Private fDealers As New BindingList(Of DealerInfo)
	Public ReadOnly Property Dealers As BindingList(Of DealerInfo)
		Get
			Return fDealers
		End Get
	End Property

	Private fUsers As New BindingList(Of UserInfo)
	Public ReadOnly Property Users As BindingList(Of UserInfo)
		Get
			Return fUsers
		End Get
	End Property
	''' <summary>
	''' The first read returns at once with empty lists, which fill later when the background load
	''' merges its results.
	''' </summary>
	Public Shared ReadOnly Property Cache As EntityDataInfo
		Get
			If fCache Is Nothing Then
				fCache = New EntityDataInfo
				fCache.UpdateData()
			End If
			Return fCache
		End Get
	End Property

End Class
