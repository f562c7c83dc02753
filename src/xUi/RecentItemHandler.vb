' Keeps a submenu of up to ten records of one data type that the current user recently viewed, and
' clicking an entry opens that record's detail form. ReloadRecentItems queries UserActivity on a
' background task, grouping by the field that links to the type and aggregating note, type and
' time per record. It then clears the menu entries after the header and adds one button per result
' through AddItem. AddItem moves an existing button with the same tag to the end instead of
' creating another, and shows the header. The constructor starts a reload without awaiting it, and
' the IsLoading flag makes an overlapping reload return at once.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports Belnorex.Actions
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi

Namespace xUi
Public Class RecentItemHandler
    ''' <summary>
    ''' Decides both the UserActivity field used in the query and the prefix of each button's tag.
    ''' </summary>
    Private DataType As Type
    Private fSession As BelnorexSession
    Private HeaderItem As BarItem
    Public Sub New(dataType As Type, mnuRecentHeader As BarItem)
        HeaderItem = mnuRecentHeader
        Me.DataType = dataType
        DoNotAwait(ReloadRecentItems())
    End Sub
    ''' <summary>
    ''' The header itself may be the submenu; otherwise the submenu is the owner of its first link,
    ''' and without one nothing is added. The tag is the full type name followed by the id, so a
    ''' type Belnorex.Data.Objects.Sale and id 42 give "Belnorex.Data.Objects.Sale42". A later call
    ''' for the same record finds that tag and reuses the button.
    ''' </summary>
    Public Sub AddItem(Caption As String, Tooltip As String, id As Integer)
        Dim rootItem As BarSubItem = Nothing
        ' A count of zero converts to False, so a header not yet placed in any menu gets no items.
        If HeaderItem.Links.Count Then
            If TypeOf HeaderItem Is BarSubItem Then
                rootItem = DirectCast(HeaderItem, BarSubItem)
            Else
                rootItem = TryCast(HeaderItem.Links(0).OwnerItem, BarSubItem)
                Dim headerIndex = If(rootItem Is Nothing, -1, rootItem.ItemLinks.IndexOf(HeaderItem.Links(0)))
            End If
            If Not rootItem Is Nothing Then
                Dim itemTag As String = Me.DataType.ToString + id.ToString
                Dim barItem As BarButtonItem = Nothing
                ' ToList copies the links, so removing from ItemLinks inside the loop is allowed.
                ' The matching button is kept and re-added below, which puts it at the end of the
                ' submenu.
                For Each item As BarItemLink In rootItem.ItemLinks.ToList
                    If Not item.Item.Tag Is Nothing AndAlso item.Item.Tag = itemTag Then
                        barItem = (DirectCast(item.Item, BarButtonItem))
                        rootItem.ItemLinks.Remove(item)
                    End If
                Next
                If barItem Is Nothing Then
                    barItem = New BarButtonItem(HeaderItem.Manager, Caption)
                    barItem.Hint = Tooltip
                    barItem.ImageOptions.SvgImage = ImageHelper.GetImageForType(DataType)
                    barItem.Tag = itemTag
                    ' The lambda captures id and reads DataType from this handler when clicked, so
                    ' each button opens its own record.
                    AddHandler barItem.ItemClick, Sub(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
                                                      DefaultFormHandler.Handler.OpenDetailForm(DataType, id, Nothing)
                                                  End Sub
                End If
                rootItem.ItemLinks.Add(barItem)
                If HeaderItem.Visibility = BarItemVisibility.Never Then
                    HeaderItem.Visibility = BarItemVisibility.Always
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Maps the data type to the UserActivity field that references records of that type; any type
    ''' not listed makes the function return Nothing.
    ''' </summary>
    Public Function GetLinkProperty() As OperandProperty
        If Me.DataType Is GetType(Sale) Then
            Return UserActivity.Fields.Sale
        ElseIf Me.DataType Is GetType(Dealer) Then
            Return UserActivity.Fields.Dealer
        ElseIf Me.DataType Is GetType(Belnorex.Data.Objects.Entity) Then
            Return UserActivity.Fields.Entity
        ElseIf Me.DataType Is GetType(Belnorex.Data.Objects.Project) Then
            Return UserActivity.Fields.Project
        ElseIf Me.DataType Is GetType(Belnorex.Data.Objects.User) Then
            Return UserActivity.Fields.User
        ElseIf Me.DataType Is GetType(Belnorex.Data.Objects.Supplier) Then
            Return UserActivity.Fields.Supplier
        End If
    End Function
    ''' <summary>
    ''' Created on first use and then kept. ReloadRecentItems reads only its UserId, and runs the
    ''' query in a separate session that it disposes after each reload.
    ''' </summary>
    Public ReadOnly Property Session As BelnorexSession
        Get
            If fSession Is Nothing Then
                fSession = DataModule.CreateSession()
            End If
            Return fSession
        End Get
    End Property
    Dim IsLoading As Boolean = False
    Public Async Function ReloadRecentItems() As Task
        If Not IsLoading Then
            IsLoading = True
            Try
                HeaderItem.Manager.ForceInitialize()
                If Not HeaderItem.Manager.ShowScreenTipsInMenus Then
                    HeaderItem.Manager.ShowScreenTipsInMenus = True
                End If
                Dim rootItem As BarSubItem = Nothing
                Dim headerIndex As Integer = -1
                Dim itemsSession = DataModule.CreateSession()
                Try
                    ' When rows are grouped by the link field, Max leaves one row per record
                    ' holding its largest note and type and its latest CreatedOn.
                    Dim activityNoteOperand As CriteriaOperator = New AggregateOperand(Nothing, UserActivity.Fields.ActivityNote, Aggregate.Max, Nothing)
                    Dim activityTypeOperand As CriteriaOperator = New AggregateOperand(Nothing, UserActivity.Fields.ActivityType, Aggregate.Max, Nothing)
                    Dim createdOnOperand As CriteriaOperator = New AggregateOperand(Nothing, UserActivity.Fields.CreatedOn, Aggregate.Max, Nothing)
                    Me.GetLinkProperty()
                    ' The view is built and loaded inside a function run by Task.Run, keeping the
                    ' query off the UI thread; menu changes happen only after the Await.
                    Dim GetListAction = Function()
                                            Dim result As XPView = Nothing
                                            Dim view = itemsSession.GetView(Of UserActivity)()
                                            Try
                                                view.AddProperty(
                                                    UserActivity.Fields.ActivityNote.PropertyName, activityNoteOperand)
                                                view.AddProperty(
                                                    UserActivity.Fields.ActivityType.PropertyName, activityTypeOperand)
                                                ' Sorting the aggregated CreatedOn descending,
                                                ' together with TopReturnedRecords of 10, keeps the
                                                ' ten most recently viewed records.
                                                view.AddProperty(
                                                    UserActivity.Fields.CreatedOn.PropertyName, createdOnOperand).Sorting = SortDirection.Descending
                                                view.AddProperty(Me.GetLinkProperty).Group = True
                                                ' Only rows that reference a record (link above 0),
                                                ' were created by the session's user and have
                                                ' activity type "View" are counted.
                                                Dim newCriteria = CType(Me.GetLinkProperty > 0.ToOperandValue, CriteriaOperator)
                                                newCriteria = newCriteria.AddWith(UserActivity.Fields.CreatedBy.ID = Me.Session.UserId)
                                                newCriteria = newCriteria.AddWith(UserActivity.Fields.ActivityType = "View")
                                                view.Criteria = newCriteria
                                                view.TopReturnedRecords = 10
                                                ' Reading Count makes the view load its records
                                                ' while still on the worker thread.
                                                Dim loadedCount = view.Count
                                                result = view
                                            Catch ex As Exception
                                                Throw
                                            End Try
                                            Return result
                                        End Function
                    Dim xpview = Await Task.Run(Function() GetListAction())
                    ' Made visible before the menu is rebuilt, even when no records come back.
                    HeaderItem.Visibility = BarItemVisibility.Always
                    If TypeOf HeaderItem Is BarSubItem Then
                        rootItem = DirectCast(HeaderItem, BarSubItem)
                    Else
                        rootItem = TryCast(HeaderItem.Links(0).OwnerItem, BarSubItem)
                        headerIndex = If(rootItem Is Nothing, -1, rootItem.ItemLinks.IndexOf(HeaderItem.Links(0)))
                    End If
                    If Not rootItem Is Nothing Then
                        ' Only links after the header are removed. With the header at index 2 of 6
                        ' links, indices 5, 4 and 3 go; when the header is the submenu itself
                        ' (index -1), all links go. Walking backwards keeps the remaining indices
                        ' valid, the header is skipped, and each removed item is disposed.
                        If If(headerIndex = -1, rootItem.ItemLinks.Count > 0, rootItem.ItemLinks.Count > headerIndex + 1) Then
                            For index = rootItem.ItemLinks.Count - 1 To If(headerIndex = -1, 0, headerIndex + 1) Step -1
                                Dim item = rootItem.ItemLinks(index).Item
                                If item IsNot HeaderItem Then
                                    rootItem.ItemLinks.RemoveAt(index)
                                    item.Dispose()
                                    item = Nothing
                                End If
                            Next
                        End If
                        ' Each record's note becomes the caption, its CreatedOn in local time goes
                        ' into the hint, and its linked id goes to AddItem.
                        For Each xpviewRecord As ViewRecord In xpview
                            AddItem(xpviewRecord(UserActivity.Fields.ActivityNote.PropertyName), $"Opened {CType(xpviewRecord(UserActivity.Fields.CreatedOn.PropertyName), Date).ToLocalTime:HH:mm ddd dd-MMM-yy}", xpviewRecord(Me.GetLinkProperty))
                        Next
                    End If
                Finally
                    ' Disposed only after every record has been turned into a menu item.
                    itemsSession.Dispose()
                End Try
            Finally
                ' Reset in Finally so that a failed load does not block every later reload.
                IsLoading = False
            End Try
        End If
    End Function
End Class
End Namespace
