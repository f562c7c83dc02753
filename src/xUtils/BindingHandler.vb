' Makes DevExpress editors commit their edited values as soon as they change, instead of waiting
' for focus to leave. The constructor walks the owner's control tree once and hooks CheckedChanged
' or Modified to PostImmediate, grid focused-view changes, and the spin and mouse-wheel events;
' the same walk with attach False unhooks them. Grids are followed through their focused
' ColumnView, so each in-place editor is hooked when it is shown. PostAllValues is a separate pass
' that forces validation and posting on every editor and grid under the owner.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Namespace xUtils

Public Class BindingHandler

    ''' <summary>
    ''' The owner is the only state kept, and it is cleared when the owner is disposed.
    ''' </summary>
    Private Owner As Control

    Public Sub New(ByVal BaseControl As Control)
        Owner = BaseControl
        AddHandler Owner.Disposed, AddressOf Owner_Disposed

        ' Only controls present at this point are walked; controls added later are not hooked by
        ' this call.
        AddImmediatePostHandlers(Owner.Controls, True)
    End Sub

    Public Sub PostAllValues()
        PostAllValues(Owner.Controls)
    End Sub

    Private Sub AddImmediatePostHandlers(ByVal controls As ICollection, ByVal attach As Boolean)
        ' The single-control overload never descends into children, so nested containers are
        ' reached through this recursive call on each Controls collection.
        For Each c As Control In controls
            AddImmediatePostHandlers(c, attach)
            If Not c.Controls Is Nothing Then
                AddImmediatePostHandlers(c.Controls, attach)
            End If
        Next
    End Sub

    Private Sub AddImmediatePostHandlers(ByVal Control As Control, ByVal attach As Boolean)
        If TypeOf Control Is CheckEdit Then
            If attach Then
                AddHandler CType(Control, CheckEdit).CheckedChanged, AddressOf Me.PostImmediate
            Else
                RemoveHandler CType(Control, CheckEdit).CheckedChanged, AddressOf Me.PostImmediate
            End If
        ElseIf TypeOf Control Is BaseEdit And TypeOf Control.Parent IsNot GridControl Then
            If attach Then
                AddHandler CType(Control, BaseEdit).Modified, AddressOf Me.PostImmediate
            Else
                RemoveHandler CType(Control, BaseEdit).Modified, AddressOf Me.PostImmediate
            End If
        ElseIf TypeOf Control Is GridControl Then
            If attach Then
                AddHandler CType(Control, GridControl).FocusedViewChanged, AddressOf Me.GridViewChanged
                ' The current view is hooked now; later view switches are picked up by
                ' GridViewChanged.
                If TypeOf CType(Control, GridControl).FocusedView Is ColumnView Then
                    AddImmediatePostHandlers(CType(CType(Control, GridControl).FocusedView, ColumnView), True)
                End If
            Else
                RemoveHandler CType(Control, GridControl).FocusedViewChanged, AddressOf Me.GridViewChanged
                If TypeOf CType(Control, GridControl).FocusedView Is ColumnView Then
                    AddImmediatePostHandlers(CType(CType(Control, GridControl).FocusedView, ColumnView), False)
                End If
            End If
        End If

        ' This check and the next are separate Ifs, not part of the chain above, so a spin editor
        ' also keeps its Modified hook and gets the wheel hook.
        If TypeOf Control Is BaseSpinEdit Then
            If attach Then
                AddHandler CType(Control, BaseSpinEdit).Spin, AddressOf Me.EditorSpin
            Else
                RemoveHandler CType(Control, BaseSpinEdit).Spin, AddressOf Me.EditorSpin
            End If
        End If


        If TypeOf Control Is BaseEdit Then
            If attach Then
                AddHandler CType(Control, BaseEdit).MouseWheel, AddressOf Me.EditorMouseWheel
                AddHandler CType(Control, BaseEdit).KeyDown, AddressOf Me.EditorMouseDown
            Else
                RemoveHandler CType(Control, BaseEdit).MouseWheel, AddressOf Me.EditorMouseWheel
                RemoveHandler CType(Control, BaseEdit).KeyDown, AddressOf Me.EditorMouseDown
            End If
        End If
    End Sub

    Private Sub EditorMouseDown(sender As Object, e As KeyEventArgs)


    End Sub
    Private Sub EditorMouseWheel(sender As Object, e As MouseEventArgs)

        ' Marking the wheel event handled stops it from changing an editor's value; a popup editor
        ' keeps wheel behaviour only while its popup is open.
        If TypeOf sender Is PopupBaseEdit Then
            If Not CType(sender, PopupBaseEdit).IsPopupOpen Then
                DXMouseEventArgs.GetMouseArgs(e).Handled = True
            End If
        ElseIf TypeOf sender Is BaseEdit Then
            DXMouseEventArgs.GetMouseArgs(e).Handled = True
        End If
    End Sub

    Private Sub EditorSpin(sender As Object, e As DevExpress.XtraEditors.Controls.SpinEventArgs)

        ' Marking the spin handled stops the spin from changing the value.
        e.Handled = True
    End Sub

    Private Sub AddImmediatePostHandlers(ByVal gridView As ColumnView, ByVal attach As Boolean)
        If attach Then
            AddHandler gridView.ShownEditor, AddressOf Me.GridViewEditorShown
        Else
            RemoveHandler gridView.ShownEditor, AddressOf Me.GridViewEditorShown
        End If
    End Sub

    Private Sub GridViewChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.ViewFocusEventArgs)
        If TypeOf e.PreviousView Is ColumnView Then
            AddImmediatePostHandlers(CType(e.PreviousView, ColumnView), False)
        End If
        If TypeOf e.View Is ColumnView Then
            AddImmediatePostHandlers(CType(e.View, ColumnView), True)
        End If
    End Sub

    Private Sub GridViewEditorShown(ByVal sender As Object, ByVal e As EventArgs)
        Dim v As ColumnView = TryCast(sender, ColumnView)
        If Not v Is Nothing Then
            ' Removing before adding leaves a single subscription even when the same editor is
            ' shown again and again.
            AddImmediatePostHandlers(CType(v.ActiveEditor, Control), False)
            AddImmediatePostHandlers(CType(v.ActiveEditor, Control), True)
        End If
    End Sub

    Private Sub Owner_Disposed(sender As Object, e As EventArgs)
        AddImmediatePostHandlers(Owner, False)
        RemoveHandler Owner.Disposed, AddressOf Owner_Disposed
        ' After this, Owner is Nothing, so calling the public PostAllValues would throw.
        Owner = Nothing
    End Sub

    Private Sub PostAllValues(ByVal controls As ICollection)
        For Each Control As Control In controls
            If TypeOf Control Is BaseEdit Then
                CType(Control, BaseEdit).DoValidate()
            ElseIf TypeOf Control Is GridControl Then
                ' The active cell editor is posted first and then the focused row is committed, so
                ' a cell still being edited reaches the data source.
                CType(Control, GridControl).FocusedView.PostEditor()
                CType(Control, GridControl).FocusedView.UpdateCurrentRow()
            End If
            If Not Control.Controls Is Nothing Then
                PostAllValues(Control.Controls)
            End If
        Next
    End Sub

    Private Sub PostImmediate(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim sndr As Control = DirectCast(sender, Control)

            ' A Tag of "ignore" on either the control or its Properties opts that editor out of
            ' immediate posting.
            If TypeOf sndr.Tag Is String Then
                If Not String.IsNullOrEmpty(sndr.Tag.ToString()) Then
                    If sndr.Tag.ToString() = "ignore" Then
                        Exit Sub
                    End If
                End If
            End If

            If TypeOf sndr Is BaseEdit Then

                If TypeOf CType(sender, BaseEdit).Properties.Tag Is String Then
                    If Not String.IsNullOrEmpty(CType(sender, BaseEdit).Properties.Tag.ToString()) Then
                        If CType(sender, BaseEdit).Properties.Tag.ToString() = "ignore" Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            Dim args As Object() = Nothing
            ' CompleteChanges is a non-public RepositoryItem method reached by reflection; if it
            ' is not found, GetMethod returns Nothing and Invoke throws into the Catch below.
            Dim mi As Reflection.MethodInfo = GetType(Repository.RepositoryItem).GetMethod("CompleteChanges", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            mi.Invoke(CType(sender, BaseEdit).Properties, args)

            If TypeOf sndr.Parent Is GridControl Then
                CType(sndr.Parent, GridControl).FocusedView.PostEditor()
            End If

            ' The handler runs twice for each change: the event call has a non-Nothing e and
            ' re-invokes itself with e set to Nothing, and that second pass stops here.
            If Not e Is Nothing Then
                'Do not run if the form isn't created (is still initializing) or doesn't have a handle (was created and removed)
                If TypeOf sndr.TopLevelControl Is Form Then
                    If Not CType(sndr.TopLevelControl, Form).IsHandleCreated Then
                        Return
                    End If
                End If
                'Hack to clear the events queue (the control values are beimg modified after this event is triggered!)
                sndr.Invoke(New EventHandler(AddressOf PostImmediate), New Object() {CObj(sender), Nothing})
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
End Namespace
