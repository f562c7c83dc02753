Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.Utils.DragDrop
Imports DevExpress.XtraEditors
Imports DevExpress.XtraExport.Implementation
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo.Metadata.Helpers
Imports Belnorex.Communication
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Data
Imports DevExpress.XtraGrid.Views.Base.ViewInfo

Namespace xUi
''' <summary>
''' Helper module for data operations to be performed against a grid and/or grid view object.
''' </summary>
Public Module GridDataHelper

#Region " Public Methods "

    Public Sub ClearGridData(ByVal GridControl As GridControl)

        If GridControl?.DataSource IsNot Nothing Then
            ' The old source is captured before it is detached and disposed only afterwards, so
            ' the grid never stays bound to a disposed object.
            Dim sessionToDispose As IDisposable = TryCast(GridControl.DataSource, IDisposable)
            GridControl.DataSource = Nothing
            If sessionToDispose IsNot Nothing Then sessionToDispose.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Enables the ability to open a record for editing by double clicking a row. This applies to the current view.
    ''' </summary>
    ''' <param name="GridControl">Grid control containing the view.</param>
    ''' <param name="DataType">Data type that will be opened when a row is double clicked.</param>
    <Extension>
    Public Sub EnableOpenRecordOnRowDoubleClick(ByVal GridControl As GridControl, ByVal DataType As Type)

        AddHandler GridControl.MouseDoubleClick,
            Sub(o, e)
                Dim focusedView As ColumnView = TryCast(GridControl.FocusedView, ColumnView)

                If focusedView IsNot Nothing Then

                    ' The hit is tested against the focused view, which may be a detail view
                    ' rather than the main view.
                    Dim info As GridHitInfo = TryCast(focusedView.CalcHitInfo(e.Location), GridHitInfo)

                    If e.Button = MouseButtons.Left And info.InRow And focusedView.IsDataRow(info.RowHandle) Then
                        Dim row As Object = focusedView.GetRow(info.RowHandle)

                        If row IsNot Nothing Then

                            Dim Id As Object

                            ' BaseObject rows open the form for their own runtime type, so the
                            ' DataType argument is used only for ViewRecord rows.
                            If TypeOf row Is BaseObject Then

                                Dim dataObject As BaseObject = CType(row, BaseObject)
                                Id = dataObject.GetID

                                DefaultFormHandler.Handler?.OpenDetailForm(dataObject.GetType, Id, Nothing)

                            ElseIf TypeOf row Is ViewRecord Then

                                Dim dataSession As BelnorexSession = DataModule.CreateSession
                                ' A session is created here only to look up the key property name
                                ' of DataType.
                                Dim keyFieldName As String = dataSession.This.GetClassInfo(DataType).KeyProperty.Name
                                dataSession.Dispose()
                                Dim recordView As ViewRecord = CType(row, ViewRecord)
                                ' This lookup relies on the key column being in the view, which
                                ' LoadData always adds.
                                Dim focusedKeyValue = recordView(keyFieldName)

                                DefaultFormHandler.Handler?.OpenDetailForm(DataType, focusedKeyValue, Nothing)

                            End If

                        End If

                    End If

                End If

            End Sub

    End Sub

    ''' <summary>
    ''' Loads the data for data type into grid control.
    ''' </summary>
    ''' <param name="GridControl">Grid control to attached the data source to.</param>
    ''' <param name="Session">Session used to create and retrieve the data.</param>
    ''' <param name="DataType">Data type to be loaded from the database.</param>
    ''' <param name="Criteria">Criteria used to return a filtered data set.</param>
    ''' <param name="GridView">Restricts the grid view properties that will not be validated against the data source to columns.</param>
    ''' <param name="RequiredFields">List of persistent property names not bound to a grid view object that will be added to the view property list.</param>
    <Extension>
    Public Async Function LoadData(ByVal GridControl As GridControl, ByVal Session As BelnorexSession, ByVal DataType As Type, ByVal Criteria As CriteriaOperator, Optional ByVal GridView As ColumnView = Nothing, Optional ByVal RequiredFields As FieldNameCollection = Nothing, Optional ByVal IncludeInactiveRecords As Boolean = False) As Task

        Try

            ' A session is created only when there is a current client connection; otherwise the
            ' method exits on the next line.
            If Session Is Nothing AndAlso CommunicationModule.CurrentBmsClient IsNot Nothing Then

                Session = DataModule.CreateSession

            End If

            If Session Is Nothing OrElse GridControl Is Nothing Then Exit Function

            Application.DoEvents()
            GridControl.ShowBusyOverlay(True)

            'Get the existing column grid or use the grid view assigned.
            If GridView Is Nothing Then GridView = TryCast(GridControl.FocusedView, ColumnView)

            'Retrieve class info required to validate field names
            Dim classInfo As XPClassInfo = Session.This.GetClassInfo(DataType)
            Dim keyFieldName As String = Session.This.GetClassInfo(DataType).KeyProperty.Name
            Dim focusedKeyValue As String = String.Empty

            'Saving the current key to be re-focused upon a grid data refresh.
            Dim row As ViewRecord = CType(GridView.GetFocusedRow(), ViewRecord)
            ' The key is kept as a string, and the refreshed rows are matched by string comparison
            ' too.
            If row IsNot Nothing Then focusedKeyValue = CStr(row(keyFieldName))

            ' Clearing here disposes the previous data source before a new view is built.
            ClearGridData(GridControl)

            'Create the view.
            Dim columnKeyIncluded As Boolean
            Dim view As XPView = Session.GetView(DataType, Nothing, IncludeInactiveRecords, False, False)
            ' This copies the required fields, so removing matched fields below never changes the
            ' caller's collection.
            Dim requiredColumnField As New List(Of String)(If(RequiredFields, New FieldNameCollection()))

            'Split the columns into two list of valid and invalid columns
            Dim invalidColumns As New List(Of GridColumn)

            For Each column As GridColumn In GridView.Columns.ToList

                ' In VB, And binds tighter than Or. A column is used if it is bound, has a field,
                ' tag or expression and is visible; or if it is the key column; or if it is hidden
                ' but grouped.
                If column.UnboundType = DevExpress.[Data].UnboundColumnType.Bound And
                (column.FieldName <> String.Empty Or column.Tag IsNot Nothing Or Not String.IsNullOrEmpty(column.UnboundExpression)) And
                column.VisibleIndex >= 0 Or column.FieldName = keyFieldName Or
                column.VisibleIndex = -1 And column.GroupIndex >= 0 Then

                    'if the field matches the defined key, set the key included flag to true.
                    If column.FieldName = keyFieldName Then columnKeyIncluded = True

                    'Validate the data type field name
                    If TypeOf column.Tag Is CriteriaOperator Then

                        'Used with grouped sums for example to overwrite the expression element
                        view.Properties.Add(New ViewProperty(column.Name, DevExpress.Xpo.SortDirection.None, CType(column.Tag, CriteriaOperator), False, True))
                        ' The column is rebound to its own name, which is the name of the view
                        ' property just added.
                        column.FieldName = column.Name

                    ElseIf Not String.IsNullOrEmpty(column.UnboundExpression) Then

                        view.Properties.Add(New ViewProperty(column.FieldName, SortDirection.None, CriteriaOperator.Parse(column.UnboundExpression), False, True))

                    Else

                        Dim memberInfo As MemberInfoCollection = Nothing

                        Try
                            ' A path that does not resolve on the class throws. The column is then
                            ' marked invalid and gets no view property.
                            memberInfo = MemberInfoCollection.ParsePath(classInfo, column.FieldName)
                        Catch ex As Exception
                            invalidColumns.Add(column)
                        End Try


                        ' A field matched by a column is dropped from the required list, so it is
                        ' not added a second time below.
                        If memberInfo IsNot Nothing Then

                            'Don't add invalid fieldnames to the list.
                            view.Properties.Add(New ViewProperty(column.FieldName, DevExpress.Xpo.SortDirection.None, New OperandProperty(column.FieldName), False, True))

                            'Remove the property from the required fields list as it exists as a column
                            If requiredColumnField.Contains(column.FieldName) Then requiredColumnField.Remove(column.FieldName)

                        End If

                    End If

                End If

            Next

            'Add the rest of the required columns.
            For Each field As String In requiredColumnField

                view.Properties.Add(New ViewProperty(field, SortDirection.None, New OperandProperty(field), False, True))

            Next

            requiredColumnField.Clear()

            ' The key is always queried, so focus can be restored after loading and double-click
            ' can read the key from a ViewRecord.
            If columnKeyIncluded = False Then view.Properties.Add(New ViewProperty(keyFieldName, SortDirection.None, String.Format("[{0}]", keyFieldName), False, True))

            'Combine existing filter criteria with the client specified criteria expression. Eg TypeInfo = 'Invoice'
            view.Criteria = view.Criteria.AddWith(Criteria, GroupOperatorType.And)

            ' Invalid columns are removed only after the loop, so the column list is not changed
            ' while it is being enumerated.
            If invalidColumns.Count > 0 Then

                Dim invalidColumnMessageBuilder As String = String.Format("{0} columns were found to have invalid paths and were be removed {1}", invalidColumns.Count, Environment.NewLine)

                invalidColumns.ForEach(Sub(c)
                                           invalidColumnMessageBuilder = invalidColumnMessageBuilder & Environment.NewLine & String.Format("  - {0} ({1} is an invalid field)", c.Caption, c.FieldName)
                                           GridView.Columns.Remove(c)
                                       End Sub)

                invalidColumnMessageBuilder = invalidColumnMessageBuilder & String.Format("{0}{1}This may be due to changes within BMS which has invalidated your saved view, if you require support please go to the Main Menu and Submit a ticket", Environment.NewLine, Environment.NewLine)

                XtraMessageBox.Show(invalidColumnMessageBuilder, "Invalid Columns", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

            Await Task.Factory.StartNew(
                                                Sub()
                                                    'Force the view query the data source
                                                    Dim records As Integer

                                                    ' Reading Count makes the view run its query on a
                                                    ' background thread, so the UI thread is not blocked
                                                    ' during the query.
                                                    records = view.Count

                                                End Sub, TaskCreationOptions.LongRunning)

            ' The view is assigned only after it has loaded, so the grid binds to data that is
            ' already fetched.
            GridControl.DataSource = view

            If focusedKeyValue <> String.Empty Then

                'Find the row with the corresponding focused key value 
                For r As Integer = 0 To view.Count - 1
                    ' The first row whose key matches gets focus. If none matches, focus is left
                    ' where the view puts it.
                    If CStr(view(r)(keyFieldName)) = focusedKeyValue Then

                        ' The data source index is converted to a row handle, because sorting and
                        ' grouping change row order in the view.
                        GridView.FocusedRowHandle = GridView.GetRowHandle(r)

                        Exit For

                    End If
                Next

            End If

            GridControl.HideBusyOverlay()

        Catch ex As Exception

            ' Errors are shown to the user and not rethrown, so awaiting callers never see a
            ' failure.
            XtraMessageBox.Show(String.Format("Error Occurred: {0}", ex.Message))

        Finally

            GridControl.HideBusyOverlay()

        End Try

    End Function

#End Region

End Module
End Namespace
