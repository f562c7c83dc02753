' Shows one user role's security permissions as a tree and lets the user edit each item's value.
' Setting CurrentRole builds a SecurityUi tree from the shared security structure and binds it to
' tlList. The tree list then calls back into this class to supply unbound values, choose an editor
' per row, format display text, filter nodes and build tooltips. The set-items check box and the
' search box both re-run FilterNodes, which relies on ItemContainFilter and DoesItemMatch. Date
' items are stored as whole-day offsets from 1 Jan 2010, and editors for custom items are cached
' per item type in Lookups.
Namespace xUi
Public Class BelnorexRoleEditor
    ''' <summary>
    ''' Backing field for CurrentRole. When it is Nothing, no tree is bound.
    ''' </summary>
    Private fCurrentRole As Belnorex.Data.Objects.UserRole

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim mySkin As DevExpress.Skins.Skin = DevExpress.Skins.GridSkins.GetSkin(LookAndFeel)
        ' Turns the grid skin's tree-line option on when the skin has it set to false, so
        ' connecting lines are drawn between parent and child nodes whichever skin is active.
        If mySkin IsNot Nothing Then
            Dim showTreeLine As Object = mySkin.Properties(DevExpress.Skins.GridSkins.OptShowTreeLine)
            If showTreeLine IsNot Nothing AndAlso Not CBool(showTreeLine) Then mySkin.Properties(DevExpress.Skins.GridSkins.OptShowTreeLine) = True

        End If

    End Sub

    ''' <summary>
    ''' Re-running the filter raises FilterNode for every node, so the new check box state takes
    ''' effect at once.
    ''' </summary>
    Private Sub chkSetItems_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSetItems.CheckedChanged
        tlList.FilterNodes()
    End Sub

    ''' <summary>
    ''' A leaf matches when ItemContainFilter accepts it. A group matches if it passes on its own or
    ''' if any descendant matches at any depth. The search is depth-first and stops at the first
    ''' hit, so a group stays visible when only a deeply nested child matches.
    ''' </summary>
    Private Function DoesItemMatch(Item As SecurityUi) As Boolean
        If Item.IsGroup Then
            If ItemContainFilter(Item) Then
                Return True
            Else
                For Each ni As SecurityUi In Item.Children
                    If DoesItemMatch(ni) Then Return True
                Next
            End If
            Return False
        Else
            Return ItemContainFilter(Item)
        End If
    End Function

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        tlList.OptionsView.ShowColumns = True

        ' Each rule colours the whole row from the ActiveIntValue column: one colour for 0, one
        ' for any positive value and one for -1.
        Dim grayAppearance As DevExpress.Utils.AppearanceDefault = New DevExpress.Utils.AppearanceDefault(Color.FromArgb(253, 157, 157))
        Dim GreenAppearance As DevExpress.Utils.AppearanceDefault = New DevExpress.Utils.AppearanceDefault(Color.FromArgb(195, 255, 195))
        Dim YellowAppearance As DevExpress.Utils.AppearanceDefault = New DevExpress.Utils.AppearanceDefault(Color.FromArgb(252, 215, 215))

        tlList.FormatRules.AddValueRule(colActiveIntValue, grayAppearance, DevExpress.XtraEditors.FormatCondition.Equal, 0).ApplyToRow = True
        tlList.FormatRules.AddValueRule(colActiveIntValue, GreenAppearance, DevExpress.XtraEditors.FormatCondition.Greater, 0).ApplyToRow = True
        tlList.FormatRules.AddValueRule(colActiveIntValue, YellowAppearance, DevExpress.XtraEditors.FormatCondition.Equal, -1).ApplyToRow = True

        colValue.Width = 250
        ' Setting MinWidth equal to Width stops the user from shrinking the value column below 250
        ' pixels.
        colValue.MinWidth = colValue.Width
    End Sub

    ''' <summary>
    ''' With chkSetItems checked, date items pass only when they have an active value, and they skip
    ''' the text test. Other items fail when ActiveValue is -1 or Integer.MinValue. Otherwise a
    ''' non-empty search text is matched without regard to case, against Title only if chkTitle is
    ''' checked, or against Title or Description if not. For example, "print" matches the title
    ''' "Printer setup" because IndexOf returns 0. With no text, the item passes.
    ''' </summary>
    Private Function ItemContainFilter(Item As SecurityUi) As Boolean
        If chkSetItems.Checked Then
            If TypeOf Item.Item Is Security.SecurityItemDateValue Then Return Item.ActiveValue IsNot Nothing
            If Item.ActiveValue = -1 Or Item.ActiveValue = Integer.MinValue Then Return False
        End If

        If TextEdit1.EditValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(TextEdit1.EditValue.ToString) Then
            If chkTitle.Checked Then
                Return (Item.Title.IndexOf(TextEdit1.EditValue.ToString, 0, StringComparison.CurrentCultureIgnoreCase) > -1)
            Else
                Return (Item.Title.IndexOf(TextEdit1.EditValue.ToString, 0, StringComparison.CurrentCultureIgnoreCase) > -1) Or (Item.Description.IndexOf(TextEdit1.EditValue.ToString, 0, StringComparison.CurrentCultureIgnoreCase) > -1)
            End If
        End If

        Return True
    End Function

    Private Sub LabelControl2_Click(sender As System.Object, e As System.EventArgs) Handles LabelControl2.Click
    End Sub

    Private Sub roptAllow_EditValueChanged(sender As Object, e As System.EventArgs) Handles roptAllow.EditValueChanged
        ' PostEditor commits the chosen option to the bound item straight away instead of waiting
        ' for the cell to lose focus.
        tlList.PostEditor()
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As System.EventArgs) Handles TextEdit1.EditValueChanged
        tlList.FilterNodes()
    End Sub

    ''' <summary>
    ''' Builds the text shown in the value columns. Group rows show blanks. For a leaf, a date item
    ''' shows its date as dd-MM-yy or "not defined". Any other item maps -1, 0 and all other values
    ''' to the denied and allowed texts, and custom items also get the title of their matching
    ''' entry.
    ''' </summary>
    Private Sub tlList_GetNodeDisplayValue(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetNodeDisplayValueEventArgs) Handles tlList.GetNodeDisplayValue
        Dim item = TryCast(tlList.GetDataRecordByNode(e.Node), SecurityUi)
        If item Is Nothing Then Return

        If item.IsGroup And (e.Column Is colActiveValue Or e.Column Is colValue) Then
            e.Value = String.Empty
            Return
        End If

        If Not item.IsGroup And e.Column Is colActiveValue Then
            If TypeOf item.Item Is Security.SecurityItemDateValue Then
                e.Value = If(item.ActiveValue Is Nothing, "not defined", String.Format("{0}", CType(e.Value, Date).ToString("dd-MM-yy")))
            Else
                e.Value = If(item.ActiveValue = -1, "Denied (not defined)", If(item.ActiveValue = 0, "Denied", "Allowed"))
            End If

            If TypeOf item.Item Is Security.SecurityItemCustom Then
                ' Looks up the entry in the custom item's Values whose Id equals ActiveValue. If
                ' none matches, it falls back to "No Access".
                Dim value = CType(item.Item, Security.SecurityItemCustom).Values.Where(Function(v) v.Id = item.ActiveValue).Select(Function(v) v.Title).DefaultIfEmpty("No Access").FirstOrDefault()
                e.Value &= String.Format(" {0}", value)
            End If

            ' Appends " (inherited)" when ActiveValue and Value differ, including when only one of
            ' them is Nothing. For example, Value Nothing with ActiveValue 1 displays "Allowed
            ' (inherited)".
            If (item.ActiveValue IsNot Nothing AndAlso item.Value IsNot Nothing AndAlso item.ActiveValue <> item.Value) Or (item.ActiveValue Is Nothing And item.Value IsNot Nothing) Or
                (item.ActiveValue IsNot Nothing And item.Value Is Nothing) Then
                e.Value &= " (inherited)"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Supplies HTML tooltips for tree cells. On the Title column the tooltip shows the bold title
    ''' plus the description if there is one. On the ActiveValue column of a leaf it shows the
    ''' current value followed by the per-role permission results. The TreeListCellToolTipInfo key
    ''' identifies the cell, so the tooltip changes when the mouse moves to another cell.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If e.SelectedControl IsNot tlList Then Return
        Dim hi = tlList.CalcHitInfo(e.ControlMousePosition)
        If hi.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell AndAlso hi.Column Is colTitle Then

            Dim objKey As Object = New DevExpress.XtraTreeList.ViewInfo.TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)

            Dim item = TryCast(tlList.GetDataRecordByNode(hi.Node), SecurityUi)
            If item IsNot Nothing Then
                Dim text As String = String.Format("<b>{0}</b>", item.Title)
                If item.Description <> String.Empty Then
                    text += String.Format("<BR>{0}", item.Description)
                End If
                Dim toolTipControlInfo As DevExpress.Utils.ToolTipControlInfo = New DevExpress.Utils.ToolTipControlInfo(objKey, text)
                e.Info = toolTipControlInfo
            End If
        ElseIf hi.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell AndAlso hi.Column Is colActiveValue Then

            Dim objKey As Object = New DevExpress.XtraTreeList.ViewInfo.TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)

            Dim item = TryCast(tlList.GetDataRecordByNode(hi.Node), SecurityUi)

            If item IsNot Nothing AndAlso Not item.IsGroup Then

                Dim text As String = ""
                If TypeOf item.Item Is Security.SecurityItemDateValue Then
                    Dim msg As String = "<b>Current Value {0}</b>"
                    text = String.Format(msg, If(item.ActiveValue IsNot Nothing, CType(item.ActiveValue, Date).ToString("dd-MM-yyyy"), "Not Defined"))
                Else
                    text = String.Format("<b>Current Value {0}</b>", If(item.ActiveValue = -1, "Not Defined", If(item.ActiveValue = 0, "Denied", "Allowed")))
                End If

                text += "<BR>"
                ' Queries the permission results for this item's code key across the item's role
                ' ids. Entries with value -1 are left out, and each remaining one is written using
                ' its string form.
                For Each permission In Security.SecuritySystem.GetPermissionValue(item.Item.CodeKey, item.RoleIds).Results
                    If permission.Value > -1 Then
                        text += String.Format("{0}<BR>", permission)
                    End If
                Next

                Dim toolTipControlInfo As DevExpress.Utils.ToolTipControlInfo = New DevExpress.Utils.ToolTipControlInfo(objKey, text)
                e.Info = toolTipControlInfo

            End If

        End If
    End Sub

    Private Sub TreeList1_AfterBelnorex(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles tlList.AfterBelnorex
        tlList.FilterNodes()
    End Sub

    ''' <summary>
    ''' Picks the editor for the Value column on leaf rows only. Date items get rdteValue. Custom
    ''' items get a lookup that shows Title, stores Id and lists Title and Description columns. All
    ''' other items get roptAllow.
    ''' </summary>
    Private Sub TreeList1_CustomNodeCellEdit(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellEditEventArgs) Handles tlList.CustomNodeCellEdit
        If e.Column Is colValue Then
            Dim si = TryCast(tlList.GetDataRecordByNode(e.Node), SecurityUi)
            If si IsNot Nothing AndAlso Not si.IsGroup Then

                If TypeOf si.Item Is Security.SecurityItemDateValue Then
                    e.RepositoryItem = rdteValue
                    Return
                End If

                If TypeOf si.Item Is Security.SecurityItemCustom Then

                    ' One lookup is created per item runtime type and then reused. Its data source
                    ' is the Values of the first item of that type to be edited, so later items of
                    ' the same type share that list.
                    If Not Lookups.ContainsKey(si.Item.GetType()) Then
                        Dim l As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
                        l.DisplayMember = "Title"
                        l.ValueMember = "Id"
                        l.Columns.Clear()
                        l.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Title"))
                        l.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Description"))

                        l.DataSource = CType(si.Item, Security.SecurityItemCustom).Values
                        Lookups.Add(si.Item.GetType(), l)
                    End If

                    e.RepositoryItem = Lookups(si.Item.GetType())
                Else
                    e.RepositoryItem = roptAllow
                End If

            End If


        End If
    End Sub

    ''' <summary>
    ''' Cache of lookup editors keyed by item type. It is filled lazily by CustomNodeCellEdit and
    ''' lives as long as the editor.
    ''' </summary>
    Dim Lookups As New Dictionary(Of Type, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)

    ''' <summary>
    ''' When neither the check box nor a search text is active, the node is left unhandled so the
    ''' default visibility applies. A node whose parent passes ItemContainFilter is always shown,
    ''' which keeps every child of a matching group visible. Otherwise visibility follows
    ''' DoesItemMatch. Setting Handled makes the tree list use this result.
    ''' </summary>
    Private Sub TreeList1_FilterNode(sender As Object, e As DevExpress.XtraTreeList.FilterNodeEventArgs) Handles tlList.FilterNode
        Dim check = chkSetItems.Checked
        If Not (check Or (TextEdit1.EditValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(TextEdit1.EditValue.ToString))) Then Return
        Dim si = TryCast(tlList.GetDataRecordByNode(e.Node), SecurityUi)
        If si Is Nothing Then Return

        If si.Parent IsNot Nothing AndAlso ItemContainFilter(si.Parent) Then
            e.Node.Visible = True
            e.Handled = True
            Return
        End If

        e.Node.Visible = DoesItemMatch(si)
        e.Handled = True
    End Sub

    Private Sub TreeList1_GetSelectImage(sender As Object, e As DevExpress.XtraTreeList.GetSelectImageEventArgs) Handles tlList.GetSelectImage
    End Sub

    ''' <summary>
    ''' State image 0 marks groups and image 1 marks leaf items.
    ''' </summary>
    Private Sub TreeList1_GetStateImage(sender As Object, e As DevExpress.XtraTreeList.GetStateImageEventArgs) Handles tlList.GetStateImage
        Dim item = TryCast(tlList.GetDataRecordByNode(e.Node), SecurityUi)
        If item Is Nothing Then Return

        If item.IsGroup Then
            e.NodeImageIndex = 0
        Else
            e.NodeImageIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Editing is allowed only in the Value column and never on group rows. Either condition alone
    ''' cancels the editor.
    ''' </summary>
    Private Sub TreeList1_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tlList.ShowingEditor
        Dim si = TryCast(tlList.GetDataRecordByNode(tlList.FocusedNode), SecurityUi)
        If (si IsNot Nothing AndAlso si.IsGroup) Then
            e.Cancel = True
        End If

        If tlList.FocusedColumn IsNot colValue Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Converts between the stored integer Value and the cell value. For date items, -1 means no
    ''' date, and any other number is a count of days after 1 Jan 2010, so 31 reads as 1 Feb 2010.
    ''' Writing reverses this: Nothing stores -1 and a date stores its day difference from 1 Jan
    ''' 2010. Other items pass the integer through unchanged.
    ''' </summary>
    Private Sub tlList_CustomUnboundColumnData(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.TreeListCustomColumnDataEventArgs) Handles tlList.CustomUnboundColumnData
        If e.Row Is Nothing Then Return

        Dim si = TryCast(e.Row, SecurityUi)
        If si Is Nothing Then Return

        If e.IsGetData Then
            If TypeOf si.Item Is Security.SecurityItemDateValue Then
                If si.Value = -1 Then
                    e.Value = Nothing
                Else
                    e.Value = New Date(2010, 1, 1).AddDays(si.Value)

                End If
            Else
                e.Value = si.Value
            End If

        ElseIf e.IsSetData Then
            If TypeOf si.Item Is Security.SecurityItemDateValue Then
                If e.Value = Nothing Then
                    si.Value = -1
                Else
                    si.Value = CType(e.Value, Date).Subtract(New Date(2010, 1, 1)).TotalDays

                End If
            Else
                si.Value = CInt(e.Value)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Nothing unbinds the tree. Otherwise the setter builds a fresh SecurityUi tree from
    ''' the global structure using the role's ID and role ids, then binds it. BeginUpdate and
    ''' EndUpdate group the rebinding and sort changes into one refresh. Rows are sorted by group
    ''' first and then by title.
    ''' </summary>
    Public Property CurrentRole() As Belnorex.Data.Objects.UserRole
        Get
            Return fCurrentRole
        End Get
        Set(ByVal value As Belnorex.Data.Objects.UserRole)
            fCurrentRole = value
            If value Is Nothing Then
                tlList.DataSource = Nothing
                Return
            End If

            Dim [structure] As Security.SecurityRootGroup = Security.SecuritySystem.Structure
            Dim tree As SecurityUi

            Dim roleId As Integer = If(fCurrentRole IsNot Nothing, fCurrentRole.ID, Integer.MinValue)
            tree = New SecurityUi(Nothing, [structure], roleId, If(fCurrentRole IsNot Nothing, fCurrentRole.GetRoleIds, Nothing))

            tlList.BeginUpdate()
            tlList.DataSource = tree
            tlList.ClearSorting()
            colGroup.SortOrder = SortOrder.Ascending
            colGroup.SortIndex = 0

            colTitle.SortOrder = SortOrder.Ascending
            tlList.EndUpdate()
        End Set
    End Property

End Class

End Namespace
