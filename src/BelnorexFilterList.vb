' Shows a checked list of records or enum values for a given type and turns the checked items'
' integer values into an In criteria. LoadData starts SetupListBox as a task and sends its outcome
' back through the caller's synchronization context. On success it marks the control ready,
' applies any selection requested earlier and raises the ready notification. Calls to
' SetSelectedItems made before then keep their ids so loading can apply them afterwards. Changing
' ShowInactive reloads the list, and a right-click menu offers that toggle for types marked with
' ActiveFlagFieldAttribute.
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Attributes.Data
Imports Belnorex.Extensions
Imports Belnorex.Interfaces
Imports Belnorex.Logging
Imports Belnorex.xUi


Public Class BelnorexFilterList
    Inherits BaseFilterControl
    ''' <summary>
    ''' DataView to be used as Datasource!
    ''' </summary>
    Private StateData As DevExpress.Xpo.XPView = Nothing

    Private fShowInactive As Boolean

    ''' <summary>
    ''' Returns Nothing when nothing is checked, so callers get no filter rather than an empty In
    ''' list; checked ids 3 and 7 give PropertyName In (3, 7).
    ''' </summary>
    Public Function GetCriteria(filterProperty As OperandProperty) As CriteriaOperator
        Dim FilterCriteria As CriteriaOperator = Nothing

        Dim iSet As List(Of Integer) = GetSelectedIds()

        If iSet.Count > 0 Then
            FilterCriteria = New DevExpress.Data.Filtering.InOperator(filterProperty.PropertyName, iSet.ToArray())
        End If
        Return FilterCriteria
    End Function


    ''' <summary>
    ''' Get all Primary Keys to be used as Filter Criteria!
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSelectedIds() As List(Of Integer)
        Dim FilterIds As New List(Of Integer)
        If lstMain.CheckedItems.Count > 0 Then
            ' When bound to an XPView, the items are ViewRecord rows whose key is read through
            ' ValueMember; any other data source is treated as holding EnumListItem entries.
            If TypeOf lstMain.DataSource Is XPView Then
                'if in selection mode -> return Selected Ids
                For Each checkedItem As ViewRecord In lstMain.CheckedItems
                    FilterIds.Add(checkedItem.Item(lstMain.ValueMember))
                Next
            Else
                For Each item As EnumListItem In lstMain.CheckedItems
                    FilterIds.Add(item.Value)
                Next

            End If

        End If
        Return FilterIds
    End Function


    ''' <param name="dataType"></param>
    ''' <remarks></remarks>
    Public Sub LoadData(ByVal dataType As Type)

        Me.fDataType = dataType
        ' Captured on the calling thread so the continuation, which runs as a task continuation,
        ' can hand UI work back to that thread.
        Dim context As SynchronizationContext = SynchronizationContext.Current

        SetupListBox(dataType, lstMain, Nothing, ShowInactive).ContinueWith(
            Sub(result)
                If result.Exception IsNot Nothing Then

                    context.Send(Sub(obj)
                                     XtraMessageBox.Show(Me, String.Format("Error occurred while trying to load Filter List of {0}, error: {1}",
                                                        dataType.Name,
                                                        result.Exception.ToSummaryMessage))
                                 End Sub, Nothing)
                    ' Runs after the message box closes, because Send waits for the UI delegate to
                    ' finish.
                    BmsErrorReport.Report(result.Exception, "Unexpected Error Occurred")


                Else
                    context.Send(Sub(obj)
                                     fIsReady = True
                                     ' Applies ids stored while loading was still running, then
                                     ' clears them so a later load does not apply them again.
                                     SetSelectedItems(IdsToSelect)
                                     IdsToSelect = Nothing
                                     OnFilterReady()
                                 End Sub, Nothing)

                End If
            End Sub)
    End Sub

    Private IdsToSelect As List(Of Integer)

    Public Sub SetSelectedItems(SelectedIds As List(Of Integer))
        ' Before loading completes the ids are kept for LoadData to apply, but the method still
        ' goes on and checks any items already present.
        If Not IsReady Then
            IdsToSelect = SelectedIds
        End If
        If SelectedIds Is Nothing OrElse lstMain.ItemCount = 0 Then Exit Sub
        'Deselect existing items
        lstMain.UnSelectAll()
        lstMain.UnCheckAll()
        ' Each item's value is looked up in the requested ids; requested ids with no matching item
        ' are ignored.
        For i As Integer = 0 To lstMain.ItemCount - 1
            Dim value As Integer = lstMain.GetItemValue(i)
            If SelectedIds.Contains(value) Then
                lstMain.SetItemChecked(i, True)
            End If
        Next
    End Sub

    Public Property ShowInactive() As Boolean
        Get
            Return fShowInactive
        End Get
        Set(ByVal value As Boolean)
            fShowInactive = value
            ' The setter reloads the whole list every time it is set, even if the value did not
            ' change.
            LoadData(fDataType)
        End Set
    End Property

    Private _PopupMenu As DXPopupMenu
    ''' <summary>
    ''' Created on the first right-click and reused, with its items rebuilt on each click.
    ''' </summary>
    Private ReadOnly Property PopupMenu As DXPopupMenu
        Get
            If _PopupMenu Is Nothing Then
                _PopupMenu = New DXPopupMenu()
            End If
            Return _PopupMenu
        End Get
    End Property

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)

    End Sub

    Private Sub BMSFilterListBox_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub

    Private fDataType As Type
    Private Sub lstMain_DataSourceChanged(sender As Object, e As EventArgs) Handles lstMain.DataSourceChanged
        ' Initialising and updating first makes the new items present, so that selecting and then
        ' deselecting leaves no item highlighted after a rebind.
        lstMain.ForceInitialize()
        lstMain.Update()
        lstMain.SelectAll()
        lstMain.SetSelected(0, False)
        lstMain.UnSelectAll()
    End Sub

    Private Sub lstMain_MouseClick(sender As Object, e As MouseEventArgs) Handles lstMain.MouseClick


    End Sub


    Private Sub lstMain_MouseUp(sender As Object, e As MouseEventArgs) Handles lstMain.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            PopupMenu.Items.Clear()
            ' Only attributes declared directly on the data type are checked, because inherit is
            ' False.
            If fDataType.GetCustomAttributes(GetType(ActiveFlagFieldAttribute), False).FirstOrDefault() IsNot Nothing Then
                PopupMenu.Items.Add(New DXMenuCheckItem("Show Inactive", ShowInactive, Nothing, Sub(o, a)
                                                                                                    ' Toggling through the property rather than the
                                                                                                    ' field makes the list reload with the new setting.
                                                                                                    ShowInactive = Not ShowInactive
                                                                                                End Sub))
            End If
            PopupMenu.Show(New SkinMenuManager(DevExpress.LookAndFeel.UserLookAndFeel.Default), Me, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' True once StateData holds a view; it is Nothing when the control is created.
    ''' </summary>
    Public ReadOnly Property HasStateData() As Boolean
        Get
            Return StateData IsNot Nothing
        End Get
    End Property

End Class
