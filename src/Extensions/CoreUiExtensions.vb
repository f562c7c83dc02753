Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Text
Imports Belnorex.Xutils
Imports Belnorex.Logging
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports Belnorex.Resources

Namespace Extensions

    Public Module PopupMenuHelper
        <Extension()>
        Public Function AddItems(menu As DXPopupStandardMenu, ParamArray menuitems As DXMenuItem()) As DXPopupStandardMenu
            For Each item In menuitems
                menu.Menu.Items.Add(item)
            Next
            Return menu
        End Function

        Public Function CreatePopup() As DXPopupStandardMenu
            Dim menu As DXPopupStandardMenu = New DXPopupStandardMenu(New DXPopupMenu())
            Return menu
        End Function

        <Extension()>
        Public Sub ShowButtonPopup(edit As ButtonEdit, menu As DXPopupStandardMenu, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
            ' The button's bounds come from the editor's view info, so the menu opens at the
            ' bottom-left corner of the pressed button.
            Dim bu As DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs = DirectCast(edit.GetViewInfo(), DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo).ButtonInfoByButton(e.Button)
            Dim pos As New Point(bu.Bounds.Left, bu.Bounds.Bottom)
            menu.Show(edit, pos)
        End Sub


        <Extension()>
        Public Function ShowPopup(edit As Control, e As MouseEventArgs, ParamArray items As DXMenuItem()) As DXPopupStandardMenu
            Dim menu As DXPopupStandardMenu = CreatePopup()
            AddItems(menu, items)
            menu.Show(edit, e.Location)

            Return menu
        End Function
        <Extension()>
        Public Function ShowPopup(listbox As BaseListBoxControl, e As MouseEventArgs, includeDelete As Boolean, ParamArray items As DXMenuItem()) As DXPopupStandardMenu

            Dim menu As DXPopupStandardMenu


            Dim menuitems As New List(Of DXMenuItem)(items)
            If includeDelete Then
                Dim item2 As DXMenuItem = New DXMenuItem("Delete", Sub(menuitem, args)
                                                                       Using New WaitHelper()
                                                                           ' The selected items are collected first because
                                                                           ' removing rows from the data source changes
                                                                           ' SelectedIndices, so removing while walking the
                                                                           ' indices would skip or misread items.
                                                                           Dim rows As New List(Of Object)
                                                                           With listbox
                                                                               For Each index As Integer In .SelectedIndices
                                                                                   rows.Add(.GetItem(index))
                                                                               Next


                                                                               For Each row In rows
                                                                                   ' Rows are removed only when the DataSource is an
                                                                                   ' IBindingList. For any other source the Delete
                                                                                   ' entry does nothing.
                                                                                   If TypeOf .DataSource Is IBindingList Then
                                                                                       CType(.DataSource, IBindingList).Remove(row)
                                                                                   End If
                                                                               Next
                                                                           End With
                                                                       End Using
                                                                   End Sub)
                ' The Delete entry is always placed first, ahead of the caller's items.
                menuitems.Insert(0, item2.SetSvgImage(Images.DealerSvg))
            End If

            menu = ShowPopup(listbox, e, menuitems.ToArray)

            Return menu
        End Function

    End Module

    Public Module CoreUiExtensions
        <Extension>
        Public Function CenterForm(ByVal child As Form, ByVal parent As Form) As Form


            If child Is Nothing Or parent Is Nothing Then
                Return child
            Else
                ' Without Manual, the form's start position would override the Location set below
                ' when the form is shown.
                child.StartPosition = FormStartPosition.Manual
                ' An MDI child's Location is relative to its MDI parent, so the MDI parent's
                ' location is added. For example, a parent at X=100 and 800 wide with a 400-wide
                ' child gives X = 100 + (800 - 400) / 2 = 300.
                child.Location = New Point(parent.Location.X + If(parent.MdiParent IsNot Nothing, parent.MdiParent.Location.X, 0) + (parent.Width - child.Width) / 2,
                                           parent.Location.Y + If(parent.MdiParent IsNot Nothing, parent.MdiParent.Location.Y, 0) + (parent.Height - child.Height) / 2)
                Return child
            End If
        End Function

        <Extension>
        Public Sub HandleError(Result As xBoolean, <CallerMemberName>
                               Optional memberName As String = "NA",
                               <CallerLineNumber>
                               Optional lineNumber As Int32 = -1,
                               <CallerFilePath>
                               Optional file As String = "NA")
            ' A report is made only when there is a result and it evaluates false. The compiler
            ' fills in the caller's member, line and file.
            If (Result IsNot Nothing) AndAlso Not Result Then BmsErrorReport.Report(Result.Exception, "", memberName, lineNumber, file)
        End Sub
        ''' <summary>
        ''' Check whether the bit flag argument Value is set in the Code.
        '''Pass Keys.Alt to Check CtrlKeys for the Alt flag.
        ''' </summary>
        ''' <param name="Code">The set of key flags to check the <c>Value</c> against.</param>
        ''' <param name="Value">The individual key flag to be Checked in <c>Code</c>.</param>
        ''' <returns>True if the <c>Value</c> is set in the <c>Code</c>.</returns>
        <Extension>
        Public Function [Is](ByVal Code As Keys, ByVal Value As Keys) As Boolean
            ' Every flag in Value must be set in Code. For example, Control|Alt|K with Alt gives
            ' True. Keys.None always gives True.
            Return (Code And Value) = Value
        End Function

        <Extension>
        Public Function IsPointWithinControl(control As Control, location As Point) As Boolean
            ' The edges count as inside. Left, Top, Right and Bottom are in the parent's client
            ' coordinates, so location must be in those too.
            If location.X >= control.Left And
               location.X <= control.Right And
               location.Y >= control.Top And
               location.Y <= control.Bottom Then
                Return True
            Else
                Return False
            End If
        End Function

        <Extension>
        Public Function SetSvgImage(menuitem As DXMenuItem, image As SvgImage) As DXMenuItem
            With menuitem
                .ImageOptions.SvgImage = image
                .ImageOptions.SvgImageSize = New Size(16, 16)
            End With

            Return menuitem
        End Function

        ''' <summary>
        ''' Convert a Nullable(Of Boolean) to a CheckState
        ''' </summary>
        <Extension()>
        Public Function ToCheckState(value As Boolean?) As CheckState
            If value.HasValue Then
                Return If(value.Value, CheckState.Checked, CheckState.Unchecked)
            Else
                Return CheckState.Indeterminate
            End If
        End Function

        ''' <summary>
        ''' Convert a CheckState to a Nullable(Of Boolean)
        ''' </summary>
        <Extension()>
        Public Function ToNullable(value As CheckState) As Boolean?
            If value = CheckState.Indeterminate Then
                Return New Boolean?()
            Else
                Return New Boolean?(value = CheckState.Checked)
            End If
        End Function

        ''' <summary>
        ''' Make a delegate call on the thread of the control. Returns immediately, perhaps before <c>code</c> has been
        ''' invoked.
        ''' </summary>
        ''' <param name="Control">The control to perform the invocation on.</param>
        ''' <param name="code">The code to be invoked.</param>
        ''' <seealso cref="UIThreadInvoke"/>
        <Extension()>
        Public Sub UIThread(Control As Control, code As Action)
            If Control.InvokeRequired Then
                Control.BeginInvoke(code)
            Else
                ' On the control's own thread, code runs at once, before this method returns.
                code.Invoke()
            End If
        End Sub

        ''' <summary>
        ''' Make a delegate call on the thread of the control. Does not return before <c>code</c> has been invoked.
        ''' </summary>
        ''' <param name="Control">The control to perform the invocation on.</param>
        ''' <param name="code">The code to be invoked.</param>
        ''' <seealso cref="UIThread"/>
        <Extension()>
        Public Sub UIThreadInvoke(Control As Control, code As Action)
            If Control.InvokeRequired Then
                ' This blocks the calling thread until code has run on the control's thread.
                Control.Invoke(code)
            Else
                code.Invoke()
            End If
        End Sub

        ''' <summary>
        ''' Try to cast the EditValue of the BaseEdit as type 'T', with T bound by class.
        ''' </summary>
        <Extension()>
        Public Function Value(Of T As Class)(Edit As BaseEdit) As T
            ' Returns Nothing when EditValue is Nothing or is not a T.
            Return TryCast(Edit.EditValue, T)
        End Function

        ''' <summary>
        ''' Break a string into lines with no line longer than <paramref name="pixels"/> long, respecting word wrapping.
        ''' </summary>
        <Extension()>
        Public Function WrapText(text As String, pixels As Double, font As System.Drawing.Font) As String
            ' Only single spaces separate words. Consecutive spaces give empty words, and each one
            ' still adds a space's width.
            Dim words As String() = text.Split(New String() {" "}, StringSplitOptions.None)

            Dim sb = New StringBuilder()
            Dim line = New StringBuilder()
            Dim width As Double = 0

            For Each word In words
                ' The measured width includes the trailing space that is appended after each word.
                Dim w As Integer = TextRenderer.MeasureText(word + Convert.ToString(" "), font).Width

                width += w
                ' Once the running width passes the limit, the current line is written out and
                ' this word starts the next line with its own width. A word wider than the limit
                ' is never split and stays whole on its line.
                If width > pixels AndAlso line.Length > 0 Then
                    sb.AppendLine(line.ToString())
                    line.Clear()
                    width = w
                End If

                line.Append(word + Convert.ToString(" "))
            Next

            If line.Length > 0 Then
                ' Every line, including the last, keeps its trailing space and ends with a line
                ' break.
                sb.AppendLine(line.ToString())
            End If

            Return sb.ToString()
        End Function
    End Module
End Namespace
