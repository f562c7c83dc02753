' Customised DevExpress editors: a rich-text user control with a full word-processor ribbon, a
' button edit that records a client's no-marketing flag and can hide its text, and a tree list
' whose incremental search can be stepped from code. The rich-text control takes its zoom from a
' track bar by turning a percentage into a zoom factor. The spam editor has two flags. Each flag's
' setter rewrites only part of the display: the caption of the single button, or the text style.
' The tree list swaps in its own handler so that the incremental-search state it creates is a
' subclass with a step method, which the tree list reaches through the handler's current state.
Imports System.ComponentModel
Imports DevExpress.Office.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit.Forms

Partial Public Class BelnorexRichEdit
    Inherits DevExpress.XtraEditors.XtraUserControl

    Public WithEvents Edit As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents HeaderFooterToolsRibbonPageCategory1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsRibbonPageCategory
    Friend WithEvents HeaderFooterToolsDesignRibbonPage1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignRibbonPage
    Friend WithEvents HeaderFooterToolsDesignNavigationRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignNavigationRibbonPageGroup
    Friend WithEvents HeaderFooterToolsDesignOptionsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignOptionsRibbonPageGroup
    Friend WithEvents HeaderFooterToolsDesignCloseRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignCloseRibbonPageGroup
    Friend WithEvents FileRibbonPage1 As DevExpress.XtraRichEdit.UI.FileRibbonPage
    Friend WithEvents CommonRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Friend WithEvents InfoRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.InfoRibbonPageGroup
    Friend WithEvents HomeRibbonPage1 As DevExpress.XtraRichEdit.UI.HomeRibbonPage
    Friend WithEvents ClipboardRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup
    Friend WithEvents FontRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.FontRibbonPageGroup
    Friend WithEvents ParagraphRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup
    Friend WithEvents StylesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.StylesRibbonPageGroup
    Friend WithEvents EditingRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup
    Friend WithEvents InsertRibbonPage1 As DevExpress.XtraRichEdit.UI.InsertRibbonPage
    Friend WithEvents PagesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.PagesRibbonPageGroup
    Friend WithEvents TablesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup
    Friend WithEvents IllustrationsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.IllustrationsRibbonPageGroup
    Friend WithEvents LinksRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup
    Friend WithEvents HeaderFooterRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.HeaderFooterRibbonPageGroup
    Friend WithEvents TextRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.TextRibbonPageGroup
    Friend WithEvents SymbolsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup
    Friend WithEvents PageLayoutRibbonPage1 As DevExpress.XtraRichEdit.UI.PageLayoutRibbonPage
    Friend WithEvents PageSetupRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.PageSetupRibbonPageGroup
    Friend WithEvents PageBackgroundRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.PageBackgroundRibbonPageGroup
    Friend WithEvents ReferencesRibbonPage1 As DevExpress.XtraRichEdit.UI.ReferencesRibbonPage
    Friend WithEvents TableOfContentsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.TableOfContentsRibbonPageGroup
    Friend WithEvents CaptionsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.CaptionsRibbonPageGroup
    Friend WithEvents ViewRibbonPage1 As DevExpress.XtraRichEdit.UI.ViewRibbonPage
    Friend WithEvents DocumentViewsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.DocumentViewsRibbonPageGroup
    Friend WithEvents ShowRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ShowRibbonPageGroup
    Friend WithEvents ZoomRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ZoomRibbonPageGroup
    ''' <summary>
    ''' Links the ribbon items declared above to the commands of the rich-text control.
    ''' </summary>
    Friend WithEvents RichEditBarController1 As DevExpress.XtraRichEdit.UI.RichEditBarController

	Private Sub BelnorexRichEdit_Load(sender As Object, e As EventArgs)
        ' Hides the quick access toolbar, so only the ribbon pages are shown.
        RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
    End Sub

    Private Sub mnuZoom_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub

    Private Sub RepositoryItemZoomTrackBar1_EditValueChanged(sender As Object, e As EventArgs)
        ' Assumes the sender is a zoom track bar; any other sender makes the cast throw.
        Dim _trackBar = CType(sender, DevExpress.XtraEditors.ZoomTrackBarControl)
        ' The track bar holds a percentage, and VB's / gives a Double, so 125 becomes 1.25 and 80
        ' becomes 0.8 before it is narrowed to Single.
        Edit.ActiveView.ZoomFactor = CSng(CInt(_trackBar.EditValue) / 100)
    End Sub
End Class

''' <summary>
''' A button edit whose single glyph button shows and toggles the client's no-marketing state, and
''' whose text can be hidden while that state is set.
''' </summary>
Public Class BelnorexSpamTextEdit
    Inherits DevExpress.XtraEditors.ButtonEdit
    Public Sub New()
        MyBase.New()
        ' Clearing first leaves exactly one button, which the NoSPAM setter reaches as Buttons(0).
        Properties.Buttons.Clear()
        Properties.Buttons.Add(
            New EditorButton() _
                With {.Kind = ButtonPredefines.Glyph,
                    .Caption = "No SPAM",
                    .Visible = True,
                    .ToolTip = "If Client has requested not to be ""marketed"", click here"})
    End Sub

    ''' <summary>
    ''' Defaults to False; the caption stays "No SPAM" from the constructor until the property is
    ''' first assigned.
    ''' </summary>
    Private _noSPAM As Boolean
    ''' <summary>
    ''' Marks the property as bindable, so it can be bound to a data source field.
    ''' </summary>
    <Bindable(True)>
    Public Property NoSPAM As Boolean
        Get
            Return _noSPAM
        End Get
        Set(ByVal value As Boolean)
            _noSPAM = value
            ' The caption depends on both flags, but it is only recomputed here. With NoSPAM True
            ' it reads "Unmark No SPAM" when the text is visible and "NO SPAM - Click to View"
            ' when it is hidden. With NoSPAM False it always reads "Mark No SPAM". Changing
            ' TextVisible later leaves this caption as it was.
            If NoSPAM Then
                If TextVisible _
                Then
                    Properties.Buttons(0).Caption = “Unmark No SPAM”
                Else
                    Properties.Buttons(0).Caption = “NO SPAM - Click to View”
                End If
            Else

                Properties.Buttons(0).Caption = “Mark No SPAM”
            End If
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False, so a NoSPAM client's text is hidden unless the text is explicitly made
    ''' visible.
    ''' </summary>
    Private _textVisible As Boolean
    Public Property TextVisible As Boolean
        Get
            Return _textVisible
        End Get
        Set(ByVal value As Boolean)
            _textVisible = value
            ' The text is hidden only when NoSPAM is True and TextVisible is False; the other
            ' three combinations use the standard editor. This style is recomputed only here, so
            ' assigning NoSPAM afterwards does not change it.
            If NoSPAM _
            And Not TextVisible _
            Then
                Properties.TextEditStyle = TextEditStyles.HideTextEditor
            Else
                Properties.TextEditStyle = TextEditStyles.Standard
            End If
        End Set
    End Property

