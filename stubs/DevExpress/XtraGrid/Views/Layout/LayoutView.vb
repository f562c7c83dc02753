' Stand-in for DevExpress.XtraGrid.Views.Layout: the card view; each row is a card with its fields placed as the template card places them.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Layout

    Public Enum LayoutViewMode
        SingleRecord
        Row
        Column
        MultiRow
        MultiColumn
        Carousel
    End Enum

    Public Enum ScrollBarOrientation
        [Default]
        Horizontal
        Vertical
    End Enum

    Public Class LayoutViewField
        Inherits DevExpress.XtraLayout.LayoutControlItem
        Public Property EditorPreferredWidth As Integer
    End Class

    Public Class LayoutViewCard
        Inherits DevExpress.XtraLayout.LayoutControlGroup
        Public Property CustomizationFormText As String = ""
        Public Property HeaderButtonsLocation As DevExpress.Utils.GroupElementLocation
        Public ReadOnly Property OptionsItemText As New LayoutViewCardItemTextOptions
    End Class

    Public Class LayoutViewCardItemTextOptions
        Public Property TextToControlDistance As Integer = 5
    End Class

    Public Class LayoutViewOptionsView
        Public Property ContentAlignment As ContentAlignment = ContentAlignment.TopLeft
        Public Property ShowCardBorderIfCaptionHidden As Boolean = True
        Public Property ShowCardCaption As Boolean = True
        Public Property ShowHeaderPanel As Boolean = True
        Public Property ShowCardExpandButton As Boolean = True
        Public Property ViewMode As LayoutViewMode = LayoutViewMode.SingleRecord
    End Class

    Public Class LayoutViewOptionsMultiRecordMode
        Public Property MultiRowScrollBarOrientation As ScrollBarOrientation
        Public Property StretchCardToViewWidth As Boolean
        Public Property StretchCardToViewHeight As Boolean
        Public Property MaxCardColumns As Integer = -1
        Public Property MaxCardRows As Integer = -1
    End Class

    Public Class LayoutViewOptionsBehavior
        Inherits ColumnViewOptionsBehavior
        Public Property ScrollVisibility As ScrollVisibility = ScrollVisibility.Auto
    End Class

    Public Class LayoutView
        Inherits ColumnView

        Private fPanel As CardPanel

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ownerGrid As GridControl)
            Me.New()
            GridControl = ownerGrid
        End Sub

        Public Property CardHorzInterval As Integer = 2
        Public Property CardVertInterval As Integer = 2
        Public Property CardMinSize As Size = New Size(200, 100)
        Public Property DetailHeight As Integer = 350
        Public Property CardCaptionFormat As String = ""
        Public Property TemplateCard As LayoutViewCard
        Public ReadOnly Property OptionsView As New LayoutViewOptionsView
        Public ReadOnly Property OptionsMultiRecordMode As New LayoutViewOptionsMultiRecordMode
        Public Shadows ReadOnly Property OptionsBehavior As New LayoutViewOptionsBehavior

        Protected Friend Overrides Function CreateColumn() As GridColumn
            Return New LayoutViewColumn
        End Function

        Public Overrides Sub Assign(v As BaseView, copyEvents As Boolean)
            MyBase.Assign(v, copyEvents)
            Dim lv = TryCast(v, LayoutView)
            If lv Is Nothing Then Return
            CardMinSize = lv.CardMinSize : CardHorzInterval = lv.CardHorzInterval : CardVertInterval = lv.CardVertInterval
            For Each c In Columns.OfType(Of LayoutViewColumn)()
                Dim source = lv.Columns.OfType(Of LayoutViewColumn)().FirstOrDefault(Function(x) x.Name = c.Name)
                If source IsNot Nothing Then c.LayoutViewField = source.LayoutViewField
            Next
        End Sub

        Protected Overrides Function CreateHostControl() As Control
            fPanel = New CardPanel(Me, AddressOf BuildCard)
            AddHandler fPanel.CardDoubleClick, Sub(h) ShowEditor()
            Rebuild()
            Return fPanel
        End Function

        ''' <summary>
        ''' Cards get a fixed size from CardMinSize, made taller when the visible fields need it,
        ''' and a margin from CardHorzInterval. ViewMode, CardVertInterval, MaxCardColumns and
        ''' MaxCardRows are not read here, whereas the real LayoutView arranges its cards by
        ''' ViewMode.
        ''' </summary>
        Private Sub Rebuild()
            If fPanel Is Nothing Then Return
            fPanel.CardMargin = Math.Max(CardHorzInterval, 1)
            fPanel.StretchToWidth = OptionsMultiRecordMode.StretchCardToViewWidth
            fPanel.CardSize = New Size(CardMinSize.Width, Math.Max(CardMinSize.Height, VisibleColumns.Length * 20 + 6))
            fPanel.Rebuild()
        End Sub

        ''' <summary>One card: each visible column's caption and text where its field sits in the template card.</summary>
        Private Function BuildCard(rowHandle As Integer) As Control
            ' Each card is a WinForms panel of read-only labels, with real buttons only for
            ' buttons-only editors. The real LayoutView draws its cards and edits values in
            ' in-place editors. It also draws a card caption, which is never drawn here, so
            ' CardCaptionFormat has no effect and ShowCardCaption only changes the border.
            Dim card As New Panel With {.BorderStyle = If(OptionsView.ShowCardBorderIfCaptionHidden OrElse OptionsView.ShowCardCaption, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.None)}
            Dim y = 2
            For Each c In VisibleColumns
                Dim field = TryCast(c, LayoutViewColumn)?.LayoutViewField
                ' Field places come from each column's LayoutViewField; TemplateCard is not read
                ' when a card is built.
                Dim loc = If(field IsNot Nothing AndAlso field.Size.Height > 0, field.Location, New Point(0, y))
                Dim height = If(field IsNot Nothing AndAlso field.Size.Height > 0, field.Size.Height, 18)
                Dim capWidth = 80
                If field Is Nothing OrElse field.TextVisible Then
                    card.Controls.Add(New Label With {.Text = c.GetCaption() & ":", .Location = New Point(loc.X + 2, loc.Y + 2), .Size = New Size(capWidth, height), .AutoEllipsis = True})
                Else
                    capWidth = 0
                End If
                Dim buttons = TryCast(c.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)
                If buttons IsNot Nothing AndAlso buttons.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor Then
                    ' A buttons-only editor shows its buttons on the card; a click acts on this card's row.
                    Dim x = loc.X + capWidth + 6
                    For Each b In buttons.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton)().Where(Function(eb) eb.Visible)
                        Dim pressed = b
                        Dim button As New Button With {.Text = b.Caption, .Location = New Point(x, loc.Y + 2), .AutoSize = True, .Height = height, .Enabled = b.Enabled}
                        AddHandler button.Click, Sub()
                                                     If GridControl IsNot Nothing Then GridControl.FocusedView = Me
                                                     FocusedRowHandle = rowHandle
                                                     buttons.RaiseButtonClick(New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(pressed))
                                                 End Sub
                        card.Controls.Add(button)
                        x += button.Width + 2
                    Next
                    y += height + 2
                    Continue For
                End If
                card.Controls.Add(New Label With {.Text = GetRowCellDisplayText(rowHandle, c), .Location = New Point(loc.X + capWidth + 6, loc.Y + 2), .Size = New Size(If(field IsNot Nothing AndAlso field.Size.Width > 0, field.Size.Width - capWidth - 6, 150), height), .AutoEllipsis = True, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right})
                y += height + 2
            Next
            Return card
        End Function

        Protected Overrides Sub OnRowsRebuilt()
            If fUpdating = 0 Then Rebuild()
        End Sub

        Public Overrides Sub LayoutChanged()
            If fUpdating = 0 AndAlso fInitializing = 0 Then Rebuild()
        End Sub

        Protected Overrides Sub OnFocusedRowMoved()
            fPanel?.ShowFocus()
        End Sub

        Protected Overrides Sub OnRowRefresh(rowHandle As Integer)
            Rebuild()
        End Sub

        Public Overrides Sub Focus()
            fPanel?.Focus()
        End Sub
    End Class

End Namespace
