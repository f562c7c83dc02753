' Extension methods that configure DevExpress lookup and button editors: they fill a lookup from
' an enum, a key/value list or an asynchronously loaded XPO view, and they add lock, clear and
' info buttons that are recognised by their Tag strings. Overloads that take a control forward to
' its Properties repository item. Each of the three data-source routines detaches the owner
' control's data bindings, swaps the columns and data source inside BeginUpdate/EndUpdate, and
' then re-adds those bindings. A button inserted at index 0 shifts every other button, so
' ActionButtonIndex is incremented to keep it on the dropdown button.
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports Belnorex.Extensions
Imports Belnorex.Helpers

Namespace xUtils
    Public Module LookupEditSetupProvider

        <Extension>
        Public Sub LockLookup(LookupEdit As LookUpEdit, ShowLock As Boolean, [ReadOnly] As Boolean)
            LockLookup(LookupEdit.Properties, ShowLock, [ReadOnly])
        End Sub

        ''' <summary>
        ''' Read-only mode hides the dropdown and clear buttons. ShowLock controls the lock
        ''' indicator separately, so a lookup can be read-only with or without the lock glyph.
        ''' </summary>
        <Extension>
        Public Sub LockLookup(LookupEdit As RepositoryItemLookUpEdit, ShowLock As Boolean, [ReadOnly] As Boolean)
            ' Set when a "lock"-tagged button already exists, whether the caller added it or an
            ' earlier call did, so repeated calls reuse it instead of stacking lock buttons.
            Dim LockAddedByUser = False
            LookupEdit.ReadOnly = [ReadOnly]
            For Each Button As EditorButton In LookupEdit.Buttons
                ' The comparison uses the button's current index, so it relies on
                ' ActionButtonIndex having been kept in step by every earlier insertion at
                ' position 0.
                If Button.Index = LookupEdit.ActionButtonIndex Then
                    Button.Visible = Not [ReadOnly]
                ElseIf Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "clear" Then
                    Button.Visible = Not [ReadOnly]
                ElseIf Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "lock" Then
                    Button.Visible = ShowLock
                    LockAddedByUser = True
                End If
            Next
            If Not LockAddedByUser Then
                ' Disabled so that it acts only as a visual marker and never raises a useful
                ' click.
                Dim Lock = New EditorButton() With {
                       .IsLeft = True,
                       .Caption = "Locked",
                       .Kind = ButtonPredefines.Glyph,
                       .Image = Resources.Images.Lock16,
                       .ToolTip = "Locked",
                       .Enabled = False,
                       .Visible = ShowLock,
                       .Tag = "lock"
                           }
                ' Inserting at 0 moves every existing button up one position. For example, a
                ' dropdown at index 0 moves to index 1, which is why the next line increments
                ' ActionButtonIndex.
                LookupEdit.Buttons.Insert(0, Lock)
                LookupEdit.ActionButtonIndex += 1
            End If
        End Sub

        <Extension>
        Public Sub SetupClearButton(LookupEdit As ButtonEdit)
            SetupClearButton(LookupEdit.Properties)
        End Sub

        ''' <summary>
        ''' If a "clear"-tagged button is already present, nothing is added and no handler is
        ''' attached, so calling this more than once does not subscribe ClearLookup twice.
        ''' </summary>
        <Extension>
        Public Sub SetupClearButton(LookupEdit As RepositoryItemButtonEdit)
            Dim ClearButton As EditorButton = Nothing
            Dim ClearAddedByUser As Boolean = False
            For Each Button As EditorButton In LookupEdit.Buttons
                If Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "clear" Then
                    ClearAddedByUser = True
                End If
            Next
            If ClearAddedByUser = False Then
                ClearButton = New EditorButton With {
                    .Kind = ButtonPredefines.Delete,
                    .Caption = "Clear",
                    .Enabled = True,
                    .Tag = "clear"
                }
            End If
            If ClearButton IsNot Nothing Then
                LookupEdit.Buttons.Insert(0, ClearButton)
                ' Null input must be allowed or the editor would reject the Nothing that
                ' ClearLookup writes into EditValue.
                LookupEdit.AllowNullInput = DefaultBoolean.True
                ' Only popup-based items have an action (dropdown) button index. For a plain
                ' button edit the new button simply shifts the others.
                If TypeOf LookupEdit Is RepositoryItemPopupBase Then
                    CType(LookupEdit, RepositoryItemPopupBase).ActionButtonIndex += 1
                End If

                ' ButtonClick fires for every button on the item. ClearLookup filters by the
                ' "clear" tag.
                AddHandler LookupEdit.ButtonClick, AddressOf ClearLookup
            End If
        End Sub

        <Extension>
        Public Sub SetupInfoButton(LookupEdit As ButtonEdit)
            SetupInfoButton(LookupEdit.Properties)
        End Sub

        ''' <summary>
        ''' Follows the same pattern as SetupClearButton with the "info" tag, but no click handler
        ''' is attached here. Whatever happens on an info click must be wired by the caller's own
        ''' ButtonClick handling.
        ''' </summary>
        <Extension>
        Public Sub SetupInfoButton(LookupEdit As RepositoryItemButtonEdit)
            Dim InfoButton As EditorButton = Nothing
            Dim InfoAddedByUser As Boolean = False
            For Each Button As EditorButton In LookupEdit.Buttons
                If Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "info" Then
                    InfoAddedByUser = True
                End If
            Next
            If InfoAddedByUser = False Then
                InfoButton = New EditorButton With {
                    .Kind = ButtonPredefines.Info,
                    .Caption = "Info",
                    .Enabled = True,
                    .Tag = "info"
                }
            End If
            If InfoButton IsNot Nothing Then
                LookupEdit.Buttons.Insert(0, InfoButton)
                If TypeOf LookupEdit Is RepositoryItemPopupBase Then
                    CType(LookupEdit, RepositoryItemPopupBase).ActionButtonIndex += 1
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shorthand for the full Type-based overload with no criteria, inactive rows hidden and no
        ''' clear button.
        ''' </summary>
        <Extension>
        Public Sub SetupLookupEditAsync(ListType As Type, LookupEdit As LookUpEdit)
            SetupLookupEditAsync(ListType, LookupEdit, Nothing, False, False)
        End Sub

        <Extension>
        Public Sub SetupLookupEditAsync(Of T)(LookupEdit As LookUpEdit, Optional Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False, Optional BypassCache As Boolean = False, Optional ShowInfo As Boolean = False)
            SetupLookupEditAsync(Of T)(LookupEdit.Properties, Criteria, ShowInactive, ShowClear, BypassCache, ShowInfo)
        End Sub

        ''' <summary>
        ''' Resolves T to a Type so that enum and object lookups share one dispatch path.
        ''' </summary>
        <Extension>
        Public Sub SetupLookupEditAsync(Of T)(LookupEdit As RepositoryItemLookUpEdit, Optional Criteria As DevExpress.Data.Filtering.CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False, Optional BypassCache As Boolean = False, Optional ShowInfo As Boolean = False)
            SetupLookupEditAsync(GetType(T), LookupEdit, Criteria, ShowInactive, ShowClear, BypassCache, ShowInfo)
        End Sub

        <Extension>
        Public Sub SetupLookupEditAsync(ListType As Type, LookupEdit As LookUpEdit, Criteria As DevExpress.Data.Filtering.CriteriaOperator, ShowInactive As Boolean, ShowClear As Boolean, Optional BypassCache As Boolean = False, Optional ShowInfo As Boolean = False)
            SetupLookupEditAsync(ListType, LookupEdit.Properties, Criteria, ShowInactive, ShowClear, BypassCache, ShowInfo)
        End Sub

        ''' <summary>
        ''' Shows "loading..." until one of the setup routines replaces NullText with an empty
        ''' string. The enum branch finishes synchronously. The object branch is an Async Sub that
        ''' returns at its first Await, so this Catch only sees exceptions raised before that point.
        ''' </summary>
        <Extension>
        Public Sub SetupLookupEditAsync(ListType As Type, LookupEdit As RepositoryItemLookUpEdit, Criteria As DevExpress.Data.Filtering.CriteriaOperator, ShowInactive As Boolean, ShowClear As Boolean, Optional BypassCache As Boolean = False, Optional ShowInfo As Boolean = False)
            LookupEdit.NullText = "loading..."
            Try
                If ListType.IsEnum Then
                    SetupLookupEditEnumAsync(ListType, LookupEdit, ShowClear)
                Else
                    SetupLookupEditBaseObjectAsync(ListType, LookupEdit, Criteria, ShowInactive, ShowClear, BypassCache, ShowInfo)
                End If
            Catch ex As Exception
                ' The failure is reported through xError and not rethrown, so the caller continues
                ' with a lookup that may still read "loading...".
                xError(ex.ToFullMessage, NameOf(SetupLookupEditAsync))
            End Try
        End Sub

        ''' <summary>
        ''' Binds a KeyValueList with Title shown and Key stored as the edit value. This variant
        ''' takes only the repository item and sets no loading text.
        ''' </summary>
        <Extension>
        Public Sub SetupLookupEditKeyValue(Of KeyT)(List As KeyValueList(Of KeyT), LookupEdit As RepositoryItemLookUpEdit, ShowClear As Boolean)
            ' The column set is built separately and then copied in with Assign after the editor's
            ' own columns are cleared, so only a single ascending Title column remains.
            Dim Columns As LookUpColumnInfoCollection = New LookUpColumnInfoCollection
            Columns.Clear()
            Columns.Add(New LookUpColumnInfo("Title", "Title") With {.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending})
            xInfo($"About to assign lookup KeyValueList of {GetType(KeyT).Name}")
            ' A disposed item is left untouched, so no bindings are removed and no handler is
            ' attached.
            If Not LookupEdit.IsDisposed Then

                ' The owner's bindings are copied and removed before the data source changes, then
                ' re-added after EndUpdate, so the bound value is applied against the new list
                ' rather than during the swap.
                Dim bindings As List(Of Binding) = Nothing
                If LookupEdit.OwnerEdit IsNot Nothing AndAlso (CType(LookupEdit.OwnerEdit, Control).DataBindings.Count > 0) Then
                    bindings = New List(Of Binding)
                    For Each bi As Binding In (CType(LookupEdit.OwnerEdit, Control).DataBindings)
                        bindings.Add(bi)
                    Next
                    CType(LookupEdit.OwnerEdit, Control).DataBindings.Clear()
                End If

                LookupEdit.BeginUpdate()
                LookupEdit.Columns.Clear()
                LookupEdit.Columns.Assign(Columns)

                LookupEdit.DataSource = List
                LookupEdit.DisplayMember = "Title"
                LookupEdit.ValueMember = "Key"

                ' This repeats SetupClearButton inline. ActionButtonIndex is adjusted directly
                ' because a RepositoryItemLookUpEdit is always popup-based.
                Dim ClearButton As EditorButton = Nothing
                If ShowClear Then
                    Dim ClearAddedByUser As Boolean = False
                    For Each Button As EditorButton In LookupEdit.Buttons
                        If Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "clear" Then
                            ClearAddedByUser = True
                        End If
                    Next
                    If ClearAddedByUser = False Then
                        ClearButton = New EditorButton With {
                    .Kind = ButtonPredefines.Delete,
                    .Caption = "Clear",
                    .Enabled = True,
                    .Tag = "clear"
                    }
                    End If
                End If
                If ClearButton IsNot Nothing Then
                    LookupEdit.Buttons.Insert(0, ClearButton)
                    LookupEdit.AllowNullInput = DefaultBoolean.True
                    LookupEdit.ActionButtonIndex += 1
                    AddHandler LookupEdit.ButtonClick, AddressOf ClearLookup
                End If

                ' Clears the "loading..." placeholder, so an empty value shows as blank.
                LookupEdit.NullText = String.Empty
                LookupEdit.EndUpdate()

                If bindings IsNot Nothing Then
                    For Each b As Binding In bindings
                        CType(LookupEdit.OwnerEdit, Control).DataBindings.Add(b)
                    Next
                End If
            End If
        End Sub


#Region "Process Datasources"
        ''' <summary>
        ''' Acts only on the "clear"-tagged button and only while the editor is not read-only, so a
        ''' locked lookup cannot be emptied through a leftover clear button.
        ''' </summary>
        Private Sub ClearLookup(sender As Object, e As ButtonPressedEventArgs)
            If e.Button.Tag IsNot Nothing AndAlso e.Button.Tag.ToString = "clear" And Not CType(sender, BaseEdit).Properties.ReadOnly Then
                CType(sender, BaseEdit).EditValue = Nothing
                ' Forces an immediate repaint so the emptied value shows at once.
                CType(sender, Control).Update()
            End If
        End Sub

        ''' <summary>
        ''' Runs synchronously even though it is named Async. The list from EnumHelper.GetEnumList
        ''' supplies Title for display and Value as the edit value, sorted by title.
        ''' </summary>
        Private Sub SetupLookupEditEnumAsync(ListType As Type, LookupEdit As RepositoryItemLookUpEdit, ShowClear As Boolean)

            Dim Columns As LookUpColumnInfoCollection = New LookUpColumnInfoCollection
            Columns.Clear()
            Columns.Add(New LookUpColumnInfo("Title", "Title") With {.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending})

            xInfo($"About to assign enum lookup {ListType.Name}")
            If Not LookupEdit.IsDisposed Then

                Dim bindings As List(Of Binding) = Nothing
                If LookupEdit.OwnerEdit IsNot Nothing AndAlso (CType(LookupEdit.OwnerEdit, Control).DataBindings.Count > 0) Then
                    bindings = New List(Of Binding)
                    For Each bi As Binding In (CType(LookupEdit.OwnerEdit, Control).DataBindings)
                        bindings.Add(bi)
                    Next
                    CType(LookupEdit.OwnerEdit, Control).DataBindings.Clear()
                End If

                LookupEdit.BeginUpdate()
                LookupEdit.Columns.Clear()
                LookupEdit.Columns.Assign(Columns)

                ' ValueMember is "Value" here, while the key/value variant uses "Key", so the
                ' bound property must match what each list exposes.
                Dim enumList = EnumHelper.GetEnumList(ListType)

                LookupEdit.DataSource = enumList
                LookupEdit.DisplayMember = "Title"
                LookupEdit.ValueMember = "Value"

                Dim ClearButton As EditorButton = Nothing
                If ShowClear Then
                    Dim ClearAddedByUser As Boolean = False
                    For Each Button As EditorButton In LookupEdit.Buttons
                        If Button.Tag IsNot Nothing AndAlso Button.Tag.ToString = "clear" Then
                            ClearAddedByUser = True
                        End If
                    Next
                    If ClearAddedByUser = False Then
                        ClearButton = New EditorButton With {
                    .Kind = ButtonPredefines.Delete,
                    .Caption = "Clear",
                    .Enabled = True,
                    .Tag = "clear"
                    }
                    End If
                End If
                If ClearButton IsNot Nothing Then
                    LookupEdit.Buttons.Insert(0, ClearButton)
                    LookupEdit.AllowNullInput = DefaultBoolean.True
                    LookupEdit.ActionButtonIndex += 1
                    AddHandler LookupEdit.ButtonClick, AddressOf ClearLookup
                End If

                LookupEdit.NullText = String.Empty
                LookupEdit.EndUpdate()

                If bindings IsNot Nothing Then
                    For Each b As Binding In bindings
                        CType(LookupEdit.OwnerEdit, Control).DataBindings.Add(b)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' An Async Sub, so callers cannot await it or catch its errors. Column and sort
        ''' information comes from the type's binding info, and rows come from ViewCache.
        ''' </summary>
        Private Async Sub SetupLookupEditBaseObjectAsync(ListType As Type, LookupEdit As RepositoryItemLookUpEdit, Criteria As DevExpress.Data.Filtering.CriteriaOperator, ShowInactive As Boolean, ShowClear As Boolean, BypassCache As Boolean, ShowInfo As Boolean)
            Dim Columns As LookUpColumnInfoCollection = New LookUpColumnInfoCollection
            Dim BindingInfo As BaseObjectBindingInfo = ListType.GetBindingInfo
            Dim ColumnsWidth As Integer = 0
            Dim view As DevExpress.Xpo.XPView = Nothing
            ' Marks the start of the whole routine. beforeView below times only the view fetch, so
            ' the final log line includes binding time as well.
            Dim beforeGet As DateTime = Now

            xInfo($"Assign lookup {ListType.Name}")

            Try
                Columns.Clear()
                Dim beforeView As DateTime = DateTime.Now
                xInfo($"Assign lookup Get View for {ListType.Name}")
                view = Await ViewCache.GetAsync(ListType, BindingInfo.Properties.ToArray,
                                          Nothing,
                                          Criteria,
                                          ShowInactive, BypassCache)
                xInfo($"Assign lookup Get View completed for {ListType.Name}, {DateTime.Now.Subtract(beforeView).TotalMilliseconds}ms")

                ' Each sort field becomes a hidden, zero-width column that carries only a sort
                ' direction. This lets the popup sort by properties that are never displayed.
                If BindingInfo.SortFields.Count > 0 Then
                    For Each field As DevExpress.Xpo.SortProperty In BindingInfo.SortFields
                        Dim column As LookUpColumnInfo = New LookUpColumnInfo(field.PropertyName)
                        column.SortOrder = If(field.Direction = DevExpress.Xpo.DB.SortingDirection.Descending, DevExpress.Data.ColumnSortOrder.Descending, DevExpress.Data.ColumnSortOrder.Ascending)
                        column.AllowSort = DefaultBoolean.True
                        column.Width = 0
                        column.Visible = False
                        Columns.Add(column)
                    Next
                End If
                ' The widths of the visible columns are summed to size the popup. For example,
                ' columns of 120 and 200 give 320; a PopupWidth of 250 is raised to 320, but one
                ' of 400 is left alone.
                For Each BindingColumn As LookUpColumnInfo In BindingInfo.Columns.Values
                    Columns.Add(BindingColumn)
                    ColumnsWidth += BindingColumn.Width
                Next

            Catch ex As Exception 'Suppress errors
                Trace.WriteLineIf(TraceSwitch.TraceError, $"Error Occurred in SetupLookup: {ex.ToFullMessage}")
            Finally
                ' The editor may have been disposed while the view was loading, so nothing is
                ' touched in that case.
                If Not LookupEdit.IsDisposed Then
                    Dim bindings As List(Of Binding) = Nothing
                    If LookupEdit.OwnerEdit IsNot Nothing AndAlso (CType(LookupEdit.OwnerEdit, Control).DataBindings.Count > 0) Then
                        bindings = New List(Of Binding)
                        For Each bi As Binding In (CType(LookupEdit.OwnerEdit, Control).DataBindings)
                            bindings.Add(bi)
                        Next
                        CType(LookupEdit.OwnerEdit, Control).DataBindings.Clear()
                    End If


                    LookupEdit.BeginUpdate()
                    LookupEdit.Columns.Clear()
                    LookupEdit.Columns.Assign(Columns)
                    ' ValueMember and DisplayMember are set before DataSource so the new view is
                    ' bound with the right members from the start.
                    LookupEdit.ValueMember = BindingInfo.ValueMember
                    LookupEdit.DisplayMember = BindingInfo.DisplayMember
                    LookupEdit.DataSource = view
                    If ColumnsWidth > LookupEdit.PopupWidth Then
                        LookupEdit.PopupWidth = ColumnsWidth
                    End If
                    If ShowClear Then
                        ' Duplicate detection and handler wiring are delegated here, unlike the
                        ' enum and key/value routines, which inline the clear button.
                        SetupClearButton(LookupEdit)
                    End If
                    If ShowInfo Then
                        SetupInfoButton(LookupEdit)
                    End If
                    LookupEdit.NullText = String.Empty
                    LookupEdit.EndUpdate()

                    If bindings IsNot Nothing Then
                        For Each b As Binding In bindings
                            CType(LookupEdit.OwnerEdit, Control).DataBindings.Add(b)
                        Next
                    End If

                End If
            End Try
            ' Total elapsed time since beforeGet, including the await and binding. It is logged
            ' even when the fetch failed or the editor was disposed.
            xInfo($"Assign lookup {ListType.Name} Completed, {DateTime.Now.Subtract(beforeGet).TotalMilliseconds}ms")
        End Sub

#End Region

    End Module
End Namespace