End Class

''' <summary>
''' A tree list that installs BelnorexTreeListHandler and lets callers move incremental search to
''' the next or previous match.
''' </summary>
Public Class BelnorexTreeList
    Inherits DevExpress.XtraTreeList.TreeList

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Sub New(ignore As Object)
        MyBase.New(ignore)
    End Sub

#End Region

    ''' <summary>
    ''' Returns the protected search text typed so far, for use outside the control.
    ''' </summary>
    Public Function GetIncrementalText() As String
        Return IncrementalText
    End Function

    ''' <summary>
    ''' Does nothing unless a search is active. The TryCast yields Nothing if the current state is
    ''' not the custom search state, and the step is then skipped.
    ''' </summary>
    Public Sub NextIncrementalSearch(TopToBottom As Boolean)
        If Handler.State = DevExpress.XtraTreeList.TreeListState.IncrementalSearch Then
            Dim incrementalSearchState As BelnorexTreeListIncrementalSearchState = TryCast(Handler.GetCurrentState(), BelnorexTreeListIncrementalSearchState)
            If incrementalSearchState IsNot Nothing Then incrementalSearchState.DoIncrementalSearchNext(TopToBottom)
        End If
    End Sub

    ''' <summary>
    ''' Every handler this tree list uses is the custom one, which is what the Handler property
    ''' below depends on.
    ''' </summary>
    Protected Overrides Function CreateHandler() As DevExpress.XtraTreeList.Handler.TreeListHandler
        Return New BelnorexTreeListHandler(Me)
    End Function

    ''' <summary>
    ''' The cast holds because CreateHandler always returns an BelnorexTreeListHandler.
    ''' </summary>
    Protected Overloads ReadOnly Property Handler() As BelnorexTreeListHandler
        Get
            Return CType(MyBase.Handler, BelnorexTreeListHandler)
        End Get
    End Property
End Class
'The BelnorexTreeListHandler class is used to create a custom state class for incremental search state.
Public Class BelnorexTreeListHandler
    Inherits DevExpress.XtraTreeList.Handler.TreeListHandler

#Region "Constructors"
    Public Sub New(treeList As DevExpress.XtraTreeList.TreeList)
        MyBase.New(treeList)
    End Sub
#End Region

    ''' <summary>
    ''' Exposes the protected current state object, so BelnorexTreeList can reach the active search
    ''' state.
    ''' </summary>
    Public Function GetCurrentState() As DevExpress.XtraTreeList.Handler.TreeListHandler.TreeListControlState
        Return fControlState
    End Function

    ''' <summary>
    ''' Only the IncrementalSearch state is replaced; every other state comes from the base handler
    ''' unchanged.
    ''' </summary>
    Protected Overrides Function CreateState(state As DevExpress.XtraTreeList.TreeListState) As DevExpress.XtraTreeList.Handler.TreeListHandler.TreeListControlState
        Dim controlState As DevExpress.XtraTreeList.Handler.TreeListHandler.TreeListControlState
        If state = DevExpress.XtraTreeList.TreeListState.IncrementalSearch Then
            controlState = New BelnorexTreeListIncrementalSearchState(Me)
        Else
            controlState = MyBase.CreateState(state)
        End If
        Return controlState
    End Function
End Class
''' <summary>
''' The incremental-search state created by BelnorexTreeListHandler; it adds a step method that can
''' be called from code rather than from the keyboard.
''' </summary>
Public Class BelnorexTreeListIncrementalSearchState
    Inherits DevExpress.XtraTreeList.Handler.TreeListHandler.IncrementalSearchState

#Region "Constructors"
    Public Sub New(handler As DevExpress.XtraTreeList.Handler.TreeListHandler)
        MyBase.New(handler)
    End Sub

#End Region

    ''' <summary>
    ''' Builds a synthetic key event and hands it to the base navigation routine, which chooses the
    ''' match. True sends a combination of Control, Back and Space; False sends Control+Up.
    ''' </summary>
    Public Sub DoIncrementalSearchNext(TopToBottom As Boolean)
        If TopToBottom Then
            Me.DoIncrementalSearchNavigation(New KeyEventArgs(Keys.Control Or Keys.Back Or Keys.Space))
        Else
            Me.DoIncrementalSearchNavigation(New KeyEventArgs(Keys.Control Or Keys.Up))
        End If
    End Sub
End Class
