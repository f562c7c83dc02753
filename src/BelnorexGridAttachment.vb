' Shows and manages the file attachments of one business record in a grid, with upload by button
' or drag-drop, open, delete, an archived toggle and refresh. Setting DetailItem drives
' everything: it takes the record's session, SetItemDetails picks one of three panel states and
' captures LinkType and LinkID, and SetDatasource loads the collection through Reload. Loading is
' deferred until the control is visible and holds a record. The lazily built fAttachmentCollection
' is shared by the grid, the upload dialogs, the archive filter and deletion, and it is cleared
' whenever a new record is assigned.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Xpo
Imports Belnorex.Core
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Paths
Imports Belnorex.xUtils.DragDropHelper
Imports DevExpress.XtraEditors
Imports System.IO

Public Class BelnorexGridAttachment
    Inherits xUi.BaseControl
#Region "Declarations"
    Private _detailItem As BaseObject
    ''' <summary>
    ''' Detail Item
    ''' </summary>
    Public Property DetailItem() As BaseObject
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> Get
        Return _detailItem
    End Get
    Set(value As BaseObject)
        ' Unhooking the previous record first stops its later saves from redrawing this panel.
        ' Assigning Nothing exits before the collection and Session are touched, so they keep
        ' their earlier values.
        If _detailItem IsNot Nothing Then RemoveHandler _detailItem.Saved, AddressOf ItemSaved
        _detailItem = value
        If DetailItem Is Nothing Then Exit Property
        ' Clearing the cached collection makes the next load build it for the new record instead
        ' of showing the old record's files.
        fAttachmentCollection = Nothing
        Session = DetailItem.ISession
        SetItemDetails()
    End Set
End Property

    Private _linkID As Integer
    Private Property LinkID() As Integer
        Get
            Return _linkID
        End Get
        Set(value As Integer)
            _linkID = value
        End Set
    End Property

    ''' <summary>
    ''' LinkType and LinkID are set only for a saved, supported record. Reload uses them to query
    ''' attachments, and the upload dialogs use them to link new files.
    ''' </summary>
    Private _linkType As AttachmentType = AttachmentType.Job
    Private Property LinkType() As AttachmentType
        Get
            Return _linkType
        End Get
        Set(value As AttachmentType)
            _linkType = value
        End Set
    End Property

    Private WithEvents DragDropProcess As DragDropProcess

    Private fAttachmentCollection As XPCollection(Of Attachment)
    ''' <summary>
    ''' Attachment Collection
    ''' </summary>
    Public ReadOnly Property AttachmentCollection() As XPCollection(Of Attachment)
        Get
            ' Reload exits when there is no Session, so this can still return Nothing.
            If fAttachmentCollection Is Nothing Then Reload()
            Return fAttachmentCollection
        End Get
    End Property

    Public ReadOnly Property FileServer() As Communication.IBmsClientIo
        Get
            Return xUi.DefaultFormHandler.Handler.GetFileServer()
        End Get
    End Property

    Public Delegate Sub Result(objRow As Object, objResult As Object)

#Region "Constructors"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler ReadOnlyChanged, AddressOf ReadOnly_Changed
        AddHandler gvAttachment.PopupMenuShowing, AddressOf gvAttachment_PopupMenuShowing
    End Sub

    Private Sub BelnorexGridAttachment_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A fresh drag-drop handler is attached to the grid each time visibility changes, and
        ' loading is retried because SetDatasource requires Visible.
        DragDropProcess = New DragDropProcess(gcAttachment)
        SetDatasource()
    End Sub

    Private Sub GridAttachment_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        colCategory.Bind(Attachment.Fields.Category.Title, xUtils.BindType.Normal)
        colName.Bind(Attachment.Fields.Name, xUtils.BindType.Normal)
        colFileSize.Bind(Attachment.Fields.FileSize, xUtils.BindType.Normal)
        colAddedBy.Bind(Attachment.Fields.CreatedBy.DisplayName, xUtils.BindType.Normal)
        colDate.Bind(Attachment.Fields.CreatedOn, xUtils.BindType.Normal)
        colArchived.Bind(Attachment.Fields.IsArchived, xUtils.BindType.Normal)
        gvAttachment.PreviewFieldName = Attachment.Fields.Description.PropertyName
    End Sub

#End Region

