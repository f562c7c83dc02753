' Shows a client's interest-level records in a grid beside a detail panel for the focused row, and
' lets the user add, edit, delete or turn a record into a new sale. On load the lookup and tree
' editors are filled from the session. Focusing a row rebinds the detail editors to that record
' and subscribes to its Changed event, so edits in the panel refresh the grid row. The record
' bound to the comment editor is read back as the current record, both for unsubscribing and for
' creating a lead, so BindDetail must have run first. Grid edits are saved per row once the row is
' updated.
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports DevExpress.Data.Extensions
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.XUi
Imports Belnorex.xUtils
Imports DevExpress.Utils.Menu
Imports Belnorex.Extensions
Imports Belnorex.Resources

Partial Public Class BelnorexGridInterestLevels
    Inherits BaseDetailCollectionControl

    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
    End Sub

    Private Sub AbortButton_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Without a session, such as at design time, the load returns early and every editor stays
    ''' unfilled and unconfigured.
    ''' </summary>
    Private Sub BelnorexGridInterestLevels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Session Is Nothing Then
            Return
        End If
        ' The grid's repository lookup and the detail panel's lookup get identical setup, so both
        ' show the same choices.
        SetupLookupEdit(Of InterestLevel)(rleInterestLevel, Nothing, False, False)
        SetupLookupEdit(Of InterestLevel)(luInterestLevel, Nothing, False, False)
        ' The Details member of every lead source is prefetched into the same collection, so the
        ' tree's child nodes are already loaded when it is shown.
        Dim leadSources = Session.GetCollection(Of LeadSource)(Nothing, False, Nothing, False, False)
        Session.This.PreFetch(leadSources, Session.This.GetClassInfo(Of LeadSource)().GetMember("Details"),
                                  leadSources)
        rleLeadsource.ImageCollapsed = Images.ArrowLeft16
        rleLeadsource.ImageExpanded = Images.ArrowDown16
        rleLeadsource.ImageChild = Images.Status16
        rleLeadsource.AllowParentSelection = True
        ' Each editor gets its own list from ToList, but both lists hold the same session objects.
        rleLeadsource.DataSource = leadSources.Cast(Of ITreeListItem)().ToList
        tlLeadSource.Properties.ImageCollapsed = Images.ArrowLeft16
        tlLeadSource.Properties.ImageExpanded = Images.ArrowDown16
        tlLeadSource.Properties.ImageChild = Images.Status16
        tlLeadSource.Properties.AllowParentSelection = True
        tlLeadSource.Properties.DataSource = leadSources.Cast(Of ITreeListItem)().ToList

        Dim productGroups = Session.GetCollection(Of ProductGroup)(Nothing, False, Nothing, False, False)
        Session.This.PreFetch(productGroups, Session.This.GetClassInfo(Of ProductGroup)().GetMember("Details"),
                                  productGroups)
        rtlProductGroup.ImageCollapsed = Images.ArrowLeft16
        rtlProductGroup.ImageExpanded = Images.ArrowDown16
        rtlProductGroup.ImageChild = Images.Status16
        rtlProductGroup.AllowParentSelection = True
        rtlProductGroup.DataSource = productGroups.Cast(Of ITreeListItem)().ToList
        tlProductGroup.Properties.ImageCollapsed = Images.ArrowLeft16
        tlProductGroup.Properties.ImageExpanded = Images.ArrowDown16
        tlProductGroup.Properties.ImageChild = Images.Status16
        tlProductGroup.Properties.AllowParentSelection = True
        tlProductGroup.Properties.DataSource = productGroups.Cast(Of ITreeListItem)().ToList

        ' The column is bound to FollowUpOn, the same field the detail date editor binds.
        colFollowUp.FieldName = "FollowUpOn"
        grdvInterest.FocusRectStyle = DrawFocusRectStyle.RowFullFocus
        grdvInterest.OptionsSelection.EnableAppearanceFocusedCell = False
    End Sub


    ''' <summary>
    ''' Rows are looked up by list source index, not row handle. An out-of-range index gives empty
    ''' text for both handled columns. Other columns keep their default text.
    ''' </summary>
    Private Sub GridView_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles grdvInterest.CustomColumnDisplayText
        Dim row As EntityInterestLevel = Nothing
        If InterestLevelCollection.IsValidIndex(e.ListSourceRowIndex) Then
            row = InterestLevelCollection(e.ListSourceRowIndex)
        End If
        If e.Column Is colProduct Then
            If row IsNot Nothing AndAlso row.ProductGroup IsNot Nothing Then
                e.DisplayText = row.ProductGroup.Title
            Else
                e.DisplayText = String.Empty
            End If
        ElseIf e.Column Is colInterestLevel Then
            If row IsNot Nothing AndAlso row.InterestLevel IsNot Nothing Then
                e.DisplayText = row.InterestLevel.Title
            Else
                e.DisplayText = String.Empty
            End If
        End If

    End Sub

    Private Sub GridView_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles grdvInterest.RowUpdated
        ' The cast assumes every row is a BaseObject; any other row type throws here.
        CType(e.Row, BaseObject).Save(False, False, False)
    End Sub

    Private Sub ReadOnly_Changed() Handles Me.ReadOnlyChanged

    End Sub

    ''' <summary>
    ''' Only when the control is editable does a click build the menu. If a valid row is focused,
    ''' the user is asked to delete it. Only Yes deletes; No and Cancel leave the row as it is.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbtneAction.ButtonClick
        If Not IsReadOnly Then
            Dim popupMenu = PopupMenuHelper.CreatePopup()
            popupMenu.Menu.Items.Add(New DXMenuItem("Update interest level", Sub(o, a)
                                                                             End Sub, Images.InterestLevelSvg))
            popupMenu.Menu.Items.Add(New DXMenuItem("Create Sale Lead", Sub(o, a)
                                                                            ' Passing Nothing as the event args works because
                                                                            ' the lead handler never reads them.
                                                                            btnCreateNewLead_ButtonClick(o, Nothing)
                                                                        End Sub, Images.SaleSvg) With {.BeginGroup = True})
            If grdvInterest.IsValidRowHandle(grdvInterest.FocusedRowHandle) AndAlso grdvInterest.GetFocusedRow() IsNot Nothing Then
                Dim interestLevel = CType(grdvInterest.GetFocusedRow(), EntityInterestLevel)
                If XtraMessageBox.Show("Are you sure you wish to delete this Interest Level?", "Delete Interest Level",
                                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    interestLevel.Delete(False)
                End If
            End If
        End If

    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' A typed view of the base Collection; the cast throws if the collection holds another element
    ''' type.
    ''' </summary>
    Public ReadOnly Property InterestLevelCollection As XPCollection(Of EntityInterestLevel)
        Get
            Return CType(Collection, XPCollection(Of EntityInterestLevel))
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return grdInterest
        End Get
    End Property

    Private Sub grdvInterest_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles grdvInterest.FocusedRowChanged
        ' TryCast yields Nothing for a handle with no row, such as an empty grid, and BindDetail
        ' then hides the detail panel.
        Dim interestLevel = TryCast(grdvInterest.GetRow(e.FocusedRowHandle), EntityInterestLevel)
        BindDetail(interestLevel)

    End Sub

    Private Sub BindDetail(interestLevel As EntityInterestLevel)
        ' The previously bound record is recovered from the comment editor's first binding. Its
        ' Changed handler must be removed before rebinding, or edits to the old record would keep
        ' refreshing whichever row is focused.
        Dim il = If(Me.txtComment.DataBindings.Count > 0, TryCast(Me.txtComment.DataBindings(0).DataSource, EntityInterestLevel), Nothing)
        If il IsNot Nothing Then
            RemoveHandler il.Changed, AddressOf interestLevel_Changed
        End If
        ' Passing Nothing hides the panel but still runs the Bind calls below, which rebind the
        ' editors to Nothing.
        lcDetail.Visible = interestLevel IsNot Nothing
        If interestLevel IsNot Nothing Then
            AddHandler interestLevel.Changed, AddressOf interestLevel_Changed
        End If
        Me.tlLeadSource.Bind(interestLevel, EntityInterestLevel.Fields.LeadSource, BindType.Key, Nothing)
        Me.tlProductGroup.Bind(interestLevel, EntityInterestLevel.Fields.ProductGroup, BindType.Key, Nothing)
        Me.luInterestLevel.Bind(interestLevel, EntityInterestLevel.Fields.InterestLevel, BindType.Key, Nothing)
        Me.dteFollowUp.Bind(interestLevel, EntityInterestLevel.Fields.FollowUpOn, BindType.Normal, Nothing)
        Me.txtComment.Bind(interestLevel, EntityInterestLevel.Fields.Comment, BindType.Normal, Nothing)
    End Sub

    Private Sub interestLevel_Changed(sender As Object, e As ObjectChangeEventArgs)
        ' Only the focused row is refreshed, which assumes the changed record is the one shown in
        ' the detail panel.
        grdvInterest.RefreshRow(grdvInterest.FocusedRowHandle)
    End Sub

    Private Sub BelnorexButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles BelnorexButtonEdit1.ButtonClick
        ' The new record is created in this control's session and added to the collection without
        ' a commit. The focus change then triggers BindDetail for it.
        Dim interestLevel = New EntityInterestLevel(Session)
        Me.Collection.BaseAdd(interestLevel)
        grdvInterest.FocusedRowHandle = grdvInterest.GetRowHandle(Me.Collection.BaseIndexOf(interestLevel))

    End Sub

    Private Sub btnCreateNewLead_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btnCreateNewLead.ButtonClick
        ' The current record is read the same way BindDetail finds it. With no bound record,
        ' nothing happens.
        Dim interestLevel = If(Me.txtComment.DataBindings.Count > 0, TryCast(Me.txtComment.DataBindings(0).DataSource, EntityInterestLevel), Nothing)
        If interestLevel IsNot Nothing AndAlso XtraMessageBox.Show("Are you sure you wish to create a new sale for this interest?", "Create new lead sale",
                                                                   MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Cancelling returns Nothing and stops here. An empty description is accepted and
            ' continues.
            Dim leadDescription = XtraInputBoxHelper.ShowMemo("Lead Description", "What is the details of the lead?", "")
            If leadDescription IsNot Nothing Then
                Dim category = XtraInputBoxHelper.ShowLookup(Of SaleCategory)("Sale Category", "Select Sale Category for New sale", Nothing, interestLevel.Session, Nothing)
                If category IsNot Nothing Then
                    Dim newSale = New Sale(interestLevel.Session)

                    ' The sale is first assigned to the current user's dealer and user. If the
                    ' client belongs to a different dealer, that dealer is also assigned, with no
                    ' user and 0D.
                    newSale.AssignDealer(interestLevel.ISession.GetCurrentUser().Dealer, interestLevel.ISession.GetCurrentUser())
                    If interestLevel.ISession.GetCurrentUser().Dealer IsNot interestLevel.Client.Dealer Then
                        newSale.AssignDealer(interestLevel.Client.Dealer, Nothing, 0D)
                    End If
                    newSale.Client = interestLevel.Client
                    newSale.Category = category
                    interestLevel.Client.Sales.Add(newSale)
                    newSale.ProductGroup = interestLevel.ProductGroup
                    newSale.LeadSource = interestLevel.LeadSource
                    ' For a description "Call back" the text is "Created from Client Interest
                    ' Level , Comment:" followed by a newline and "Call back". An empty
                    ' description leaves just "Created from Client Interest Level ".
                    newSale.SolutionProposed = $"Created from Client Interest Level {If(String.IsNullOrEmpty(leadDescription), "", ", Comment: " & Environment.NewLine & leadDescription)}"
                    newSale.Comments = ""
                    ' The first commit stores the sale before its ID is written into the comment.
                    ' The second commit saves that comment change.
                    Session.CommitChanges()
                    interestLevel.Comment += $" Sale created: {newSale.ID}"
                    Session.CommitChanges()
                    If XtraMessageBox.Show($"Sale {newSale.ID} created, do you wish to open the new sale?", "Sale Created", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The sale is opened in a detail form by its ID, only if the user answers
                        ' Yes.
                        DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(newSale.ID, Nothing)
                    End If
                End If
            End If
        End If

    End Sub
End Class
