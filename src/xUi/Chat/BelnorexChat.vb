' A chat panel that shows one conversation, either with a single user or with a group identified
' by a Guid. Attach binds the panel to a controller and a recipient string, and the Recipient
' setter splits that string into ToUser or ToGroupId; SendMessage relies on ChatController, so
' Attach must run before anything is sent. Incoming messages arrive through MessageReceived, which
' keeps only those for this conversation. Those messages and locally sent ones both go to
' DisplayMessage and are then stored in ChatMessages. DisplayMessage renders each message as RTF
' into txtMessages and tracks it with a bookmark named after the message Id. Connect and
' disconnect notices for the direct partner are appended as gray status lines.
Imports DevExpress.Office.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports Belnorex.Communication.SignalR
Imports Belnorex.Extensions
Imports Belnorex.xUi.RichText

Namespace xUi.Chat

Public Class BelnorexChat
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private fChatController As IChatController
    Private fChatMessages As List(Of ChatMessageModel)
    Private fGroupUsers As List(Of ConnectedUserModel)
    ''' <summary>
    ''' Only the Recipient setter assigns this, through Guid.TryParse, so a recipient that is not a
    ''' Guid leaves it at Guid.Empty.
    ''' </summary>
    Private fToGroupId As Guid
    Private fToUser As String
    Private fUser As String
    ''' <summary>
    ''' Raised from ButtonEdit1's button click, passing that click's ButtonPressedEventArgs.
    ''' </summary>
    Public Event CloseChat As EventHandler

    Public Event TitleUpdated As EventHandler
    ''' <summary>
    ''' Recipient is set before TitleUpdated is raised, so a handler reading Title already sees the
    ''' new user or group.
    ''' </summary>
    Public Sub Attach(controller As IChatController, Recipient As String)
        Me.Recipient = Recipient
        fUser = controller.OwnerUser
        fChatController = controller
        RaiseEvent TitleUpdated(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Builds a header paragraph and a body paragraph in a throwaway document server, then copies
    ''' them into txtMessages as RTF. For example, a group message from "ann" sent at 14:05:09 gets
    ''' the header "14:05:09 - ann says".
    ''' </summary>
    Sub DisplayMessage(ByVal msg As ChatMessageModel)

        Using doc = New RichEditDocumentServer()
            doc.CreateNewDocument(False)
            Dim t As DateTime = DateTime.Now, Bold As String = String.Empty

            ' This decides alignment and timestamp. It matches messages sent by this panel's own
            ' user. Matching messages go right and are stamped with the current time rather than
            ' msg.Sent.
            Dim isLocalMessage = msg.From = User

            If isLocalMessage Then
                Bold = String.Format("{0:HH:mm:ss}", t)
            Else If Not String.IsNullOrEmpty(ToUser) Then
                ' In a one-to-one chat the sender is implied by the panel, so only the sent time
                ' is shown.
                Bold = String.Format("{0:HH:mm:ss}", msg.Sent)
            Else
                Bold = String.Format("{0:HH:mm:ss} - {1} says", msg.Sent, msg.From)
            End If

            doc.Document.AppendText(Bold)
            Dim f = doc.Document.StartCharacterUpdate
            f.FontSize = 8
            f.FontName = "Segoe UI"
            f.ForeColor = Color.Gray
            doc.Document.EndUpdateCharacters(f)

            Dim p = doc.Document.StartParagraphUpdate
            ' Converts pixel amounts at 96 DPI into document units, so spacing is set in screen
            ' pixels.
            p.SpacingBefore = Units.PixelsToDocuments(10, 96)
            p.SpacingAfter = Units.PixelsToDocuments(3, 96)
            ' Local messages are right-aligned with a 100 px left indent, and others mirror this,
            ' which keeps the two sides of the conversation in separate columns.
            If isLocalMessage Then
                p.Alignment = ParagraphAlignment.Right
                p.LeftIndent = Units.PixelsToDocumentsF(100, 96)
                p.RightIndent = DefaultTextIndent
            Else
                p.Alignment = ParagraphAlignment.Left
                p.RightIndent = Units.PixelsToDocumentsF(100, 96)
                p.LeftIndent = DefaultTextIndent
            End If
            doc.Document.EndUpdateParagraphs(p)

            ' Starts a second paragraph so the body can get its own font and spacing without
            ' changing the header.
            doc.Document.Paragraphs.Append()

            ' Line breaks become the vertical-tab line-break character, so a multi-line body stays
            ' one paragraph and the paragraph formatting below covers all of it.
            doc.Document.AppendText(msg.Message.Replace(Environment.NewLine, ChrW(&HB)))

            f = doc.Document.StartCharacterUpdate
            f.FontSize = 11
            f.FontName = "Segoe UI"
            f.ForeColor = Color.Black
            doc.Document.EndUpdateCharacters(f)

            p = doc.Document.StartParagraphUpdate
            p.SpacingBefore = 0
            p.SpacingAfter = Units.PixelsToDocuments(3, 96)
            If isLocalMessage Then
                p.Alignment = ParagraphAlignment.Right
                p.LeftIndent = Units.PixelsToDocumentsF(100, 96)
                p.RightIndent = DefaultTextIndent
            Else
                p.Alignment = ParagraphAlignment.Left
                p.RightIndent = Units.PixelsToDocumentsF(100, 96)
                p.LeftIndent = DefaultTextIndent
            End If
            doc.Document.EndUpdateParagraphs(p)


            ' A bookmark named after msg.Id means this message was shown before; its content is
            ' then replaced in place rather than appended a second time.
            Dim bookmark As Bookmark = txtMessages.Document.Bookmarks.FirstOrDefault(Function(b) b.Name = msg.Id.ToString)
            If bookmark IsNot Nothing Then
                Dim start As DocumentPosition = bookmark.Range.Start
                ' The new bookmark length is taken from the scratch document's plain text, not
                ' from the RTF string.
                Dim length As Integer = doc.Document.Text.Length
                txtMessages.Document.Delete(bookmark.Range)
                txtMessages.Document.InsertRtfText(start, doc.RtfText)
                ' The old bookmark is dropped and a new one is created over the inserted content,
                ' so a later re-display of the same Id finds it again.
                txtMessages.Document.Bookmarks.Remove(bookmark)
                bookmark = txtMessages.Document.Bookmarks.Create(start, length, msg.Id.ToString)
            Else
                ' The start position is captured before appending, so the bookmark spans exactly
                ' the newly appended content.
                Dim msgStart = txtMessages.Document.Length
                txtMessages.Document.AppendRtfText(doc.RtfText)
                txtMessages.Document.CaretPosition = txtMessages.Document.Range.End
                txtMessages.ScrollToCaret()
                txtMessages.Document.Bookmarks.Create(txtMessages.Document.CreateRange(msgStart, txtMessages.Document.Length - msgStart), msg.Id.ToString)
            End If
        End Using

    End Sub

    Public Sub MessageReceived(sender As Object, message As ChatMessageModel)

        ' The Guid.Empty check stops a direct-chat panel, whose ToGroupId is empty, from matching
        ' messages that carry no group. Direct messages are accepted only from ToUser and only
        ' when addressed to this panel's User.
        If (message.ToGroup <> Guid.Empty AndAlso message.ToGroup = ToGroupId) Or (message.From = ToUser AndAlso message.ToUser = User) Then
            DisplayMessage(message)
            ChatMessages.Add(message)
        End If
    End Sub


    ''' <summary>
    ''' Appends a gray status line stamped with the current time when the direct partner leaves. It
    ''' is not bookmarked, so DisplayMessage never replaces it.
    ''' </summary>
    Public Sub UserDisconnected(chatContainerTab As IChatController, user As String)
        If user = ToUser Then
            Using doc = New RichEditDocumentServer()
                doc.CreateNewDocument(False)
                Dim t As DateTime = DateTime.Now
                Dim text = String.Empty
                text = String.Format("{0:HH:mm:ss} user disconnected", t)

                doc.Document.AppendText(text)
                Dim f = doc.Document.StartCharacterUpdate
                f.FontSize = 8
                f.FontName = "Segoe UI"
                f.ForeColor = Color.Gray
                doc.Document.EndUpdateCharacters(f)

                Dim p = doc.Document.StartParagraphUpdate
                p.SpacingBefore = Units.PixelsToDocuments(10, 96)
                p.SpacingAfter = Units.PixelsToDocuments(3, 96)
                p.Alignment = ParagraphAlignment.Left
                p.RightIndent = Units.PixelsToDocumentsF(100, 96)
                p.LeftIndent = DefaultTextIndent
                doc.Document.EndUpdateParagraphs(p)

                txtMessages.Document.AppendRtfText(doc.RtfText)
                txtMessages.Document.CaretPosition = txtMessages.Document.Range.End
                txtMessages.ScrollToCaret()
            End Using
        End If
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Mirrors UserDisconnected, appending a "user connected" status line for the direct partner.
    ''' </summary>
    Friend Sub UserConnected(chatContainerTab As IChatController, user As String)
        If user = ToUser Then
            Using doc = New RichEditDocumentServer()
                doc.CreateNewDocument(False)
                Dim t As DateTime = DateTime.Now
                Dim text = String.Empty
                text = String.Format("{0:HH:mm:ss} user connected", t)

                doc.Document.AppendText(text)
                Dim f = doc.Document.StartCharacterUpdate
                f.FontSize = 8
                f.FontName = "Segoe UI"
                f.ForeColor = Color.Gray
                doc.Document.EndUpdateCharacters(f)

                Dim p = doc.Document.StartParagraphUpdate
                p.SpacingBefore = Units.PixelsToDocuments(10, 96)
                p.SpacingAfter = Units.PixelsToDocuments(3, 96)
                p.Alignment = ParagraphAlignment.Left
                p.RightIndent = Units.PixelsToDocumentsF(100, 96)
                p.LeftIndent = DefaultTextIndent
                doc.Document.EndUpdateParagraphs(p)

                txtMessages.Document.AppendRtfText(doc.RtfText)
                txtMessages.Document.CaretPosition = txtMessages.Document.Range.End
                txtMessages.ScrollToCaret()
            End Using
        End If
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        SendMessage()
    End Sub

    Private Sub ButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ButtonEdit1.ButtonClick
        RaiseEvent CloseChat(Me, e)
    End Sub

    Private Sub BelnorexChat_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The custom factory is constructed around the existing service before that service is
        ' removed, so it can still be obtained here.
        Dim svc As New CustomRichEditCommandFactoryService(txtSend, txtSend.GetService(Of DevExpress.XtraRichEdit.Services.IRichEditCommandFactoryService))
        txtSend.RemoveService(GetType(DevExpress.XtraRichEdit.Services.IRichEditCommandFactoryService))
        txtSend.AddService(GetType(DevExpress.XtraRichEdit.Services.IRichEditCommandFactoryService), svc)
    End Sub

    Private Sub LayoutControlGroup2_CustomButtonClick(sender As Object, e As BaseButtonEventArgs) Handles LayoutControlGroup2.CustomButtonClick
    End Sub

    ''' <summary>
    ''' Enter sends the message. Shift+Enter inserts the same line-break character that
    ''' DisplayMessage uses for new lines.
    ''' </summary>
    Private Sub txtSend_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSend.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            If e.Shift Then
                txtSend.Document.AppendText(ChrW(&HB))
            Else
                SendMessage()
            End If
        End If
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property ChatController As IChatController
        Get
            Return fChatController
        End Get

    End Property

    ''' <summary>
    ''' Created on first access, so callers never get Nothing.
    ''' </summary>
    Public ReadOnly Property ChatMessages As List(Of ChatMessageModel)
        Get
            If fChatMessages Is Nothing Then
                fChatMessages = New List(Of ChatMessageModel)
            End If
            Return fChatMessages
        End Get
    End Property

    ''' <summary>
    ''' The small indent on the side a message is aligned to (15 px at 96 DPI); the opposite side
    ''' gets 100 px.
    ''' </summary>
    Public Property DefaultTextIndent As Single? = Units.PixelsToDocuments(15, 96)

    ''' <summary>
    ''' Returns the group Guid as text when a group is set, and otherwise the user name. The setter
    ''' stores the value as a group id if it parses as a Guid, and otherwise stores it as the user
    ''' name.
    ''' </summary>
    Public Property Recipient As String
        Get
            If ToGroupId <> Guid.Empty Then
                Return ToGroupId.ToString
            End If
            Return ToUser
        End Get
        Private Set(value As String)
            If Not Guid.TryParse(value, fToGroupId) Then
                fToUser = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A direct chat shows the partner's name. A group chat shows the members' initials joined by
    ''' commas, such as "AB,CD". A joined string longer than 25 characters is cut to its first 25
    ''' characters followed by "...".
    ''' </summary>
    Public ReadOnly Property Title As String
        Get
            If Not String.IsNullOrEmpty(ToUser) Then
                Return ToUser
            ElseIf ToGroupId <> Guid.Empty Then
                Dim t As String = String.Empty
                If fGroupUsers IsNot Nothing Then
                    fGroupUsers.ForEach(Sub(o)
                                            If Not String.IsNullOrEmpty(t) Then
                                                t &= ","
                                            End If
                                            t &= o.Initials
                                        End Sub)
                End If
                If t.Length > 25 Then
                    Return String.Format("{0}...", t.Substring(0, 25))
                Else
                    Return t
                End If
            Else
                Return ToUser
            End If
        End Get
    End Property

    Public ReadOnly Property ToGroupId As Guid
        Get
            Return fToGroupId
        End Get

    End Property

    Public ReadOnly Property ToUser As String
        Get
            Return fToUser
        End Get
    End Property

    Public ReadOnly Property User As String
        Get
            Return fUser
        End Get
    End Property

    ''' <summary>
    ''' Empty input is ignored. The message is addressed to ToUser when set, and otherwise to the
    ''' group. Display, storage and clearing the box all follow the awaited send, so if the send
    ''' throws, the text stays in txtSend and nothing is shown or stored.
    ''' </summary>
    Public Async Sub SendMessage()
        Dim t = txtSend.Text
        If String.IsNullOrEmpty(t) Then
            Exit Sub
        End If
        Dim msg As New ChatMessageModel
        msg.Message = t
        If Not String.IsNullOrEmpty(ToUser) Then
            msg.ToUser = ToUser
        Else
            msg.ToGroup = ToGroupId
        End If
        msg.From = User
        msg.Sent = DateTime.Now
        Await ChatController.SendMessage(msg)
        DisplayMessage(msg)
        ChatMessages.Add(msg)
        txtSend.Text = String.Empty
        txtSend.Focus()
    End Sub
#End Region

End Class
End Namespace