#Region "Methods"

    Public Sub MakeAttachmentVisible(ID As Integer)
        ' The row handle comes from the item's position in the collection. For example, ID 42 at
        ' index 3 maps through GetRowHandle(3). An unknown ID leaves the focus unchanged.
        Dim attachment = AttachmentCollection.FirstOrDefault(Function(attachment1) attachment1.ID = ID)
        If attachment Is Nothing Then Exit Sub
        gvAttachment.FocusedRowHandle = gvAttachment.GetRowHandle(AttachmentCollection.IndexOf(attachment))
        gvAttachment.MakeRowVisible(gvAttachment.FocusedRowHandle)
    End Sub

    Private Sub DragDropProcess_DroppedByteArrayAvailable(sender As Object, filename As String, dataStream As Stream) Handles DragDropProcess.DroppedStreamAvailable
        Dim h = ParentForm
        If h.Owner IsNot Nothing Then h = h.Owner
        If h.MdiParent IsNot Nothing Then h = h.MdiParent
        ' The dropped stream and file name go to the upload dialog together with the shared
        ' collection, so an added attachment can appear in the grid.
        Using dlg = New frmUploadAttachment(FileServer, AttachmentCollection, LinkType, LinkID, dataStream, filename, ParentForm) With {.StartPosition = FormStartPosition.CenterParent}
            dlg.ShowDialog(ParentForm)
        End Using

    End Sub

    Private Sub DragDropProcess_ErrorOccurred(sender As Object, ex As Exception) Handles DragDropProcess.ErrorOccurred
        ' This IOException message gets a detailed dialog. Other drag-drop errors show their message.
        If TypeOf ex Is IOException AndAlso ex.Message.ToLower.StartsWith("the process cannot access the file") Then
            ' The six placeholders are filled with line breaks, which lay out the bulleted reasons
            ' and the closing advice.
            XtraMessageBox.Show(String.Format("BMS cannot access the file to upload it, this is typically caused by;{0}{1}    The file is already in the process of being uploaded in another record{2}    The file is open in another application such as Office, Acrobat etc.{3}    You don't have permission to read the file{4}{5}Please try again after you have checked for the above mentioned possible reasons", Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine), "Cannot access file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            XtraMessageBox.Show(ex.Message)
        End If
    End Sub

    Private Sub AddButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AddButton.ItemClick
        Try
        Dim h = ParentForm
        If h.Owner IsNot Nothing Then h = h.Owner
        If h.MdiParent IsNot Nothing Then h = h.MdiParent
        Dim dlg = New frmUploadAttachment(FileServer, AttachmentCollection, LinkType, LinkID, ParentForm) With {.StartPosition = FormStartPosition.CenterParent}
            dlg.ShowDialog(ParentForm)

        Catch ex As Exception
            ' Either of these two error texts is read as a missing My Documents path and gets a
            ' friendly message. Any other failure shows its raw message.
            If (ex.Message.Contains("The value for column 'MyDocumentsfolder' in table 'tblUsers' is DBNull")) Or ex.Message.Contains("Could not find a part of the path") Then
                XtraMessageBox.Show("The path to your ‘My Documents’ has not been setup. Please contact your Administrator", "Path Missing", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                XtraMessageBox.Show(ex.Message)
            End If
        End Try
    End Sub

    Private Sub AttachmentGridView_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gvAttachment.CustomColumnDisplayText
        If e.Column Is colFileSize AndAlso Not e.Value Is DBNull.Value Then
            ' DBNull sizes keep the grid's default text. Other values are read as a byte count for
            ' ToFileSizeDisplay.
            e.DisplayText = CLng(e.Value).ToFileSizeDisplay
        End If
    End Sub

    Private Sub AttachmentGridView_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvAttachment.RowCountChanged
        ' The count uses thousands separators, so 1234 rows show as "1,234".
        CountLabel.Caption = gvAttachment.RowCount.ToString("#,##0")
    End Sub

    Private Sub chkArchived_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkArchived.CheckedChanged
        If chkArchived.Checked = False Then
            ' Unchecked hides archived rows through the filter IsArchived = False. Checked removes
            ' the filter and shows all rows.
            fAttachmentCollection.Filter = Attachment.Fields.IsArchived = False.ToOperandValue
        Else
            fAttachmentCollection.Filter = Nothing
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for menu items it is attached to. The
    ''' item's Tag must hold a numeric grid row handle, or nothing happens.
    ''' </summary>
    Private Sub DeleteRow_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If (menuItem Is Nothing) OrElse (menuItem.Tag Is Nothing) = True Or IsNumeric(menuItem.Tag) = False Then Exit Sub
        ' Only Yes deletes. No and Cancel both leave the row alone.
        If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Dim AttachmentToBeDeleted = TryCast(Me.gvAttachment.GetRow(CType(menuItem.Tag, Integer)), Attachment)
            ' The local copy is removed only when it exists. The server copy and the
            ' attachment record are deleted either way.
            If File.Exists(AttachmentToBeDeleted.ToFileInfo.GetLocalFilePath) Then
                File.Delete(AttachmentToBeDeleted.ToFileInfo.GetLocalFilePath)
            End If
            ' The server copy is removed only when a file server is available. The record is
            ' deleted afterwards regardless.
            If FileServer IsNot Nothing Then FileServer.DeleteFile(AttachmentToBeDeleted.ToFileInfo.GetRelativePath, 0)
            AttachmentToBeDeleted.Delete(True)
        End If
    End Sub

    Private Sub AttachmentActionEdit_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles AttachmentActionEdit.ButtonClick
        Dim Attachment = DirectCast(Me.gvAttachment.GetRow(Me.gvAttachment.FocusedRowHandle), Attachment)
        ' The focused row's file is downloaded first. On success it is opened, and any error is
        ' passed to HandleError. On failure a message is shown.
        Attachment.ToFileInfo.DownloadToLocal(Sub() Attachment.ToFileInfo().RunFile.HandleError("AttachmentActionEdit_ButtonClick"), Sub() XtraMessageBox.Show("Could not download file"))
    End Sub


    Private Sub SetDatasource()
        ' Loading waits until the panel is visible and has a record, and happens once per record.
        ' Later loads go through Reload.
        If fAttachmentCollection Is Nothing And Visible And DetailItem IsNot Nothing Then
            Reload()
        End If
    End Sub

    ''' <summary>
    ''' After a save a new record gains an ID, so the panel is re-evaluated and can switch from the
    ''' new-record label to the grid.
    ''' </summary>
    Private Sub ItemSaved(ByVal obj As BaseObject)
        SetItemDetails()
    End Sub


    Private Sub SetItemDetails()
        If Not DetailItem Is Nothing Then
            ' Three panel states: an unsupported record type, an unsaved record, and a saved
            ' record. Only the saved state shows the grid and menus and accepts drops.
            If DetailItem.GetAttachmentType() = AttachmentType.NotSupported Then
                NotSupportedLabel.Show()
                NewRecordLabel.Hide()
                gcAttachment.Hide()
                MainMenu.Visible = False
                StatusBar.Visible = False
                gcAttachment.AllowDrop = False
            Else
                NotSupportedLabel.Hide()
                If Not DetailItem.IsNew Then
                    ' The link values are captured before SetDatasource so that the first query
                    ' uses this record's type and ID.
                    LinkType = DetailItem.GetAttachmentType
                    LinkID = DetailItem.GetID
                    NewRecordLabel.Hide()
                    gcAttachment.Show()
                    StatusBar.Visible = True
                    MainMenu.Visible = True
                    gcAttachment.AllowDrop = True
                    SetDatasource()
                Else
                    NewRecordLabel.Show()
                    gcAttachment.Hide()
                    StatusBar.Visible = False
                    MainMenu.Visible = False
                    gcAttachment.AllowDrop = False
                End If
                ' Removing before adding keeps exactly one Saved subscription, however many times
                ' this runs.
                RemoveHandler DetailItem.Saved, AddressOf ItemSaved
                AddHandler DetailItem.Saved, AddressOf ItemSaved
            End If
            ' Once a collection exists this call does nothing, because SetDatasource loads only
            ' when the collection is empty.
            SetDatasource()
        End If
    End Sub

    Dim Session As IBelnorexSession '<-- The session the collection was loaded in
    Public Sub Reload()
        If Session Is Nothing Then Exit Sub
        ' The collection is built only once per record. Later calls just reapply display
        ' fields, the archive filter and the data source to the existing collection.
        If fAttachmentCollection Is Nothing Then
            'check to see if the collection has already been populated on the record into a property
            Dim ckmi As DevExpress.Xpo.Metadata.XPMemberInfo = Nothing
            Try
                ' A record whose class exposes an Attachments member already owns a loaded
                ' collection, and that collection is reused. Any lookup error is ignored and
                ' treated as having no such member.
                ckmi = DetailItem?.ClassInfo.GetMember("Attachments")
            Catch ex As Exception

            End Try
            If Not ckmi Is Nothing Then
                'it has so no need to find the item's collection again
                fAttachmentCollection = CType(ckmi.GetValue(DetailItem), XPCollection(Of Attachment))
            End If
            If fAttachmentCollection Is Nothing Then
                'it hasn't already been populated so look for them
                Dim fltr = Attachment.Fields.LinkType = LinkType And Attachment.Fields.LinkID = LinkID
                ' Otherwise attachments are queried by link type and ID in the record's session.
                ' InTransaction makes the criteria evaluation take unsaved changes in the session
                ' into account.
                fAttachmentCollection = New XPCollection(Of Attachment)(PersistentCriteriaEvaluationBehavior.InTransaction, Session.This, fltr)
            End If
        End If
        ' The creator and category fields are marked displayable so their columns can show the
        ' related values.
        fAttachmentCollection?.EnsureDisplayable(Attachment.Fields.CreatedBy.Fullname, Attachment.Fields.Category.Title)
        ' The archive filter is reapplied on every reload to match the checkbox. Filtering happens
        ' only when the box is unchecked.
        If chkArchived.Checked = False Then
            fAttachmentCollection.Filter = Attachment.Fields.IsArchived = False.ToOperandValue
        End If
        gcAttachment.DataSource = fAttachmentCollection
    End Sub

#End Region


    Private Sub RefreshButton_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RefreshButton.ItemClick
        ' The existing collection is refreshed first. Reload then reapplies the display fields,
        ' the filter and the data source, and builds a new collection if none existed.
        fAttachmentCollection?.Reload()
        Reload()
    End Sub

#End Region

End Class
