' Stand-in for DevExpress.XtraRichEdit (control, document server, API.Native document, services, ribbon UI) over RichTextBox.
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit.API.Native

    Public Enum ParagraphAlignment
        Left
        Right
        Center
        Justify
    End Enum

    Public Class DocumentPosition
        Public Sub New(position As Integer)
            Me.Position = position
        End Sub
        Friend ReadOnly Property Position As Integer
        Public Function ToInt() As Integer
            Return Position
        End Function
        Public Overrides Function ToString() As String
            Return Position.ToString()
        End Function
    End Class

    Public Class DocumentRange
        Public Sub New(start As Integer, length As Integer)
            Me.Start = New DocumentPosition(start)
            Me.Length = Math.Max(0, length)
        End Sub
        Public ReadOnly Property Start As DocumentPosition
        Public ReadOnly Property Length As Integer
        Public ReadOnly Property [End] As DocumentPosition
            Get
                Return New DocumentPosition(Start.Position + Length)
            End Get
        End Property
    End Class

    Public Class Bookmark
        Friend Sub New(name As String, start As Integer, length As Integer)
            Me.Name = name
            Me.Range = New DocumentRange(start, length)
        End Sub
        Public ReadOnly Property Name As String
        Public Property Range As DocumentRange
    End Class

    Public Class BookmarkCollection
        Inherits ObjectModel.ReadOnlyCollection(Of Bookmark)

        Public Sub New()
            MyBase.New(New List(Of Bookmark))
        End Sub

        Public Function Create(range As DocumentRange, name As String) As Bookmark
            Return Create(range.Start, range.Length, name)
        End Function

        Public Function Create(start As DocumentPosition, length As Integer, name As String) As Bookmark
            Dim b As New Bookmark(name, start.Position, length)
            Items.Add(b)
            Return b
        End Function

        Public Sub Remove(bookmark As Bookmark)
            Items.Remove(bookmark)
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Bookmark
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property

        ''' <summary>Moves bookmarks behind a changed place by the change in length.</summary>
        Friend Sub Shift(at As Integer, delta As Integer)
            For Each b In Items
                If b.Range.Start.Position >= at Then b.Range = New DocumentRange(b.Range.Start.Position + delta, b.Range.Length)
            Next
        End Sub
    End Class

    Public Class CharacterProperties
        Friend Sub New(start As Integer, length As Integer)
            Me.Start = start
            Me.Length = length
        End Sub
        Friend ReadOnly Start, Length As Integer
        Public Property FontName As String
        Public Property FontSize As Single?
        Public Property ForeColor As Color?
        Public Property Bold As Boolean?
        Public Property Italic As Boolean?
    End Class

    Public Class ParagraphProperties
        Friend Sub New(start As Integer, length As Integer)
            Me.Start = start
            Me.Length = length
        End Sub
        Friend ReadOnly Start, Length As Integer
        Public Property Alignment As ParagraphAlignment?
        ''' <summary>Indents and spacing are in document units (1/300 inch).</summary>
        Public Property LeftIndent As Single?
        Public Property RightIndent As Single?
        Public Property SpacingBefore As Single?
        Public Property SpacingAfter As Single?
    End Class

    Public Class ParagraphCollection
        Private ReadOnly fDocument As Document
        Friend Sub New(document As Document)
            fDocument = document
        End Sub
        ''' <summary>Starts a new paragraph at the end of the document.</summary>
        Public Sub Append()
            fDocument.AppendParagraph()
        End Sub
    End Class

    ''' <summary>The text of a rich edit control or document server, with bookmarks; positions are character offsets.</summary>
    Public Class Document
        Private ReadOnly fBox As RichTextBox
        Private fParagraphStart As Integer

        Friend Sub New(box As RichTextBox)
            fBox = box
            Paragraphs = New ParagraphCollection(Me)
        End Sub

        Public ReadOnly Property Bookmarks As New BookmarkCollection
        Public ReadOnly Property Paragraphs As ParagraphCollection

        Public Property Text As String
            Get
                Return fBox.Text
            End Get
            Set(value As String)
                fBox.Text = FromDocumentText(value)
                Reset()
            End Set
        End Property

        Public Property RtfText As String
            Get
                Dim a = Alignments()
                If a.All(Function(x) x = HorizontalAlignment.Left) Then Return fBox.Rtf
                Dim rtf = fBox.Rtf
                Return rtf.Substring(0, rtf.LastIndexOf("}"c)) & "{\*\bnxalign " & String.Concat(a.Select(Function(x) "lrc"(x))) & "}}"
            End Get
            Set(value As String)
                fBox.Rtf = value
                ApplyAlignments(0, ReadAlignments(value))
                Reset()
            End Set
        End Property

        ' Mono's RichTextBox writes no paragraph alignment into its RTF and keeps none of pasted RTF: the stand-in carries it in a group readers skip.
        Private Function Alignments() As List(Of HorizontalAlignment)
            Dim result As New List(Of HorizontalAlignment), pos = 0, caret = fBox.SelectionStart, sel = fBox.SelectionLength
            For Each line In fBox.Text.Split(ChrW(10))
                fBox.Select(pos, 0)
                result.Add(fBox.SelectionAlignment)
                pos += line.Length + 1
            Next
            fBox.Select(caret, sel)
            Return result
        End Function

        Private Shared Function ReadAlignments(rtf As String) As List(Of HorizontalAlignment)
            Dim m = System.Text.RegularExpressions.Regex.Match(If(rtf, ""), "\{\\\*\\bnxalign ([lrc]*)\}")
            Return m.Groups(1).Value.Select(Function(c) CType("lrc".IndexOf(c), HorizontalAlignment)).ToList()
        End Function

        Private Sub ApplyAlignments(firstParagraph As Integer, aligns As IList(Of HorizontalAlignment))
            Dim lines = fBox.Text.Split(ChrW(10)), pos = 0
            For i = 0 To lines.Length - 1
                If i >= firstParagraph AndAlso i - firstParagraph < aligns.Count Then
                    fBox.Select(pos, lines(i).Length)
                    fBox.SelectionAlignment = aligns(i - firstParagraph)
                End If
                pos += lines(i).Length + 1
            Next
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return fBox.TextLength
            End Get
        End Property

        Public ReadOnly Property Range As DocumentRange
            Get
                Return New DocumentRange(0, Length)
            End Get
        End Property

        Public Property CaretPosition As DocumentPosition
            Get
                Return New DocumentPosition(fBox.SelectionStart)
            End Get
            Set(value As DocumentPosition)
                fBox.SelectionStart = Math.Min(value.Position, Length)
                fBox.SelectionLength = 0
            End Set
        End Property

        Friend Sub Reset()
            fParagraphStart = 0
            For Each b In Bookmarks.ToList()
                Bookmarks.Remove(b)
            Next
        End Sub

        Private Shared Function FromDocumentText(text As String) As String
            Return If(text, String.Empty).Replace(ChrW(&HB), vbLf).Replace(vbCrLf, vbLf)
        End Function

        Public Function CreatePosition(position As Integer) As DocumentPosition
            Return New DocumentPosition(position)
        End Function

        Public Function CreateRange(start As Integer, length As Integer) As DocumentRange
            Return New DocumentRange(start, length)
        End Function

        Public Function CreateRange(start As DocumentPosition, length As Integer) As DocumentRange
            Return New DocumentRange(start.Position, length)
        End Function

        Public Function AppendText(text As String) As DocumentRange
            Dim start = Length
            fBox.Select(start, 0)
            fBox.SelectedText = FromDocumentText(text)
            Return New DocumentRange(start, Length - start)
        End Function

        ''' <summary>Appends formatted text as new paragraphs.</summary>
        Public Function AppendRtfText(rtf As String) As DocumentRange
            If Length > 0 AndAlso Not fBox.Text.EndsWith(vbLf) Then AppendText(vbLf)
            Dim start = Length
            Dim first = fBox.Text.Count(Function(c) c = ChrW(10))
            fBox.Select(start, 0)
            fBox.SelectedRtf = rtf
            Relayout()
            ApplyAlignments(first, ReadAlignments(rtf))
            Return New DocumentRange(start, Length - start)
        End Function

        ''' <summary>Reloads the text so every line is laid out again after formatted text was inserted.</summary>
        Private Sub Relayout()
            Dim caret = fBox.SelectionStart, len = fBox.TextLength, a = Alignments()
            fBox.Rtf = fBox.Rtf
            ApplyAlignments(0, a)
            If fBox.TextLength > len Then
                fBox.Select(len, fBox.TextLength - len)
                fBox.SelectedText = String.Empty
            End If
            fBox.Select(Math.Min(caret, Length), 0)
        End Sub

        Public Function InsertText(position As DocumentPosition, text As String) As DocumentRange
            Dim before = Length
            fBox.Select(position.Position, 0)
            fBox.SelectedText = FromDocumentText(text)
            Bookmarks.Shift(position.Position, Length - before)
            Return New DocumentRange(position.Position, Length - before)
        End Function

        ''' <summary>Inserts formatted text; Mono misplaces RTF pasted before other text, so the text after the position is taken off and put back after it.</summary>
        Public Function InsertRtfText(position As DocumentPosition, rtf As String) As DocumentRange
            Dim before = Length, aligns = Alignments()
            Dim line = fBox.Text.Substring(0, position.Position).Count(Function(c) c = ChrW(10))
            fBox.Select(position.Position, Length - position.Position)
            Dim tail = fBox.SelectedRtf, tailLength = Length - position.Position
            fBox.SelectedText = String.Empty
            Dim range = AppendRtfText(rtf)
            Dim inserted = ReadAlignments(rtf), expected = Length + tailLength
            fBox.Select(Length, 0)
            If tailLength > 0 Then fBox.SelectedRtf = tail
            If Length > expected Then
                fBox.Select(expected, Length - expected)
                fBox.SelectedText = String.Empty
            End If
            Relayout()
            ApplyAlignments(0, aligns.Take(line).Concat(inserted).Concat(aligns.Skip(line)).ToList())
            Bookmarks.Shift(position.Position, Length - before)
            Return range
        End Function

        ''' <summary>Replaces a range with plain text.</summary>
        Public Sub Replace(range As DocumentRange, text As String)
            Dim before = Length
            fBox.Select(range.Start.Position, range.Length)
            fBox.SelectedText = FromDocumentText(text)
            Bookmarks.Shift(range.End.Position, Length - before)
        End Sub

        Public Sub Delete(range As DocumentRange)
            Replace(range, String.Empty)
        End Sub

        Public Function GetText(range As DocumentRange) As String
            Return fBox.Text.Substring(Math.Min(range.Start.Position, Length), Math.Min(range.Length, Math.Max(0, Length - range.Start.Position)))
        End Function

        Friend Sub AppendParagraph()
            AppendText(vbLf)
            fParagraphStart = Length
        End Sub

        ''' <summary>Character settings for the paragraph being appended (from the last Paragraphs.Append to the end).</summary>
        Public Function StartCharacterUpdate() As CharacterProperties
            Return New CharacterProperties(fParagraphStart, Length - fParagraphStart)
        End Function

        Public Function StartCharacterUpdate(range As DocumentRange) As CharacterProperties
            Return New CharacterProperties(range.Start.Position, range.Length)
        End Function

        Public Sub EndUpdateCharacters(cp As CharacterProperties)
            fBox.Select(cp.Start, cp.Length)
            Dim f = If(fBox.SelectionFont, fBox.Font)
            Dim style = f.Style
            If cp.Bold.HasValue Then style = If(cp.Bold.Value, style Or FontStyle.Bold, style And Not FontStyle.Bold)
            If cp.Italic.HasValue Then style = If(cp.Italic.Value, style Or FontStyle.Italic, style And Not FontStyle.Italic)
            fBox.SelectionFont = New Font(If(cp.FontName, f.FontFamily.Name), If(cp.FontSize, f.Size), style)
            If cp.ForeColor.HasValue Then fBox.SelectionColor = cp.ForeColor.Value
            fBox.Select(Length, 0)
        End Sub

        Public Function StartParagraphUpdate() As ParagraphProperties
            Return New ParagraphProperties(fParagraphStart, Length - fParagraphStart)
        End Function

        Public Function StartParagraphUpdate(range As DocumentRange) As ParagraphProperties
            Return New ParagraphProperties(range.Start.Position, range.Length)
        End Function

        Public Sub EndUpdateParagraphs(pp As ParagraphProperties)
            fBox.Select(pp.Start, pp.Length)
            ' In this stub, Justify becomes left alignment and SpacingBefore and SpacingAfter are
            ' never applied, unlike DevExpress, which justifies text and applies paragraph
            ' spacing.
            If pp.Alignment.HasValue Then
                fBox.SelectionAlignment = If(pp.Alignment.Value = ParagraphAlignment.Right, HorizontalAlignment.Right,
                                          If(pp.Alignment.Value = ParagraphAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            End If
            If pp.LeftIndent.HasValue Then fBox.SelectionIndent = CInt(pp.LeftIndent.Value * 96 / 300)
            If pp.RightIndent.HasValue Then fBox.SelectionRightIndent = CInt(pp.RightIndent.Value * 96 / 300)
            fBox.Select(Length, 0)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Services

    ''' <summary>Makes the commands a rich edit control runs; the control keeps one as a service.</summary>
    Public Interface IRichEditCommandFactoryService
    End Interface

    Friend Class DefaultCommandFactoryService
        Implements IRichEditCommandFactoryService
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit

    Public Enum RichEditViewType
        PrintLayout
        Draft
        Simple
    End Enum

    Public Enum RichEditBookmarkVisibility
        Auto
        Visible
        Hidden
    End Enum

    Public Class BookmarkOptions
        Public Property Visibility As RichEditBookmarkVisibility
    End Class

    Public Class HyperlinkOptions
        Public Property ModifierKeys As Keys = Keys.Control
    End Class

    Public Class RichEditControlOptions
        Public ReadOnly Property Bookmarks As New BookmarkOptions
        Public ReadOnly Property Hyperlinks As New HyperlinkOptions
    End Class

    Public Class SimpleView
        Private ReadOnly fOwner As RichEditControl
        Friend Sub New(owner As RichEditControl)
            fOwner = owner
        End Sub
        Public Property BackColor As Color
            Get
                Return fOwner.Box.BackColor
            End Get
            Set(value As Color)
                fOwner.Box.BackColor = value
            End Set
        End Property
        Public Property Padding As Padding
            Get
                Return fOwner.Padding
            End Get
            Set(value As Padding)
                fOwner.Padding = value
            End Set
        End Property
    End Class

    Public Class RichEditViewRepository
        Friend Sub New(owner As RichEditControl)
            SimpleView = New SimpleView(owner)
        End Sub
        Public ReadOnly Property SimpleView As SimpleView
    End Class

    Public Class RichEditView
        Private ReadOnly fOwner As RichEditControl
        Friend Sub New(owner As RichEditControl)
            fOwner = owner
        End Sub
        Public Property ZoomFactor As Single
            Get
                Return fOwner.Box.ZoomFactor
            End Get
            Set(value As Single)
                fOwner.Box.ZoomFactor = Math.Max(0.1F, value)
            End Set
        End Property
    End Class

    ''' <summary>A rich text editor: a RichTextBox with the document API, services and key handling of the suite's control.</summary>
    Public Class RichEditControl
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly Box As New RichTextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None, .DetectUrls = False}
        Private ReadOnly fServices As New Dictionary(Of Type, Object)

        Public Event ContentChanged As EventHandler

        Public Sub New()
            Controls.Add(Box)
            Document = New Document(Box)
            Views = New RichEditViewRepository(Me)
            ActiveView = New RichEditView(Me)
            fServices(GetType(Services.IRichEditCommandFactoryService)) = New Services.DefaultCommandFactoryService
            AddHandler Box.TextChanged, Sub(s, e)
                                            OnTextChanged(e)
                                            RaiseEvent ContentChanged(Me, EventArgs.Empty)
                                        End Sub
            AddHandler Box.KeyDown, AddressOf Box_KeyDown
            AddHandler Box.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler Box.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler Box.GotFocus, Sub(s, e) OnGotFocus(e)
            AddHandler Box.LostFocus, Sub(s, e) OnLostFocus(e)
        End Sub

        Public ReadOnly Property Document As Document
        Public ReadOnly Property Views As RichEditViewRepository
        Public ReadOnly Property ActiveView As RichEditView
        Public ReadOnly Property Options As New RichEditControlOptions
        ''' <summary>
        ''' In this stub, setting the view type only stores the value and changes nothing on screen,
        ''' unlike DevExpress, which switches the displayed view.
        ''' </summary>
        Public Property ActiveViewType As RichEditViewType
        Public Property AcceptsEscape As Boolean = True
        Public Property AcceptsReturn As Boolean = True
        Public Property ShowCaretInReadOnly As Boolean = True

        Public Property AcceptsTab As Boolean
            Get
                Return Box.AcceptsTab
            End Get
            Set(value As Boolean)
                Box.AcceptsTab = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return Box.ReadOnly
            End Get
            Set(value As Boolean)
                Box.ReadOnly = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Document.Text = value
            End Set
        End Property

        Public Property RtfText As String
            Get
                Return Document.RtfText
            End Get
            Set(value As String)
                Document.RtfText = value
            End Set
        End Property

        ''' <summary>The text as simple HTML paragraphs.</summary>
        Public Property HtmlText As String
            Get
                ' In this stub, the HTML holds only each line's encoded text, so fonts, colors and
                ' alignment are lost, unlike DevExpress, which writes the formatting into the
                ' HTML.
                Return String.Join("", Box.Lines.Select(Function(l) "<p>" & Net.WebUtility.HtmlEncode(l) & "</p>"))
            End Get
            Set(value As String)
                Dim t = System.Text.RegularExpressions.Regex.Replace(If(value, ""), "<br\s*/?>|</p>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Document.Text = Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(t, "<[^>]*>", "")).TrimEnd(ChrW(10))
            End Set
        End Property

        Public Sub ScrollToCaret()
            Box.ScrollToCaret()
        End Sub

        Public Sub AddService(serviceType As Type, serviceInstance As Object)
            fServices(serviceType) = serviceInstance
        End Sub

        Public Sub RemoveService(serviceType As Type)
            fServices.Remove(serviceType)
        End Sub

        Public Overloads Function GetService(Of T)() As T
            Dim s As Object = Nothing
            Return If(fServices.TryGetValue(GetType(T), s), CType(s, T), Nothing)
        End Function

        Protected Overrides Function GetService(service As Type) As Object
            Dim s As Object = Nothing
            Return If(fServices.TryGetValue(service, s), s, MyBase.GetService(service))
        End Function

        Private Sub Box_KeyDown(sender As Object, e As KeyEventArgs)
            OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso Not AcceptsReturn Then e.SuppressKeyPress = True
            If e.KeyCode = Keys.Escape AndAlso Not AcceptsEscape Then e.SuppressKeyPress = True
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not Box.Focused Then Box.Focus()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A document without a window, for building formatted text in code.</summary>
    Public Class RichEditDocumentServer
        Implements IDisposable

        Private ReadOnly fBox As New RichTextBox

        Public Sub New()
            Document = New Document(fBox)
        End Sub

        Public ReadOnly Property Document As Document

        Public Sub CreateNewDocument(Optional raiseInvalidOperation As Boolean = False)
            fBox.Clear()
            Document.Reset()
        End Sub

        Public Property Text As String
            Get
                Return Document.Text
            End Get
            Set(value As String)
                Document.Text = value
            End Set
        End Property

        Public Property RtfText As String
            Get
                Return Document.RtfText
            End Get
            Set(value As String)
                Document.RtfText = value
            End Set
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            fBox.Dispose()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.UI

    ''' <summary>The ribbon pages, groups and bar controller of the editor's ribbon; inert here.</summary>
    Public Class RichEditRibbonPart
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property Visible As Boolean = True
    End Class

    Public Class RichEditBarController : Inherits RichEditRibbonPart : Implements ISupportInitialize
        Public Property Control As RichEditControl
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class HeaderFooterToolsRibbonPageCategory : Inherits RichEditRibbonPart : End Class
    Public Class HeaderFooterToolsDesignRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class HeaderFooterToolsDesignNavigationRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class HeaderFooterToolsDesignOptionsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class HeaderFooterToolsDesignCloseRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class FileRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class CommonRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class InfoRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class HomeRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class ClipboardRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class FontRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class ParagraphRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class StylesRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class EditingRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class InsertRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class PagesRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class TablesRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class IllustrationsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class LinksRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class HeaderFooterRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class TextRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class SymbolsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class PageLayoutRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class PageSetupRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class PageBackgroundRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class ReferencesRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class TableOfContentsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class CaptionsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class ViewRibbonPage : Inherits RichEditRibbonPart : End Class
    Public Class DocumentViewsRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class ShowRibbonPageGroup : Inherits RichEditRibbonPart : End Class
    Public Class ZoomRibbonPageGroup : Inherits RichEditRibbonPart : End Class

End Namespace
