' Stand-in for DevExpress.XtraGrid.Views.Grid.GridView: the table view, drawn by a virtual-mode DataGridView.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridView
        Inherits ColumnView

        Friend fDgv As GridDataView
        Private fHost As Panel
        Private fFindPanel As Panel
        Private fFindBox As TextBox
        Private fFooter As Panel
        Private fSyncing As Boolean
        Private fCheckColumn As DataGridViewCheckBoxColumn
        Private fDgvColumns As New List(Of GridColumn)
        Private fRowAppearance As New Dictionary(Of Integer, AppearanceObject)
        Private fEditorColumn As GridColumn
        Private fEditorRow As Integer
        Private fEditorOldValue As Object
        Private fExpandedMasters As New Dictionary(Of Object, BaseView)(RowComparer.Instance)
        Private ReadOnly fExpandedRelation As New Dictionary(Of Object, Integer)(RowComparer.Instance)
        ''' <summary>The tab headers over a detail whose master row has several relations.</summary>
        Private ReadOnly fRelationTabs As New Dictionary(Of BaseView, Control)
        Private fFindPanelVisible As Boolean
        Private fAutoFillColumn As GridColumn
        Private fRowHeight As Integer = -1

        ''' <summary>
        ''' Unlike DevExpress, this stub raises CustomDrawCell only for data rows. A buttons-only
        ''' cell is drawn here without it, as are group rows, the new item row and the preview. When
        ''' no handler is attached, the stub paints buttons-only cells itself.
        ''' </summary>
        Public Event CustomDrawCell As RowCellCustomDrawEventHandler
        Public Event CustomDrawColumnHeader As ColumnHeaderCustomDrawEventHandler
        Public Event CustomDrawEmptyForeground As CustomDrawEventHandler
        Public Event CustomDrawGroupRow As RowObjectCustomDrawEventHandler
        Public Event CustomDrawRowIndicator As RowIndicatorCustomDrawEventHandler
        Public Event CustomDrawRowPreview As RowObjectCustomDrawEventHandler
        ''' <summary>
        ''' Nothing in this stub raises CustomDrawFooterCell, because FooterPanel draws the
        ''' summaries on its own. DevExpress raises it for each footer cell it paints.
        ''' </summary>
        Public Event CustomDrawFooterCell As FooterCellCustomDrawEventHandler
        Public Event CustomRowCellEdit As CustomRowCellEditEventHandler
        Public Event CustomRowCellEditForEditing As CustomRowCellEditEventHandler
        Public Event GroupRowCollapsing As RowAllowEventHandler
        ''' <summary>
        ''' Nothing in this stub raises GroupRowExpanded. DevExpress raises it after a group row
        ''' opens.
        ''' </summary>
        Public Event GroupRowExpanded As RowEventHandler
        ''' <summary>
        ''' Nothing in this stub raises GroupRowCollapsed either, though GroupRowCollapsing still
        ''' runs before a collapse. DevExpress raises GroupRowCollapsed after the group row closes.
        ''' </summary>
        Public Event GroupRowCollapsed As RowEventHandler
        Public Event MasterRowEmpty As MasterRowEmptyEventHandler
        Public Event MasterRowGetChildList As MasterRowGetChildListEventHandler
        Public Event MasterRowGetLevelDefaultView As MasterRowGetLevelDefaultViewEventHandler
        Public Event MasterRowGetRelationCount As MasterRowGetRelationCountEventHandler
        Public Event MasterRowGetRelationName As MasterRowGetRelationNameEventHandler
        Public Event MasterRowGetRelationDisplayCaption As MasterRowGetRelationNameEventHandler
        Public Event MasterRowExpanding As MasterRowCanBelnorexEventHandler
        Public Event MasterRowExpanded As CustomMasterRowEventHandler
        Public Event MasterRowCollapsing As MasterRowCanBelnorexEventHandler
        Public Event MasterRowCollapsed As CustomMasterRowEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event RowCellClick As RowCellClickEventHandler
        Public Event RowClick As RowClickEventHandler
        Public Event RowCellStyle As RowCellStyleEventHandler
        Public Event RowStyle As RowStyleEventHandler
        Public Event ShowGridMenu As PopupMenuShowingEventHandler
        ''' <summary>
        ''' Nothing in this stub raises TopRowChanged, even when scrolling or TopRowIndex moves the
        ''' first shown row. DevExpress raises it whenever the top row changes.
        ''' </summary>
        Public Event TopRowChanged As EventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ownerGrid As GridControl)
            Me.New()
            GridControl = ownerGrid
        End Sub

        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property PaintAppearance As New GridViewAppearances
        Public ReadOnly Property AppearancePrint As New GridViewAppearances
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsPrint As New GridOptionsPrint
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsHint As New GridOptionsHint
        Public ReadOnly Property OptionsClipboard As New GridOptionsClipboard
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
        Public Property PreviewFieldName As String = ""
        Public Property PreviewLineCount As Integer = -1
        Public Property PreviewIndent As Integer = -1
        ''' <summary>
        ''' Nothing in this class reads RowSeparatorHeight, so rows sit directly against each other.
        ''' In DevExpress this value sets the gap between rows.
        ''' </summary>
        Public Property RowSeparatorHeight As Integer
        Public Property DetailVerticalIndent As Integer
        Public Property ChildGridLevelName As String = ""
        Public Property ColumnPanelRowHeight As Integer = -1
        Public Property CustomizationFormBounds As Rectangle
        Public Property DetailTabHeaderLocation As Object
        Public Property FooterPanelHeight As Integer = -1
        ''' <summary>
        ''' Nothing in this class reads GroupRowHeight. Group rows take the same template height as
        ''' data rows. In DevExpress this value sets the height of group rows on its own.
        ''' </summary>
        Public Property GroupRowHeight As Integer = -1
        Public Property IndicatorWidth As Integer = -1
        ''' <summary>
        ''' Nothing in this class reads LevelIndent. Group-row buttons and their hit areas step a
        ''' fixed 16 pixels per group level. In DevExpress this value sets the width of each level's
        ''' indent.
        ''' </summary>
        Public Property LevelIndent As Integer = -1
        Public Property NewItemRowText As String = ""
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property GroupFormat As String = "{0}: [#image]{1} {2}"
        ''' <summary>
        ''' Nothing in this class reads HorzScrollVisibility or VertScrollVisibility. The inner grid
        ''' shows its scroll bars whenever it needs them. In DevExpress these values hide or force
        ''' the view's scroll bars.
        ''' </summary>
        Public Property HorzScrollVisibility As ScrollVisibility = ScrollVisibility.Auto
        Public Property VertScrollVisibility As ScrollVisibility = ScrollVisibility.Auto

        Public Property RowHeight As Integer
            Get
                Return fRowHeight
            End Get
            Set(value As Integer)
                If value = fRowHeight Then Return
                fRowHeight = value
                If fDgv Is Nothing Then Return
                ApplyRowTemplate()
                If fDgv.IsHandleCreated Then fDgv.BeginInvoke(New MethodInvoker(AddressOf ResetRows))
            End Set
        End Property

        ''' <summary>Makes the rows again (after a row height change).</summary>
        Private Sub ResetRows()
            If fDgv Is Nothing OrElse fDgv.IsDisposed Then Return
            fSyncing = True
            Try
                fDgv.Rows.Clear()
            Finally
                fSyncing = False
            End Try
            fDividerRows.Clear()
            SyncRowCount()
        End Sub

        Public Property AutoFillColumn As GridColumn
            Get
                Return fAutoFillColumn
            End Get
            Set(value As GridColumn)
                fAutoFillColumn = value
                LayoutChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateColumn() As GridColumn
            Return New GridColumn
        End Function

        ' ---- host control ----

        Protected Overrides Function CreateHostControl() As Control
            fHost = New Panel With {.Dock = DockStyle.Fill}
            fDgv = New GridDataView(Me) With {.Dock = DockStyle.Fill}
            fFindPanel = New Panel With {.Dock = DockStyle.Top, .Height = 30, .Visible = False}
            fFindBox = New TextBox With {.Location = New Point(6, 5), .Width = 260}
            Dim findButton As New Button With {.Text = "Find", .Location = New Point(272, 3), .Width = 60}
            Dim clearButton As New Button With {.Text = "Clear", .Location = New Point(336, 3), .Width = 60}
            AddHandler findButton.Click, Sub() ApplyFindFilter(fFindBox.Text)
            AddHandler clearButton.Click, Sub()
                                              fFindBox.Text = ""
                                              ApplyFindFilter("")
                                          End Sub
            AddHandler fFindBox.KeyDown, Sub(s, e)
                                             ' The find filter applies only on Enter, the Find
                                             ' button or Clear. DevExpress's find panel by default
                                             ' starts searching by itself a short delay after the
                                             ' text is typed.
                                             If e.KeyCode = Keys.Enter Then ApplyFindFilter(fFindBox.Text) : e.SuppressKeyPress = True
                                             If e.KeyCode = Keys.Escape Then fFindBox.Text = "" : ApplyFindFilter("")
                                         End Sub
            fFindPanel.Controls.AddRange(New Control() {fFindBox, findButton, clearButton})
            fFooter = New FooterPanel(Me) With {.Dock = DockStyle.Bottom, .Height = 22, .Visible = False}
            fFilterStrip = New Panel With {.Dock = DockStyle.Top, .Height = 22, .Visible = False}
            AddHandler fDgv.Scroll, Sub()
                                        PlaceFilterBoxes()
                                        If fExpandedMasters.Count > 0 Then PlaceDetails()
                                    End Sub
            AddHandler fDgv.ColumnWidthChanged, Sub() PlaceFilterBoxes()
            AddHandler fDgv.SizeChanged, Sub()
                                             ApplyAutoWidth()
                                             PlaceFilterBoxes()
                                             If fExpandedMasters.Count > 0 Then PlaceDetails()
                                         End Sub
            CreatePanels()
            fHost.Controls.Add(fDgv)
            fHost.Controls.Add(fFilterStrip)
            fHost.Controls.Add(fGroupPanel)
            fHost.Controls.Add(fFindPanel)
            fHost.Controls.Add(fFooter)
            fHost.Controls.Add(fFilterPanel)
            RebuildColumns()
            SyncRowCount()
            Return fHost
        End Function

        Friend Overrides Sub SetDataSource(grid As GridControl, dataSource As Object, dataMember As String)
            For Each row In fExpandedMasters.Keys.ToArray()
                DropDetail(row)
            Next
            MyBase.SetDataSource(grid, dataSource, dataMember)
            ' Columns built before the list's types were known show a yes/no field as text until rebuilt.
            If fDgv IsNot Nothing AndAlso fDgv.Columns.Cast(Of DataGridViewColumn)().Any(Function(dc) TypeOf dc.Tag Is GridColumn AndAlso (TypeOf dc Is DataGridViewCheckBoxColumn) <> IsCheckColumn(DirectCast(dc.Tag, GridColumn))) Then LayoutChanged()
        End Sub

        Protected Overrides Function HasNewItemRow() As Boolean
            Return (OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly AndAlso ListSource IsNot Nothing) OrElse NewRowPending
        End Function

        ''' <summary>Display row index in the DataGridView for a row handle.</summary>
        Friend Function DisplayIndexOf(rowHandle As Integer) As Integer
            If rowHandle = GridControl.NewItemRowHandle Then
                If Not HasNewItemRow() Then Return -1
                Return If(OptionsView.NewItemRowPosition = NewItemRowPosition.Top, 0, fDisplay.Count)
            End If
            Dim i = fDisplay.IndexOf(rowHandle)
            If i < 0 Then Return -1
            Return If(HasNewItemRow() AndAlso OptionsView.NewItemRowPosition = NewItemRowPosition.Top, i + 1, i)
        End Function

        Friend Function HandleAt(displayIndex As Integer) As Integer
            If displayIndex < 0 Then Return GridControl.InvalidRowHandle
            If HasNewItemRow() Then
                If OptionsView.NewItemRowPosition = NewItemRowPosition.Top Then
                    If displayIndex = 0 Then Return GridControl.NewItemRowHandle
                    displayIndex -= 1
                ElseIf displayIndex = fDisplay.Count Then
                    Return GridControl.NewItemRowHandle
                End If
            End If
            Return If(displayIndex < fDisplay.Count, fDisplay(displayIndex), GridControl.InvalidRowHandle)
        End Function

        Friend Function ColumnAt(dgvColumnIndex As Integer) As GridColumn
            If fDgv Is Nothing OrElse dgvColumnIndex < 0 OrElse dgvColumnIndex >= fDgv.Columns.Count Then Return Nothing
            Return TryCast(fDgv.Columns(dgvColumnIndex).Tag, GridColumn)
        End Function

        Friend Function DgvIndexOf(column As GridColumn) As Integer
            If fDgv Is Nothing OrElse column Is Nothing Then Return -1
            For i = 0 To fDgv.Columns.Count - 1
                If fDgv.Columns(i).Tag Is column Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The columns in the order they are shown (banded views order them by band).</summary>
        Protected Friend Overridable Function GetDisplayColumns() As GridColumn()
            Dim cols = VisibleColumns
            If Not OptionsView.ShowGroupedColumns Then cols = cols.Where(Function(c) c.GroupIndex < 0).ToArray()
            Return cols
        End Function

        Friend ReadOnly Property CheckBoxSelect As Boolean
            Get
                Return OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            End Get
        End Property

        Private Sub RebuildColumns()
            If fDgv Is Nothing Then Return
            fLayoutSignature = LayoutSignature()
            fSyncing = True
            Try
                fDgv.SuspendLayout()
                fDgv.ScrollToFirstColumn()
                fDgv.Columns.Clear()
                fCheckColumn = Nothing
                Dim canFreeze = True
                fDgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                If CheckBoxSelect Then
                    fCheckColumn = New DataGridViewCheckBoxColumn With {.Width = OptionsSelection.CheckBoxSelectorColumnWidth, .HeaderText = "", .Frozen = canFreeze, .SortMode = DataGridViewColumnSortMode.NotSortable, .Resizable = DataGridViewTriState.False, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None}
                    fDgv.Columns.Add(fCheckColumn)
                End If
                Dim cols = GetDisplayColumns()
                For Each c In cols
                    Dim dc As DataGridViewColumn
                    If IsCheckColumn(c) Then dc = New DataGridViewCheckBoxColumn Else dc = New DataGridViewTextBoxColumn
                    dc.Tag = c
                    dc.HeaderText = If(c.OptionsColumn.ShowCaption, c.GetCaption(), "")
                    dc.Width = Math.Max(c.Width, 5)
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    If c.SortOrder = ColumnSortOrder.Ascending Then dc.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                    If c.SortOrder = ColumnSortOrder.Descending Then dc.HeaderCell.SortGlyphDirection = SortOrder.Descending
                    dc.Resizable = If(c.OptionsColumn.AllowSize AndAlso Not c.OptionsColumn.FixedWidth, DataGridViewTriState.True, DataGridViewTriState.False)
                    If c.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    If c.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    If c.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center Then dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    fDgv.Columns.Add(dc)
                    If c.Fixed = FixedStyle.Left AndAlso canFreeze Then dc.Frozen = True
                Next
                fDgv.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
                fDgv.RowHeadersVisible = OptionsView.ShowIndicator OrElse IsMasterView()
                fDgv.RowHeadersWidth = If(IndicatorWidth > 0, Math.Max(IndicatorWidth, 20), 30)
                fDgv.MultiSelect = OptionsSelection.MultiSelect AndAlso Not CheckBoxSelect
                fDgv.CellBorderStyle = If(OptionsView.ShowVerticalLines = DefaultBoolean.False OrElse Not OptionsView.ShowVertLines, If(OptionsView.ShowHorizontalLines = DefaultBoolean.False, DataGridViewCellBorderStyle.None, DataGridViewCellBorderStyle.SingleHorizontal), If(OptionsView.ShowHorizontalLines = DefaultBoolean.False, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.Single))
                If ColumnPanelRowHeight > 0 Then fDgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing : fDgv.ColumnHeadersHeight = ColumnPanelRowHeight
                If Not Appearance.Empty.BackColor.IsEmpty Then fDgv.BackgroundColor = Appearance.Empty.BackColor
                If Appearance.HeaderPanel.Options.UseFont Then fDgv.ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.Font
                If Not Appearance.HeaderPanel.BackColor.IsEmpty Then fDgv.ColumnHeadersDefaultCellStyle.BackColor = Appearance.HeaderPanel.BackColor
                If Appearance.Row.Options.UseFont Then fDgv.DefaultCellStyle.Font = Appearance.Row.Font
                Dim oldHeight = fDgv.RowTemplate.Height
                ApplyRowTemplate()
                If oldHeight <> fDgv.RowTemplate.Height Then fDgv.Rows.Clear() : fDividerRows.Clear()
                AdjustHeaderHeight()
                ApplyAutoWidth()
                fDgv.ResumeLayout()
                RebuildFilterBoxes()
            Finally
                fSyncing = False
            End Try
        End Sub

        ''' <summary>ColumnAutoWidth: the columns share the width in proportion to their widths; AutoFillColumn takes what is left.</summary>
        Protected Friend Overridable Function AutoWidthApplies() As Boolean
            Return OptionsView.ColumnAutoWidth
        End Function

        Private Sub ApplyAutoWidth()
            If fDgv Is Nothing OrElse fDgv.Columns.Count = 0 Then Return
            If Not AutoWidthApplies() AndAlso fAutoFillColumn Is Nothing Then Return
            Dim avail = fDgv.ClientSize.Width - If(fDgv.RowHeadersVisible, fDgv.RowHeadersWidth, 0) - SystemInformation.VerticalScrollBarWidth - 2
            If fCheckColumn IsNot Nothing Then avail -= fCheckColumn.Width
            Dim cols = fDgv.Columns.Cast(Of DataGridViewColumn)().Where(Function(d) d IsNot fCheckColumn AndAlso TypeOf d.Tag Is GridColumn).ToList()
            If cols.Count = 0 OrElse avail < cols.Sum(Function(d) CType(d.Tag, GridColumn).MinWidth) Then Return
            Dim was = fSyncing
            fSyncing = True
            Try
                Dim fillCol = cols.FirstOrDefault(Function(d) d.Tag Is fAutoFillColumn)
                If fillCol IsNot Nothing Then
                    Dim others = cols.Where(Function(d) d IsNot fillCol).Sum(Function(d) CType(d.Tag, GridColumn).Width)
                    For Each d In cols
                        d.Width = If(d Is fillCol, Math.Max(avail - others, CType(d.Tag, GridColumn).MinWidth), CType(d.Tag, GridColumn).Width)
                    Next
                Else
                    Dim total = cols.Sum(Function(d) CType(d.Tag, GridColumn).Width)
                    If total <= 0 Then Return
                    Dim used = 0
                    For i = 0 To cols.Count - 1
                        Dim w = If(i = cols.Count - 1, avail - used, CInt(CType(cols(i).Tag, GridColumn).Width * avail / total))
                        cols(i).Width = Math.Max(w, 10)
                        used += cols(i).Width
                    Next
                End If
            Finally
                fSyncing = was
            End Try
        End Sub

        ' ---- group panel (grouped columns) and filter panel (active filter) ----

        Private fGroupPanel As FlowLayoutPanel
        Private fFilterPanel As Panel

        Private Sub CreatePanels()
            fGroupPanel = New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 28, .BackColor = SystemColors.ControlDark, .WrapContents = False, .Padding = New Padding(4, 3, 0, 0)}
            fFilterPanel = New Panel With {.Dock = DockStyle.Bottom, .Height = 25, .Visible = False}
            Dim enabledBox As New CheckBox With {.Location = New Point(4, 3), .Size = New Size(18, 18), .Checked = True, .Name = "enabled"}
            Dim text As New Label With {.Location = New Point(24, 5), .AutoSize = True, .Name = "text"}
            Dim clear As New Button With {.Text = "Clear Filter", .Anchor = AnchorStyles.Right Or AnchorStyles.Top, .Size = New Size(84, 22), .Padding = Padding.Empty, .Name = "clear"}
            AddHandler enabledBox.CheckedChanged, Sub()
                                                      If ActiveFilterEnabled <> enabledBox.Checked Then ActiveFilterEnabled = enabledBox.Checked
                                                  End Sub
            AddHandler clear.Click, Sub() ClearColumnsFilter()
            fFilterPanel.Controls.AddRange(New Control() {enabledBox, text, clear})
            AddHandler fFilterPanel.Resize, Sub() clear.Location = New Point(fFilterPanel.Width - clear.Width - 4, 1)
        End Sub

        Private Sub UpdatePanels()
            If fGroupPanel Is Nothing Then Return
            fGroupPanel.Visible = OptionsView.ShowGroupPanel AndAlso ParentView Is Nothing
            If fGroupPanel.Visible Then
                fGroupPanel.SuspendLayout()
                fGroupPanel.Controls.Clear()
                Dim grouped = GroupedColumns
                If grouped.Length = 0 Then
                    fGroupPanel.Controls.Add(New Label With {.Text = "Drag a column header here to group by that column", .AutoSize = True, .ForeColor = SystemColors.ControlLightLight, .Margin = New Padding(2, 4, 0, 0)})
                End If
                For Each c In grouped
                    Dim col = c
                    Dim lbl As New Label With {.Text = c.GetCaption() & If(c.SortOrder = ColumnSortOrder.Descending, " ▼", " ▲"), .AutoSize = True, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, .BackColor = SystemColors.Control, .Padding = New Padding(3), .Margin = New Padding(2, 0, 4, 0)}
                    AddHandler lbl.Click, Sub(s, e)
                                              ' A right click on a grouped column's label here
                                              ' removes that grouping at once, and any other click
                                              ' flips its sort order. In DevExpress a right click
                                              ' on the group panel opens its context menu instead,
                                              ' and a column is ungrouped by dragging it out.
                                              If CType(e, MouseEventArgs).Button = MouseButtons.Right Then
                                                  col.UnGroup()
                                              Else
                                                  col.SortOrder = If(col.SortOrder = ColumnSortOrder.Descending, ColumnSortOrder.Ascending, ColumnSortOrder.Descending)
                                              End If
                                          End Sub
                    fGroupPanel.Controls.Add(lbl)
                Next
                fGroupPanel.ResumeLayout()
            End If
            Dim filterText = ActiveFilterString
            If fAutoFilter.Count > 0 Then filterText = String.Join(" And ", {filterText}.Where(Function(t) t <> "").Concat(fAutoFilter.Select(Function(kv) "Contains([" & kv.Key.FieldName & "], '" & kv.Value & "')")))
            fFilterPanel.Visible = OptionsView.ShowFilterPanelMode <> ShowFilterPanelMode.Never AndAlso (filterText <> "" OrElse OptionsView.ShowFilterPanelMode = ShowFilterPanelMode.ShowAlways)
            fFilterPanel.Controls("text").Text = filterText
            CType(fFilterPanel.Controls("enabled"), CheckBox).Checked = ActiveFilterEnabled
        End Sub

        ' ---- auto-filter row: a text box over each column; rows whose text contains it stay ----

        Private fFilterStrip As Panel

        Private Sub RebuildFilterBoxes()
            If fFilterStrip Is Nothing Then Return
            fFilterStrip.Visible = OptionsView.ShowAutoFilterRow
            fFilterStrip.Controls.Clear()
            If Not OptionsView.ShowAutoFilterRow Then Return
            For i = 0 To fDgv.Columns.Count - 1
                Dim c = ColumnAt(i)
                If c Is Nothing OrElse Not c.OptionsFilter.AllowAutoFilter Then Continue For
                ' Every auto-filter cell here is a plain text box, whatever the column's type or
                ' editor. DevExpress's auto-filter row shows the column's own editor in each cell.
                Dim box As New TextBox With {.Tag = c, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
                Dim v As String = Nothing
                If fAutoFilter.TryGetValue(c, v) Then box.Text = v
                Dim col = c
                AddHandler box.TextChanged, Sub() SetAutoFilterValue(col, box.Text)
                AddHandler box.MouseUp, Sub(sender, e)
                                            If e.Button <> MouseButtons.Right Then Return
                                            Dim hi As New GridHitInfo With {.View = Me, .Column = col, .HitTest = GridHitTest.RowCell, .RowHandle = GridControl.AutoFilterRowHandle}
                                            Dim args As New PopupMenuShowingEventArgs(GridMenuType.AutoFilter, New DXPopupMenu, hi, e.Location)
                                            RaiseEvent PopupMenuShowing(Me, args)
                                            If args.Allow AndAlso args.Menu.Items.Count > 0 Then
                                                Dim std As New DXPopupStandardMenu(args.Menu)
                                                std.Show(box, e.Location)
                                            End If
                                        End Sub
                fFilterStrip.Controls.Add(box)
            Next
            PlaceFilterBoxes()
        End Sub

        Private Sub PlaceFilterBoxes()
            If fFilterStrip Is Nothing OrElse Not fFilterStrip.Visible Then Return
            For Each box As Control In fFilterStrip.Controls
                Dim i = DgvIndexOf(CType(box.Tag, GridColumn))
                Dim r = If(i < 0, Rectangle.Empty, fDgv.GetColumnDisplayRectangle(i, False))
                box.Visible = r.Width > 4
                If box.Visible Then box.Bounds = New Rectangle(r.X, 0, r.Width, fFilterStrip.Height)
            Next
        End Sub

        Protected Friend Overridable Sub AdjustHeaderHeight()
        End Sub

        Friend Function IsCheckColumn(c As GridColumn) As Boolean
            If c.ColumnEdit IsNot Nothing Then Return c.ColumnEdit.GetType().Name.Contains("CheckEdit") OrElse c.ColumnEdit.GetType().Name.Contains("ToggleSwitch")
            Dim t = c.ColumnType
            Return t Is GetType(Boolean) OrElse t Is GetType(Boolean?)
        End Function

        ''' <summary>A check cell's state: its check editor's ValueChecked/ValueUnchecked, else a Boolean.</summary>
        Private Function IsChecked(c As GridColumn, v As Object) As Boolean
            Dim ri = TryCast(c.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
            If ri IsNot Nothing Then Return ri.GetCheckState(v) = CheckState.Checked
            Return TypeOf v Is Boolean AndAlso CBool(v)
        End Function

        Private Function ToggledValue(c As GridColumn, v As Object) As Object
            Dim ri = TryCast(c.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
            If ri IsNot Nothing Then Return ri.GetValue(If(IsChecked(c, v), CheckState.Unchecked, CheckState.Checked))
            Return Not IsChecked(c, v)
        End Function

        ''' <summary>A click on a check cell goes through the column's check editor, as with a real one: its EditValueChanging may refuse the change, and its EditValueChanged and CheckedChanged run before the row takes the value.</summary>
        Private Sub ToggleCheckCell(h As Integer, c As GridColumn)
            Dim old = GetRowCellValue(h, c), value = ToggledValue(c, old)
            Dim ri = TryCast(c.ColumnEdit, RepositoryItemCheckEdit)
            If ri IsNot Nothing Then
                Dim e As New DevExpress.XtraEditors.Controls.ChangingEventArgs(old, value)
                ri.RaiseEditValueChanging(e)
                If e.Cancel Then Return
                value = e.NewValue
                ri.RaiseEditValueChanged(EventArgs.Empty)
                ri.RaiseCheckedChanged(EventArgs.Empty)
            End If
            SetRowCellValue(h, c, value)
        End Sub

        Private Function IsMasterView() As Boolean
            Return OptionsDetail.EnableMasterViewMode AndAlso (HasMasterRowHandlers() OrElse (GridControl IsNot Nothing AndAlso GridControl.LevelTree.Nodes.Count > 0 AndAlso ParentView Is Nothing))
        End Function

        Private Function HasMasterRowHandlers() As Boolean
            Return MasterRowGetRelationCountEvent IsNot Nothing OrElse MasterRowGetChildListEvent IsNot Nothing
        End Function

        Private fLayoutSignature As String

        Private Function LayoutSignature() As String
            Return String.Join("|", OptionsView.ShowPreview, PreviewFieldName, PreviewLineCount, OptionsView.ShowAutoFilterRow, CheckBoxSelect, OptionsSelection.MultiSelect, OptionsView.ShowColumnHeaders, OptionsView.ShowIndicator, OptionsView.ColumnAutoWidth, OptionsView.ShowGroupedColumns, OptionsView.NewItemRowPosition, OptionsDetail.EnableMasterViewMode,
                               String.Concat(GetDisplayColumns().Select(Function(c) If(IsCheckColumn(c), "c", "t"))))
        End Function

        Private Sub SyncRowCount()
            If fDgv Is Nothing OrElse fDgv.IsDisposed Then Return
            If fLayoutSignature <> LayoutSignature() Then RebuildColumns()
            fSyncing = True
            Try
                Dim n = fDisplay.Count + If(HasNewItemRow(), 1, 0)
                If fDgv.Columns.Count = 0 Then n = 0
                If fDgv.RowCount <> n Then
                    If n < fDgv.RowCount Then
                        fDgv.Rows.Clear()
                        fDividerRows.Clear()
                    End If
                    If n > 0 Then fDgv.RowCount = n
                End If
                fRowAppearance.Clear()
                SyncCurrentCell()
                SyncSelectionToDgv()
                fDgv.Invalidate()
                fFooter.Visible = OptionsView.ShowFooter
                If fFooter.Visible Then
                    Dim bvi = TryCast(GetViewInfo(), DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridViewInfo)
                    fFooter.Height = If(bvi IsNot Nothing, bvi.FooterPanelHeight, If(FooterPanelHeight > 0, FooterPanelHeight, 22))
                End If
                fFooter.Invalidate()
                fFindPanel.Visible = Not IsDetailView AndAlso (fFindPanelVisible OrElse OptionsFind.AlwaysVisible)
                UpdatePanels()
            Finally
                fSyncing = False
            End Try
            If fExpandedMasters.Count > 0 OrElse fDividerRows.Count > 0 Then
                PlaceDetails()
            ElseIf TypeOf ParentView Is GridView AndAlso fDgv.Parent?.Parent IsNot Nothing Then
                CType(ParentView, GridView).PlaceDetails() ' a detail already placed under its master row grows or shrinks with its rows
            End If
        End Sub

        Private Sub SyncCurrentCell()
            Dim di = DisplayIndexOf(fFocused)
            If di < 0 OrElse fDgv.Columns.Count = 0 Then
                If di < 0 AndAlso fDgv.CurrentCell IsNot Nothing AndAlso fFocused = GridControl.InvalidRowHandle Then
                    Try
                        fDgv.CurrentCell = Nothing
                    Catch ex As InvalidOperationException
                    End Try
                End If
                Return
            End If
            Dim ci = DgvIndexOf(FocusedColumn)
            If ci < 0 Then ci = If(fCheckColumn IsNot Nothing AndAlso fDgv.Columns.Count > 1, 1, 0)
            If Not fDgv.Columns(ci).Visible Then Return
            Try
                If fDgv.CurrentCell Is Nothing OrElse fDgv.CurrentCell.RowIndex <> di OrElse fDgv.CurrentCell.ColumnIndex <> ci Then fDgv.CurrentCell = fDgv(ci, di)
            Catch ex As InvalidOperationException
            Catch ex As ArgumentOutOfRangeException
            End Try
        End Sub

        Private Sub SyncSelectionToDgv()
            If fDgv Is Nothing OrElse Not fDgv.MultiSelect Then Return
            Dim sel = New HashSet(Of Integer)(GetSelectedRows())
            For i = 0 To fDgv.RowCount - 1
                Dim s = sel.Contains(HandleAt(i))
                If fDgv.Rows.SharedRow(i).Selected <> s Then fDgv.Rows(i).Selected = s
            Next
        End Sub

        Protected Overrides Sub OnRowsRebuilt()
            If fDgv Is Nothing Then Return
            If fUpdating > 0 Then Return
            SyncRowCount()
        End Sub

        Private fColumnSync As Boolean

        Friend Sub OnDgvColumnWidthChanged(dc As DataGridViewColumn)
            Dim c = TryCast(dc.Tag, GridColumn)
            If fSyncing OrElse c Is Nothing OrElse OptionsView.ColumnAutoWidth OrElse c Is fAutoFillColumn Then Return
            fColumnSync = True
            Try
                c.Width = dc.Width
            Finally
                fColumnSync = False
            End Try
            RaiseColumnWidthChanged(c)
            fFooter?.Invalidate()
            fDgv.Invalidate()
        End Sub

        Friend Sub OnDgvColumnMoved(dc As DataGridViewColumn)
            If fSyncing Then Return
            fColumnSync = True
            Try
                Dim ordered = fDgv.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(x) x.DisplayIndex).Select(Function(x) TryCast(x.Tag, GridColumn)).Where(Function(x) x IsNot Nothing).ToList()
                For i = 0 To ordered.Count - 1
                    ordered(i).SetVisibleIndexCore(i)
                Next
            Finally
                fColumnSync = False
            End Try
            If TypeOf dc.Tag Is GridColumn Then RaiseColumnPositionChanged(CType(dc.Tag, GridColumn))
            fFooter?.Invalidate()
        End Sub

        Friend Overridable Sub OnDgvPainted(e As PaintEventArgs)
            PaintPreviews(e.Graphics)
            If fDisplay.Count = 0 AndAlso CustomDrawEmptyForegroundEvent IsNot Nothing Then
                Dim top = If(fDgv.ColumnHeadersVisible, fDgv.ColumnHeadersHeight, 0)
                Dim r As New Rectangle(0, top, fDgv.ClientSize.Width, fDgv.ClientSize.Height - top)
                DrawInGridCoordinates(e.Graphics, r, Sub(cache, b) RaiseEvent CustomDrawEmptyForeground(Me, New CustomDrawEventArgs(cache, b, Appearance.Empty)))
            End If
        End Sub

        Public Overrides Sub LayoutChanged()
            If fDgv Is Nothing OrElse fUpdating > 0 OrElse fInitializing > 0 OrElse fColumnSync Then Return
            RebuildColumns()
            SyncRowCount()
        End Sub

        Protected Overrides Sub OnFocusedRowMoved()
            If fDgv Is Nothing OrElse fSyncing Then Return
            fSyncing = True
            Try
                SyncCurrentCell()
                SyncSelectionToDgv()
                fDgv.Invalidate()
            Finally
                fSyncing = False
            End Try
        End Sub

        Protected Overrides Sub OnFocusedColumnMoved()
            OnFocusedRowMoved()
        End Sub

        Protected Overrides Sub OnSelectionUiChanged()
            If fDgv Is Nothing OrElse fSyncing Then Return
            fSyncing = True
            Try
                SyncSelectionToDgv()
                fDgv.Invalidate()
            Finally
                fSyncing = False
            End Try
        End Sub

        Protected Overrides Sub OnRowRefresh(rowHandle As Integer)
            If fDgv Is Nothing Then Return
            fRowAppearance.Remove(rowHandle)
            Dim di = DisplayIndexOf(rowHandle)
            If di >= 0 AndAlso di < fDgv.RowCount Then fDgv.InvalidateRow(di)
            fFooter?.Invalidate()
        End Sub

        Protected Overrides Sub OnFindTextApplied()
            If fFindBox IsNot Nothing AndAlso fFindBox.Text <> FindFilterText Then fFindBox.Text = FindFilterText
        End Sub

        Public Sub ShowFindPanel()
            fFindPanelVisible = True
            If fFindPanel IsNot Nothing Then fFindPanel.Visible = True : fFindBox.Focus()
        End Sub

        Public Sub HideFindPanel()
            fFindPanelVisible = False
            If fFindPanel IsNot Nothing Then fFindPanel.Visible = OptionsFind.AlwaysVisible
        End Sub

        Public ReadOnly Property IsFindPanelVisible As Boolean
            Get
                Return fFindPanelVisible OrElse OptionsFind.AlwaysVisible
            End Get
        End Property

        Public Property TopRowIndex As Integer
            Get
                If fDgv Is Nothing OrElse fDgv.RowCount = 0 Then Return 0
                Return Math.Max(fDgv.FirstDisplayedScrollingRowIndex, 0)
            End Get
            Set(value As Integer)
                If fDgv Is Nothing OrElse fDgv.RowCount = 0 Then Return
                Try
                    fDgv.FirstDisplayedScrollingRowIndex = Math.Max(0, Math.Min(value, fDgv.RowCount - 1))
                Catch ex As InvalidOperationException
                End Try
            End Set
        End Property

        Public Sub MakeRowVisible(rowHandle As Integer, Optional invalidate As Boolean = False)
            ' The invalidate argument is ignored here; only scrolling happens. DevExpress's
            ' MakeRowVisible repaints the row when invalidate is True.
            If fDgv Is Nothing Then Return
            Dim di = DisplayIndexOf(rowHandle)
            If di < 0 OrElse di >= fDgv.RowCount Then Return
            If di < fDgv.FirstDisplayedScrollingRowIndex OrElse di >= fDgv.FirstDisplayedScrollingRowIndex + fDgv.DisplayedRowCount(False) Then TopRowIndex = di
        End Sub

        Public Sub MakeColumnVisible(column As GridColumn)
            Dim ci = DgvIndexOf(column)
            If ci >= 0 AndAlso Not fDgv.Columns(ci).Frozen Then
                Try
                    fDgv.FirstDisplayedScrollingColumnIndex = ci
                Catch ex As InvalidOperationException
                End Try
            End If
        End Sub

        Public Overrides Sub Focus()
            If fDgv IsNot Nothing Then fDgv.Focus()
        End Sub

        Public Overrides Sub Invalidate()
            fDgv?.Invalidate()
        End Sub

        Public Sub InvalidateRow(rowHandle As Integer)
            OnRowRefresh(rowHandle)
        End Sub

        Public Sub InvalidateRowCell(rowHandle As Integer, column As GridColumn)
            ' The column argument is ignored, so the whole row is redrawn and its cached
            ' appearance dropped. DevExpress redraws just the one cell.
            OnRowRefresh(rowHandle)
        End Sub

        Public Sub InvalidateRows()
            fRowAppearance.Clear()
            fDgv?.Invalidate()
        End Sub

        Protected Friend Overrides Sub BestFitColumn(column As GridColumn)
            If fDgv Is Nothing Then Return
            Dim w = TextRenderer.MeasureText(column.GetCaption(), fDgv.ColumnHeadersDefaultCellStyle.Font).Width + 20
            Dim n = If(OptionsView.BestFitMaxRowCount > 0, Math.Min(OptionsView.BestFitMaxRowCount, DataRowCount), DataRowCount)
            For h = 0 To n - 1
                w = Math.Max(w, TextRenderer.MeasureText(GetRowCellDisplayText(h, column), fDgv.DefaultCellStyle.Font).Width + 10)
            Next
            column.Width = Math.Min(w, 600)
        End Sub

        ''' <summary>The column chooser: a list of the columns with check boxes for their visibility.</summary>
        Public Sub ShowCustomization()
            ' This column chooser is a modal dialog that lists every column allowed in the
            ' customization form, with a check box for each. It opens at a fixed size and ignores
            ' CustomizationFormBounds. DevExpress opens a modeless form that lists only the hidden
            ' columns; they are shown again by dragging them onto the header panel.
            Using f As New Form With {.Text = "Customization", .Size = New Size(240, 320), .StartPosition = FormStartPosition.CenterParent, .FormBorderStyle = FormBorderStyle.SizableToolWindow}
                Dim list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
                Dim cols = Columns.Where(Function(c) c.OptionsColumn.ShowInCustomizationForm).ToList()
                For Each c In cols
                    list.Items.Add(c.GetCaption(), c.Visible)
                Next
                AddHandler list.ItemCheck, Sub(s, e) cols(e.Index).Visible = (e.NewValue = CheckState.Checked)
                f.Controls.Add(list)
                f.ShowDialog(GridControl?.FindForm())
            End Using
        End Sub

        ''' <summary>Asks for an unbound column's expression in a plain input box.</summary>
        Public Sub ShowUnboundExpressionEditor(column As GridColumn)
            If column Is Nothing Then Return
            Using f As New Form With {.Text = "Expression Editor", .Size = New Size(480, 200), .StartPosition = FormStartPosition.CenterParent, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False}
                Dim box As New TextBox With {.Multiline = True, .Text = column.UnboundExpression, .Location = New Point(8, 8), .Size = New Size(448, 100)}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(300, 120)}
                Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(380, 120)}
                f.Controls.AddRange(New Control() {box, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog(GridControl?.FindForm()) = DialogResult.OK Then column.UnboundExpression = box.Text
            End Using
        End Sub

        ' ---- appearance ----

        Friend Function GetRowAppearance(rowHandle As Integer, displayIndex As Integer) As AppearanceObject
            Dim app As AppearanceObject = Nothing
            If fRowAppearance.TryGetValue(rowHandle, app) Then Return app
            app = New AppearanceObject
            app.Assign(Appearance.Row)
            If OptionsView.EnableAppearanceEvenRow AndAlso displayIndex Mod 2 = 0 Then MergeAppearance(app, Appearance.EvenRow)
            If OptionsView.EnableAppearanceOddRow AndAlso displayIndex Mod 2 = 1 Then MergeAppearance(app, Appearance.OddRow)
            If IsDataRow(rowHandle) OrElse rowHandle = GridControl.NewItemRowHandle Then
                For Each fc In FormatConditions
                    If fc.ApplyToRow AndAlso ConditionFits(fc, rowHandle) Then MergeAppearance(app, fc.Appearance)
                Next
                Dim state = GridRowCellState.Default
                If rowHandle = fFocused Then state = state Or GridRowCellState.Focused
                If IsRowSelected(rowHandle) Then state = state Or GridRowCellState.Selected
                RaiseEvent RowStyle(Me, New RowStyleEventArgs(rowHandle, app, state))
            End If
            fRowAppearance(rowHandle) = app
            Return app
        End Function

        ''' <summary>
        ''' Only the back color, fore color and font carry over here. A source's BackColor2,
        ''' gradient, border color, image and text options are dropped. DevExpress combines the
        ''' whole appearance object.
        ''' </summary>
        Friend Shared Sub MergeAppearance(target As AppearanceObject, source As AppearanceObject)
            If source Is Nothing Then Return
            If Not source.BackColor.IsEmpty Then target.BackColor = source.BackColor
            If Not source.ForeColor.IsEmpty Then target.ForeColor = source.ForeColor
            If source.Options.UseFont Then target.Font = source.Font
        End Sub

        Friend Function ConditionFits(fc As StyleFormatCondition, rowHandle As Integer) As Boolean
            If Not fc.Enabled Then Return False
            Select Case fc.Condition
                Case FormatConditionEnum.Expression
                    Return ExpressionFits(fc.Expression, rowHandle)
                Case FormatConditionEnum.None
                    Return False
            End Select
            If fc.Column Is Nothing Then Return False
            Dim v = GetRowCellValue(rowHandle, fc.Column)
            Dim c As Integer
            Try
                c = If(v Is Nothing, If(fc.Value1 Is Nothing, 0, -1), If(fc.Value1 Is Nothing, 1, Comparer(Of Object).Default.Compare(v, ConvertTo(fc.Value1, v.GetType()))))
            Catch ex As ArgumentException
                c = If(Object.Equals(v?.ToString(), fc.Value1?.ToString()), 0, 1)
            End Try
            ' FormatConditionEnum.Between and NotBetween, which in DevExpress compare against both
            ' Value1 and Value2, fall through to False here, so such a condition never styles a
            ' cell in this stub.
            Select Case fc.Condition
                Case FormatConditionEnum.Equal : Return c = 0
                Case FormatConditionEnum.NotEqual : Return c <> 0
                Case FormatConditionEnum.Less : Return c < 0
                Case FormatConditionEnum.LessOrEqual : Return c <= 0
                Case FormatConditionEnum.Greater : Return c > 0
                Case FormatConditionEnum.GreaterOrEqual : Return c >= 0
            End Select
            Return False
        End Function

        Private Function ExpressionFits(expression As String, rowHandle As Integer) As Boolean
            If String.IsNullOrWhiteSpace(expression) Then Return False
            Try
                Dim ev As New DevExpress.Data.Filtering.ExpressionEvaluator(If(ListSource Is Nothing, Nothing, ListBindingHelper.GetListItemProperties(ListSource)), DevExpress.Data.Filtering.CriteriaOperator.Parse(expression))
                Return ev.Fit(GetRow(rowHandle))
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend Function GetCellAppearance(rowHandle As Integer, displayIndex As Integer, column As GridColumn) As AppearanceObject
            Dim app As New AppearanceObject
            app.Assign(GetRowAppearance(rowHandle, displayIndex))
            MergeAppearance(app, column.AppearanceCell)
            For Each fc In FormatConditions
                If Not fc.ApplyToRow AndAlso (fc.Column Is column OrElse (fc.Column Is Nothing AndAlso fc.Condition = FormatConditionEnum.Expression)) AndAlso ConditionFits(fc, rowHandle) Then MergeAppearance(app, fc.Appearance)
            Next
            For Each r In FormatRules
                If Not r.Enabled OrElse r.Rule Is Nothing Then Continue For
                If Not (r.ApplyToRow OrElse If(r.ColumnApplyTo, r.Column) Is column) Then Continue For
                ' Only rules whose Rule object exposes Expression and Appearance take effect here.
                ' Any other rule raises MissingMemberException, which is swallowed, so value, data
                ' bar, color scale and icon set rules leave the cell unchanged. DevExpress applies
                ' every rule type.
                Try
                    Dim rule As Object = r.Rule
                    If ExpressionFits(CStr(rule.Expression), rowHandle) Then MergeAppearance(app, CType(rule.Appearance, AppearanceObject))
                Catch ex As MissingMemberException
                End Try
            Next
            RaiseEvent RowCellStyle(Me, New RowCellStyleEventArgs(rowHandle, column, GetRowCellValue(rowHandle, column), app))
            Return app
        End Function

        Friend Sub ApplyToCellStyle(app As AppearanceObject, style As DataGridViewCellStyle, selected As Boolean)
            If Not app.BackColor.IsEmpty Then
                style.BackColor = app.BackColor
                If Not selected Then style.SelectionBackColor = app.BackColor
            End If
            If Not app.ForeColor.IsEmpty Then
                style.ForeColor = app.ForeColor
                If Not selected Then style.SelectionForeColor = app.ForeColor
            End If
            If app.Options.UseFont Then style.Font = app.Font
            Try
                Dim o As Object = app
                Dim delta As FontStyle = CType(o.FontStyleDelta, FontStyle)
                If delta <> FontStyle.Regular Then style.Font = New Font(If(style.Font, fDgv.Font), delta Or If(style.Font, fDgv.Font).Style)
            Catch ex As MissingMemberException
            End Try
        End Sub

        ' ---- DataGridView callbacks ----

        Friend Function CellValue(displayIndex As Integer, columnIndex As Integer) As Object
            Dim h = HandleAt(displayIndex)
            Dim dc = fDgv.Columns(columnIndex)
            If dc Is fCheckColumn Then Return IsRowSelected(h)
            Dim c = TryCast(dc.Tag, GridColumn)
            If c Is Nothing Then Return Nothing
            If h = GridControl.NewItemRowHandle AndAlso Not NewRowPending Then
                If columnIndex = FirstTextColumnIndex() Then Return If(NewItemRowText <> "", NewItemRowText, "Click here to add a new row")
                Return If(TypeOf dc Is DataGridViewCheckBoxColumn, CObj(False), "")
            End If
            If IsGroupRow(h) Then Return If(TypeOf dc Is DataGridViewCheckBoxColumn, CObj(False), "")
            If TypeOf dc Is DataGridViewCheckBoxColumn Then Return IsChecked(c, GetRowCellValue(h, c))
            Return GetRowCellDisplayText(h, c)
        End Function

        Private Function FirstTextColumnIndex() As Integer
            For i = 0 To fDgv.Columns.Count - 1
                If fDgv.Columns(i) IsNot fCheckColumn Then Return i
            Next
            Return 0
        End Function

        Friend Sub OnDgvCellFormatting(e As DataGridViewCellFormattingEventArgs)
            Dim h = HandleAt(e.RowIndex)
            Dim c = ColumnAt(e.ColumnIndex)
            If c Is Nothing Then Return
            If h = GridControl.NewItemRowHandle Then
                If Not NewRowPending Then e.CellStyle.ForeColor = SystemColors.GrayText
                ApplyToCellStyle(GetCellAppearance(h, e.RowIndex, c), e.CellStyle, h = fFocused)
                Return
            End If
            If Not IsDataRow(h) Then Return
            Dim selected = IsRowSelected(h) OrElse h = fFocused
            ApplyToCellStyle(GetCellAppearance(h, e.RowIndex, c), e.CellStyle, selected)
            If Not OptionsSelection.EnableAppearanceFocusedRow AndAlso Not OptionsSelection.MultiSelect Then
                e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
            End If
            If Not Appearance.FocusedRow.BackColor.IsEmpty AndAlso h = fFocused Then e.CellStyle.SelectionBackColor = Appearance.FocusedRow.BackColor
            If Not Appearance.FocusedRow.ForeColor.IsEmpty AndAlso h = fFocused Then e.CellStyle.SelectionForeColor = Appearance.FocusedRow.ForeColor
            If Not Appearance.SelectedRow.BackColor.IsEmpty AndAlso h <> fFocused Then e.CellStyle.SelectionBackColor = Appearance.SelectedRow.BackColor
            ' A transparent highlight shows the row as it is, text included.
            If e.CellStyle.SelectionBackColor.A = 0 Then
                e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                If Appearance.FocusedRow.ForeColor.IsEmpty OrElse h <> fFocused Then e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
            End If
            If CheckBoxSelect AndAlso h <> fFocused AndAlso IsRowSelected(h) Then e.CellStyle.BackColor = If(Appearance.SelectedRow.BackColor.IsEmpty, Color.FromArgb(214, 228, 248), Appearance.SelectedRow.BackColor)
        End Sub

        Friend Function HasCustomDrawCell() As Boolean
            Return CustomDrawCellEvent IsNot Nothing
        End Function

        ''' <summary>Runs a custom-draw handler with the graphics and bounds in the grid control's coordinates.</summary>
        Private Sub DrawInGridCoordinates(g As Graphics, bounds As Rectangle, draw As Action(Of GraphicsCache, Rectangle))
            Dim origin = ToGridPoint(Point.Empty)
            Dim state = g.Save()
            Try
                g.TranslateTransform(-origin.X, -origin.Y)
                bounds.Offset(origin)
                Using cache As New GraphicsCache(g)
                    draw(cache, bounds)
                End Using
            Finally
                g.Restore(state)
            End Try
        End Sub

        Friend Sub OnDgvCellPainting(e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 Then
                Dim hc = ColumnAt(e.ColumnIndex)
                If hc IsNot Nothing AndAlso CustomDrawColumnHeaderEvent IsNot Nothing Then
                    Dim ha As New AppearanceObject
                    ha.Assign(Appearance.HeaderPanel)
                    DrawInGridCoordinates(e.Graphics, e.CellBounds, Sub(cache, b)
                                                                        Dim info As New GridColumnInfoArgs With {.Column = hc, .Bounds = b, .Cache = cache}
                                                                        info.InnerElements.Add(hc.GetCaption())
                                                                        Dim args As New ColumnHeaderCustomDrawEventArgs(cache, b, ha, hc, info, New GridColumnHeaderPainter)
                                                                        RaiseEvent CustomDrawColumnHeader(Me, args)
                                                                        If args.Handled Then e.Handled = True
                                                                    End Sub)
                    If e.Handled Then Return
                End If
                PaintHeader(e)
                Return
            End If
            Dim h = HandleAt(e.RowIndex)
            If e.ColumnIndex < 0 Then
                If CustomDrawRowIndicatorEvent Is Nothing OrElse Not IsValidRowHandle(h) Then Return
                Dim ia As New AppearanceObject
                ia.BackColor = e.CellStyle.BackColor
                Dim info As New IndicatorObjectInfoArgs With {.IsRowIndicator = True, .Bounds = e.CellBounds}
                DrawInGridCoordinates(e.Graphics, e.CellBounds, Sub(cache, b)
                                                                    Dim args As New RowIndicatorCustomDrawEventArgs(cache, b, ia, h, info)
                                                                    RaiseEvent CustomDrawRowIndicator(Me, args)
                                                                    If args.Handled Then e.Handled = True
                                                                End Sub)
                Return
            End If
            Dim c = ColumnAt(e.ColumnIndex)
            If c IsNot Nothing AndAlso IsDataRow(h) AndAlso CustomDrawCellEvent Is Nothing Then
                ' A buttons-only editor shows its buttons in every cell (as its editor docks them, from the right).
                Dim buttons = TryCast(GetRowCellRepositoryItem(h, c), RepositoryItemButtonEdit)
                If buttons Is Nothing OrElse buttons.TextEditStyle <> DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor Then Return
                e.PaintBackground(e.CellBounds, False)
                Dim x = e.CellBounds.Right - 1
                For Each b In buttons.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton)().Where(Function(eb) eb.Visible).Reverse()
                    Dim caption = If(b.Caption <> "", b.Caption, If(b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Delete OrElse b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "X", If(b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", "...")))
                    Dim w = If(b.Width > 0, b.Width, Math.Max(18, TextRenderer.MeasureText(caption, fDgv.Font, Size.Empty, TextFormatFlags.NoPadding).Width + 8))
                    x -= w
                    Dim r As New Rectangle(Math.Max(x, e.CellBounds.Left), e.CellBounds.Top + 1, Math.Min(w, e.CellBounds.Right - Math.Max(x, e.CellBounds.Left)), Math.Min(e.CellBounds.Height, BaseRowHeight()) - 2)
                    If r.Width > 0 Then ButtonRenderer.DrawButton(e.Graphics, r, caption, fDgv.Font, False, If(b.Enabled, VisualStyles.PushButtonState.Normal, VisualStyles.PushButtonState.Disabled))
                Next
                e.Handled = True
                Return
            End If
            If c Is Nothing OrElse Not IsDataRow(h) OrElse CustomDrawCellEvent Is Nothing Then Return
            Dim selected = IsRowSelected(h) OrElse h = fFocused
            Dim app = GetCellAppearance(h, e.RowIndex, c)
            If selected Then app.BackColor = e.CellStyle.SelectionBackColor : app.ForeColor = e.CellStyle.SelectionForeColor
            Dim value = GetRowCellValue(h, c)
            Dim text = GetRowCellDisplayText(h, c)
            DrawInGridCoordinates(e.Graphics, e.CellBounds, Sub(cache, b)
                                                                Dim info As New GridCellInfo(h, c, b, New GridDataRowInfo(h, b, Me))
                                                                Dim args As New RowCellCustomDrawEventArgs(cache, b, app, h, c, value, text, info)
                                                                RaiseEvent CustomDrawCell(Me, args)
                                                                If args.Handled Then e.Handled = True
                                                            End Sub)
            If Not e.Handled AndAlso Not selected Then ApplyToCellStyle(app, e.CellStyle, False)
        End Sub

        Protected Friend Overridable Sub PaintHeader(e As DataGridViewCellPaintingEventArgs)
        End Sub

        Friend Sub OnDgvRowPrePaint(e As DataGridViewRowPrePaintEventArgs)
            Dim h = HandleAt(e.RowIndex)
            If Not IsGroupRow(h) Then Return
            Dim r = fDgv.GetRowDisplayRectangle(e.RowIndex, False)
            r = New Rectangle(0, r.Y, fDgv.ClientSize.Width, r.Height)
            Dim app As New AppearanceObject
            app.Assign(Appearance.GroupRow)
            If app.BackColor.IsEmpty Then app.BackColor = Color.FromArgb(235, 238, 245)
            If h = fFocused Then
                app.BackColor = SystemColors.Highlight
                app.ForeColor = SystemColors.HighlightText
            End If
            Dim rowHeader = If(fDgv.RowHeadersVisible, fDgv.RowHeadersWidth, 0)
            DrawInGridCoordinates(e.Graphics, r, Sub(cache, b)
                                                     Dim info As New GridGroupRowInfo(h, b, Me) With {.Cache = cache}
                                                     info.ButtonBounds = New Rectangle(b.X + GetRowLevel(h) * 16 + rowHeader + 4, b.Y + (b.Height - 9) \ 2, 9, 9)
                                                     Dim painter As New GridGroupRowPainter(Me, app)
                                                     Dim args As New RowObjectCustomDrawEventArgs(cache, b, app, h, info, painter)
                                                     RaiseEvent CustomDrawGroupRow(Me, args)
                                                     If Not args.Handled Then painter.DrawObject(info)
                                                 End Sub)
            e.Handled = True
        End Sub

        ''' <summary>Draws a group row: background, expand button, check box (check-box selection) and text.</summary>
        Private Class GridGroupRowPainter
            Inherits ObjectPainter

            Private ReadOnly fView As GridView
            Private ReadOnly fAppearance As AppearanceObject

            Public Sub New(view As GridView, appearance As AppearanceObject)
                fView = view
                fAppearance = appearance
            End Sub

            Public Overrides Sub DrawObject(e As ObjectInfoArgs)
                Dim info = CType(e, GridGroupRowInfo)
                Dim g = e.Cache.Graphics
                Dim r = info.Bounds
                Using b As New SolidBrush(fAppearance.BackColor)
                    g.FillRectangle(b, r)
                End Using
                g.DrawLine(SystemPens.ControlDark, r.Left, r.Bottom - 1, r.Right, r.Bottom - 1)
                Dim box = info.ButtonBounds
                g.FillRectangle(Brushes.White, box)
                g.DrawRectangle(SystemPens.ControlDarkDark, box)
                g.DrawLine(SystemPens.ControlText, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                If Not fView.GetRowExpanded(info.RowHandle) Then g.DrawLine(SystemPens.ControlText, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                Dim textRect As New Rectangle(box.Right + 6, r.Y, Math.Max(r.Right - box.Right - 6, 1), r.Height)
                If fView.CheckBoxSelect Then
                    ControlPaint.DrawCheckBox(g, New Rectangle(textRect.X, r.Y + (r.Height - 13) \ 2, 13, 13), If(fView.IsRowSelected(info.RowHandle), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                    textRect.X += 18
                End If
                Dim fore = If(fAppearance.ForeColor.IsEmpty, SystemColors.ControlText, fAppearance.ForeColor)
                Using f As New Font(If(fAppearance.Options.UseFont, fAppearance.Font, fView.fDgv.Font), FontStyle.Bold)
                    TextRenderer.DrawText(g, info.GroupText, f, textRect, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                End Using
            End Sub
        End Class

        ''' <summary>Draws a column header: background and border, then the caption and sort mark unless the inner elements were cleared.</summary>
        Private Class GridColumnHeaderPainter
            Inherits ObjectPainter

            Public Overrides Sub DrawObject(e As ObjectInfoArgs)
                Dim info = CType(e, GridColumnInfoArgs)
                Dim g = e.Cache.Graphics
                Dim r = info.Bounds
                g.FillRectangle(SystemBrushes.Control, r)
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                If info.InnerElements.Count = 0 OrElse info.Column Is Nothing Then Return
                TextRenderer.DrawText(g, If(info.Column.OptionsColumn.ShowCaption, info.Column.GetCaption(), ""), SystemFonts.DefaultFont, New Rectangle(r.X + 3, r.Y, r.Width - 6, r.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End Sub
        End Class

        ''' <summary>The height of a row's preview section (ShowPreview with PreviewFieldName).</summary>
        Friend Function PreviewHeight() As Integer
            If Not OptionsView.ShowPreview OrElse String.IsNullOrEmpty(PreviewFieldName) OrElse fDgv Is Nothing Then Return 0
            Dim lines = If(PreviewLineCount > 0, PreviewLineCount, 1)
            Dim f = If(Appearance.Preview.Options.UseFont, Appearance.Preview.Font, fDgv.Font)
            Return lines * (f.Height + 1) + 4
        End Function

        ''' <summary>The height of a row without its preview and detail.</summary>
        Friend Function BaseRowHeight() As Integer
            ' An unset RowHeight (the default -1, or 0) gives a fixed 22 pixels here. DevExpress
            ' works out the row height from the row font and the cell editors.
            Return If(fRowHeight > 0, fRowHeight, 22)
        End Function

        Private Sub ApplyRowTemplate()
            Dim preview = PreviewHeight()
            fDgv.RowTemplate.Height = BaseRowHeight() + preview
            fDgv.DefaultCellStyle.Padding = New Padding(0, 0, 0, preview)
        End Sub

        ''' <summary>Draws the preview sections of the shown rows (after the cells are drawn).</summary>
        Private Sub PaintPreviews(g As Graphics)
            If PreviewHeight() = 0 OrElse fDgv.RowCount = 0 Then Return
            Dim first = Math.Max(fDgv.FirstDisplayedScrollingRowIndex, 0)
            For i = first To Math.Min(fDgv.RowCount - 1, first + fDgv.DisplayedRowCount(True))
                PaintPreview(g, HandleAt(i), fDgv.GetRowDisplayRectangle(i, False))
            Next
        End Sub

        Private Sub PaintPreview(g As Graphics, h As Integer, r As Rectangle)
            Dim preview = PreviewHeight()
            If preview > 0 AndAlso IsDataRow(h) Then
                Dim x = If(fDgv.RowHeadersVisible, fDgv.RowHeadersWidth, 0)
                Dim total = fDgv.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Sum(Function(c) c.Width)
                Dim pr As New Rectangle(x, r.Y + BaseRowHeight(), Math.Max(Math.Min(total - fDgv.HorizontalScrollingOffset, fDgv.ClientSize.Width - x), 10), preview)
                Dim app As New AppearanceObject
                app.Assign(Appearance.Preview)
                Dim selected = h = fFocused OrElse (IsRowSelected(h) AndAlso Not CheckBoxSelect)
                If Not selected AndAlso CheckBoxSelect AndAlso IsRowSelected(h) AndAlso app.BackColor.IsEmpty Then app.BackColor = If(Appearance.SelectedRow.BackColor.IsEmpty, Color.FromArgb(214, 228, 248), Appearance.SelectedRow.BackColor)
                Dim handled = False
                If CustomDrawRowPreviewEvent IsNot Nothing Then
                    DrawInGridCoordinates(g, pr, Sub(cache, b)
                                                              Dim args As New RowObjectCustomDrawEventArgs(cache, b, app, h, Nothing, Nothing)
                                                              RaiseEvent CustomDrawRowPreview(Me, args)
                                                              handled = args.Handled
                                                          End Sub)
                End If
                If Not handled Then
                    Dim back = If(app.BackColor.IsEmpty, If(selected, fDgv.DefaultCellStyle.SelectionBackColor, fDgv.DefaultCellStyle.BackColor), app.BackColor)
                    Dim fore = If(app.ForeColor.IsEmpty, If(selected, fDgv.DefaultCellStyle.SelectionForeColor, Color.RoyalBlue), app.ForeColor)
                    Using b As New SolidBrush(back)
                        g.FillRectangle(b, pr)
                    End Using
                    Dim text = Convert.ToString(GetRowCellValue(h, PreviewFieldName))
                    Dim indent = If(PreviewIndent >= 0, PreviewIndent, 12)
                    TextRenderer.DrawText(g, text, If(app.Options.UseFont, app.Font, fDgv.Font), New Rectangle(pr.X + indent, pr.Y + 1, pr.Width - indent - 2, pr.Height - 2), fore, TextFormatFlags.Left Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
                End If
            End If
        End Sub

        Friend Sub OnDgvRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
            Dim h = HandleAt(e.RowIndex)
            Dim r = e.RowBounds
            If Not fDgv.RowHeadersVisible Then Return
            If Not IsDataRow(h) OrElse Not IsMasterView() Then Return
            If Not IsMasterRow(h) Then Return
            Dim rh = BaseRowHeight()
            Dim box As New Rectangle(r.X + 4, r.Y + (rh - 9) \ 2, 9, 9)
            e.Graphics.FillRectangle(Brushes.White, box)
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, box)
            e.Graphics.DrawLine(SystemPens.ControlText, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
            If Not GetMasterRowExpanded(h) Then e.Graphics.DrawLine(SystemPens.ControlText, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
        End Sub

        Friend Sub OnDgvCurrentCellChanged()
            If fSyncing OrElse fDgv.CurrentCell Is Nothing Then Return
            fSyncing = True
            Try
                Dim h = HandleAt(fDgv.CurrentCell.RowIndex)
                Dim c = ColumnAt(fDgv.CurrentCell.ColumnIndex)
                If c IsNot Nothing AndAlso c IsNot FocusedColumn Then FocusedColumn = c
                If h <> fFocused Then
                    SetFocusedRow(h, False)
                    If h <> fFocused Then
                        Dim di = DisplayIndexOf(fFocused)
                        If di >= 0 Then fDgv.CurrentCell = fDgv(fDgv.CurrentCell.ColumnIndex, di)
                    End If
                End If
            Finally
                fSyncing = False
            End Try
            fDgv.Invalidate()
        End Sub

        Friend Sub OnDgvSelectionChanged()
            If fSyncing OrElse Not fDgv.MultiSelect Then Return
            fSyncing = True
            Try
                Dim wanted As New HashSet(Of Integer)
                For Each r As DataGridViewRow In fDgv.SelectedRows
                    wanted.Add(HandleAt(r.Index))
                Next
                For Each c As DataGridViewCell In fDgv.SelectedCells
                    wanted.Add(HandleAt(c.RowIndex))
                Next
                For Each h In GetSelectedRows()
                    If Not wanted.Contains(h) Then UnselectRow(h)
                Next
                For Each h In wanted
                    If Not IsRowSelected(h) Then SelectRow(h)
                Next
            Finally
                fSyncing = False
            End Try
        End Sub

        Friend Function CalcHitInfoDgv(p As Point) As GridHitInfo
            Dim hi As New GridHitInfo With {.View = Me, .HitPoint = p}
            If fDgv Is Nothing Then Return hi
            Dim ht = fDgv.HitTest(p.X, p.Y)
            Dim c = ColumnAt(ht.ColumnIndex)
            Select Case ht.Type
                Case DataGridViewHitTestType.ColumnHeader
                    hi.Column = c
                    hi.HitTest = GridHitTest.Column
                Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                    hi.RowHandle = HandleAt(ht.RowIndex)
                    hi.Column = If(IsGroupRow(hi.RowHandle), Nothing, c)
                    If IsGroupRow(hi.RowHandle) Then
                        Dim indent = GetRowLevel(hi.RowHandle) * 16 + If(fDgv.RowHeadersVisible, fDgv.RowHeadersWidth, 0) + 4
                        hi.HitTest = If(p.X >= indent - 2 AndAlso p.X <= indent + 11, GridHitTest.RowGroupButton, GridHitTest.Row)
                    ElseIf ht.Type = DataGridViewHitTestType.RowHeader Then
                        hi.HitTest = If(IsMasterRow(hi.RowHandle) AndAlso p.X < 16, GridHitTest.MasterRowButton, GridHitTest.RowIndicator)
                    ElseIf fCheckColumn IsNot Nothing AndAlso ht.ColumnIndex = fCheckColumn.Index Then
                        hi.HitTest = GridHitTest.RowCell
                        hi.IsCheckBoxSelector = True
                    Else
                        hi.HitTest = GridHitTest.RowCell
                    End If
                Case DataGridViewHitTestType.TopLeftHeader
                    hi.HitTest = GridHitTest.ColumnPanel
                Case Else
                    hi.HitTest = If(fDgv.RowCount > 0 AndAlso p.Y > 0, GridHitTest.EmptyRow, GridHitTest.None)
            End Select
            Return hi
        End Function

        ''' <summary>Hit information for a point in the grid control's client coordinates.</summary>
        Public Shadows Function CalcHitInfo(pt As Point) As GridHitInfo
            If fDgv Is Nothing OrElse GridControl Is Nothing Then Return New GridHitInfo With {.View = Me, .HitPoint = pt}
            Dim p = fDgv.PointToClient(GridControl.PointToScreen(pt))
            Dim hi = CalcHitInfoDgv(p)
            hi.HitPoint = pt
            Return hi
        End Function

        Public Shadows Function CalcHitInfo(x As Integer, y As Integer) As GridHitInfo
            Return CalcHitInfo(New Point(x, y))
        End Function

        Protected Overrides Function CalcHitInfoCore(pt As Point) As Base.ViewInfo.BaseHitInfo
            Return CalcHitInfo(pt)
        End Function

        Friend Function ToGridPoint(p As Point) As Point
            If GridControl Is Nothing OrElse fDgv.IsDisposed OrElse GridControl.IsDisposed Then Return p
            Return GridControl.PointToClient(fDgv.PointToScreen(p))
        End Function

        Friend Sub OnDgvMouseDown(e As MouseEventArgs)
            RaiseMouse(0, New MouseEventArgs(e.Button, e.Clicks, ToGridPoint(e.Location).X, ToGridPoint(e.Location).Y, e.Delta))
            If e.Button = MouseButtons.Left Then
                Dim hit = CalcHitInfoDgv(e.Location)
                If hit.HitTest = GridHitTest.MasterRowButton Then SetMasterRowExpanded(hit.RowHandle, Not GetMasterRowExpanded(hit.RowHandle))
            End If
            If e.Button = MouseButtons.Right Then
                Dim hi = CalcHitInfoDgv(e.Location)
                If hi.InRow AndAlso Not IsRowSelected(hi.RowHandle) Then FocusedRowHandle = hi.RowHandle
            End If
        End Sub

        Friend Sub OnDgvMouseUp(e As MouseEventArgs)
            Dim gp = ToGridPoint(e.Location)
            RaiseMouse(1, New MouseEventArgs(e.Button, e.Clicks, gp.X, gp.Y, e.Delta))
            If e.Button <> MouseButtons.Right Then Return
            Dim hi = CalcHitInfoDgv(e.Location)
            hi.HitPoint = gp
            Dim kind = GridMenuType.User
            If hi.HitTest = GridHitTest.Column Then
                kind = GridMenuType.Column
            ElseIf IsGroupRow(hi.RowHandle) Then
                kind = GridMenuType.Group
            ElseIf hi.InRow Then
                kind = GridMenuType.Row
            End If
            Dim menu As New DXPopupMenu
            If kind = GridMenuType.Column Then BuildColumnMenu(menu, hi.Column)
            If kind = GridMenuType.Group Then BuildGroupMenu(menu)
            Dim args As New PopupMenuShowingEventArgs(kind, menu, hi, gp)
            RaiseEvent PopupMenuShowing(Me, args)
            RaiseEvent ShowGridMenu(Me, args)
            If args.Allow AndAlso args.Menu IsNot Nothing AndAlso args.Menu.Items.Count > 0 Then
                Dim std As New DXPopupStandardMenu(args.Menu)
                std.Show(fDgv, e.Location)
            End If
        End Sub

        Private Sub BuildColumnMenu(menu As DXPopupMenu, column As GridColumn)
            Dim loc = Localization.GridLocalizer.Active
            If column IsNot Nothing Then
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnSortAscending), Sub() SortBy(column, ColumnSortOrder.Ascending)))
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnSortDescending), Sub() SortBy(column, ColumnSortOrder.Descending)))
                If column.SortOrder <> ColumnSortOrder.None Then menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnClearSorting), Sub() column.SortOrder = ColumnSortOrder.None))
                If column.GroupIndex < 0 Then
                    menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnGroup), Sub() column.Group()) With {.BeginGroup = True})
                Else
                    menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnUnGroup), Sub() column.UnGroup()) With {.BeginGroup = True})
                End If
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnRemoveColumn), Sub() column.Visible = False) With {.BeginGroup = True})
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnColumnCustomization), Sub() ShowCustomization()))
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnBestFit), Sub() column.BestFit()) With {.BeginGroup = True})
            End If
            If OptionsMenu.ShowAutoFilterRowItem Then
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(If(OptionsView.ShowAutoFilterRow, Localization.GridStringId.MenuColumnAutoFilterRowHide, Localization.GridStringId.MenuColumnAutoFilterRowShow)), Sub() ToggleOption(Sub() OptionsView.ShowAutoFilterRow = Not OptionsView.ShowAutoFilterRow)) With {.BeginGroup = True})
            End If
            If OptionsMenu.ShowFooterItem Then
                menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(If(OptionsView.ShowFooter, Localization.GridStringId.MenuFooterHide, Localization.GridStringId.MenuFooterShow)), Sub() ToggleOption(Sub() OptionsView.ShowFooter = Not OptionsView.ShowFooter)))
            End If
            menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(If(OptionsView.ShowGroupPanel, Localization.GridStringId.MenuColumnGroupBoxHide, Localization.GridStringId.MenuColumnGroupBox)), Sub() ToggleOption(Sub() OptionsView.ShowGroupPanel = Not OptionsView.ShowGroupPanel)))
            If ActiveFilterCriteria IsNot Nothing OrElse fAutoFilter.Count > 0 Then menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnClearFilter), Sub() ClearColumnsFilter()))
            menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuColumnFindFilterShow), Sub() ShowFindPanel()) With {.BeginGroup = True})
        End Sub

        Private Sub ToggleOption(change As Action)
            change()
            LayoutChanged()
        End Sub

        ''' <summary>The footer menu: the summary type of the column under the mouse.</summary>
        Friend Sub ShowFooterMenu(column As GridColumn, location As Point, owner As Control)
            Dim loc = Localization.GridLocalizer.Active
            Dim menu As New DXPopupMenu
            If column IsNot Nothing Then
                Dim current = If(column.Summary.Count = 0, SummaryItemType.None, column.Summary(0).SummaryType)
                Dim numeric = DevExpress.XtraPrinting.Native.PSNativeMethods.IsFloatType(column.ColumnType) OrElse DevExpress.XtraPrinting.Native.PSNativeMethods.IsIntegerType(column.ColumnType)
                Dim kinds As New List(Of KeyValuePair(Of SummaryItemType, Localization.GridStringId))
                If numeric Then kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.Sum, Localization.GridStringId.MenuFooterSum))
                kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.Min, Localization.GridStringId.MenuFooterMin))
                kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.Max, Localization.GridStringId.MenuFooterMax))
                kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.Count, Localization.GridStringId.MenuFooterCount))
                If numeric Then kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.Average, Localization.GridStringId.MenuFooterAverage))
                kinds.Add(New KeyValuePair(Of SummaryItemType, Localization.GridStringId)(SummaryItemType.None, Localization.GridStringId.MenuFooterNone))
                For Each k In kinds
                    Dim kind = k.Key
                    menu.Items.Add(New DXMenuCheckItem(loc.GetLocalizedString(k.Value), current = kind, Nothing, Sub()
                                                                                                          column.SummaryItem.FieldName = column.FieldName
                                                                                                          column.SummaryItem.SummaryType = kind
                                                                                                      End Sub))
                Next
            End If
            Dim hi As New GridHitInfo With {.View = Me, .Column = column, .HitTest = GridHitTest.Footer, .HitPoint = location}
            Dim args As New PopupMenuShowingEventArgs(GridMenuType.Summary, menu, hi, location)
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Allow AndAlso args.Menu IsNot Nothing AndAlso args.Menu.Items.Count > 0 Then
                Dim std As New DXPopupStandardMenu(args.Menu)
                std.Show(owner, location)
            End If
        End Sub

        Private Sub BuildGroupMenu(menu As DXPopupMenu)
            Dim loc = Localization.GridLocalizer.Active
            menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuGroupPanelFullExpand), Sub() ExpandAllGroups()))
            menu.Items.Add(New DXMenuItem(loc.GetLocalizedString(Localization.GridStringId.MenuGroupPanelFullCollapse), Sub() CollapseAllGroups()))
        End Sub

        Private Sub SortBy(column As GridColumn, order As ColumnSortOrder)
            BeginUpdate()
            For Each c In Columns
                If c IsNot column AndAlso c.GroupIndex < 0 Then c.SortOrder = ColumnSortOrder.None
            Next
            column.SortOrder = order
            column.SortIndex = 0
            EndUpdate()
        End Sub

        Friend Sub OnDgvCellMouseClick(e As DataGridViewCellMouseEventArgs)
            Dim gp = ToGridPoint(fDgv.PointToClient(Control.MousePosition))
            Dim margs As New MouseEventArgs(e.Button, e.Clicks, gp.X, gp.Y, 0)
            If e.RowIndex < 0 Then
                If e.Button = MouseButtons.Left AndAlso e.ColumnIndex >= 0 Then
                    If fCheckColumn IsNot Nothing AndAlso e.ColumnIndex = fCheckColumn.Index Then
                        If fRows.Count > 0 AndAlso SelectedRowsCount >= fRows.Count Then ClearSelection() Else SelectAll()
                    Else
                        Dim c = ColumnAt(e.ColumnIndex)
                        ' A header click here always sorts by that one column, clearing the sort
                        ' of every ungrouped column. Shift and Ctrl make no difference. In
                        ' DevExpress, Shift+click adds the column to the existing sort and
                        ' Ctrl+click clears the column's sorting.
                        If c IsNot Nothing AndAlso c.OptionsColumn.AllowSort <> DefaultBoolean.False Then SortBy(c, If(c.SortOrder = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending))
                    End If
                End If
                RaiseMouse(3, margs)
                Return
            End If
            Dim h = HandleAt(e.RowIndex)
            Dim col = ColumnAt(e.ColumnIndex)
            If h = GridControl.NewItemRowHandle AndAlso e.Button = MouseButtons.Left Then
                If fFocused <> h Then FocusedRowHandle = h
                If col IsNot Nothing Then FocusedColumn = col
                RaiseEvent RowClick(Me, New RowClickEventArgs(margs, h))
                If col IsNot Nothing AndAlso IsCheckColumn(col) AndAlso CanEditCell(h, col) Then
                    If RaiseShowingEditor() Then
                        If Not NewRowPending Then AddNewRow()
                        ToggleCheckCell(h, col)
                    End If
                Else
                    ShowEditor()
                End If
                RaiseMouse(3, margs)
                Return
            End If
            If IsGroupRow(h) AndAlso e.Button = MouseButtons.Left Then
                Dim hi = CalcHitInfoDgv(fDgv.PointToClient(Control.MousePosition))
                If hi.HitTest = GridHitTest.RowGroupButton Then SetRowExpanded(h, Not GetRowExpanded(h))
            End If
            If fCheckColumn IsNot Nothing AndAlso e.ColumnIndex = fCheckColumn.Index AndAlso e.Button = MouseButtons.Left Then
                If IsGroupRow(h) Then
                    Dim g = GroupOf(h)
                    Dim sel = Not IsRowSelected(h)
                    For i = g.FirstData To g.FirstData + g.DataCount - 1
                        If sel Then SelectRow(i) Else UnselectRow(i)
                    Next
                    If sel Then SelectRow(h) Else UnselectRow(h)
                Else
                    InvertRowSelection(h)
                End If
            End If
            ' The grid's first current cell raises no change when clicked, so the clicked column is focused here.
            If IsDataRow(h) AndAlso col IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso FocusedColumn IsNot col Then FocusedColumn = col
            Dim rowArgs As New RowClickEventArgs(margs, h)
            RaiseEvent RowClick(Me, rowArgs)
            If IsDataRow(h) AndAlso col IsNot Nothing Then
                Dim cellArgs As New RowCellClickEventArgs(margs, h, col, GetRowCellValue(h, col))
                RaiseEvent RowCellClick(Me, cellArgs)
                If e.Button = MouseButtons.Left AndAlso Not cellArgs.Handled AndAlso Not rowArgs.Handled Then
                    If IsCheckColumn(col) AndAlso CanEditCell(h, col) Then
                        If RaiseShowingEditor() Then
                            ToggleCheckCell(h, col)
                        End If
                    ElseIf Not (OptionsSelection.MultiSelect AndAlso (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> 0) Then
                        ShowEditor()
                        ' A click on a buttons-only cell presses the button under the pointer in the editor it opened,
                        ' once Mono's grid has done with the click (the button may close the form and unbind the grid).
                        Dim be = TryCast(ActiveEditor, ButtonEdit)
                        If be IsNot Nothing AndAlso be.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor Then
                            be.PerformLayout()
                            Dim p = be.PointToClient(Control.MousePosition)
                            Dim hit = be.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton)().FirstOrDefault(Function(b) b.Visible AndAlso be.GetButtonBounds(b).Contains(p))
                            If hit IsNot Nothing AndAlso hit.Enabled Then fDgv.BeginInvoke(New MethodInvoker(Sub() If ActiveEditor Is be Then be.PerformClick(hit)))
                        End If
                    End If
                End If
            End If
            RaiseMouse(3, margs)
        End Sub

        Friend Sub OnDgvDoubleClick(e As MouseEventArgs)
            Dim gp = ToGridPoint(e.Location)
            Dim hi = CalcHitInfoDgv(e.Location)
            If IsGroupRow(hi.RowHandle) AndAlso hi.HitTest <> GridHitTest.RowGroupButton Then SetRowExpanded(hi.RowHandle, Not GetRowExpanded(hi.RowHandle))
            Dim margs As New MouseEventArgs(e.Button, 2, gp.X, gp.Y, e.Delta)
            If hi.InRow Then RaiseEvent RowClick(Me, New RowClickEventArgs(margs, hi.RowHandle))
            If hi.InRowCell AndAlso IsDataRow(hi.RowHandle) AndAlso hi.Column IsNot Nothing Then RaiseEvent RowCellClick(Me, New RowCellClickEventArgs(margs, hi.RowHandle, hi.Column, GetRowCellValue(hi.RowHandle, hi.Column)))
            RaiseMouse(4, margs)
        End Sub

        Friend Sub OnDgvKeyDown(e As KeyEventArgs)
            RaiseKey(0, e)
            If e.Handled Then Return
            If GridControl IsNot Nothing AndAlso GridControl.RaiseProcessGridKey(e) Then Return
            Select Case e.KeyCode
                Case Keys.F2
                    ShowEditor() : e.Handled = True
                Case Keys.Enter
                    If ActiveEditor Is Nothing AndAlso CanEditCell(fFocused, FocusedColumn) Then ShowEditor() : e.Handled = True
                Case Keys.Delete
                    If e.Control AndAlso OptionsBehavior.AllowDeleteRows = DefaultBoolean.True Then DeleteSelectedRows() : e.Handled = True
                Case Keys.Add, Keys.Right
                    If IsGroupRow(fFocused) AndAlso Not GetRowExpanded(fFocused) Then SetRowExpanded(fFocused, True) : e.Handled = True
                Case Keys.Subtract, Keys.Left
                    If IsGroupRow(fFocused) AndAlso GetRowExpanded(fFocused) Then SetRowExpanded(fFocused, False) : e.Handled = True
                Case Keys.F
                    If e.Control AndAlso OptionsFind.AllowFindPanel Then ShowFindPanel() : e.Handled = True
                Case Keys.Space
                    If CheckBoxSelect AndAlso IsValidRowHandle(fFocused) Then InvertRowSelection(fFocused) : e.Handled = True
            End Select
        End Sub

        Friend Sub OnDgvKeyPress(e As KeyPressEventArgs)
            RaiseKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse ActiveEditor IsNot Nothing Then Return
            If CanEditCell(fFocused, FocusedColumn) AndAlso Not IsCheckColumn(FocusedColumn) Then
                ShowEditor()
                If ActiveEditor IsNot Nothing AndAlso TypeOf ActiveEditor Is TextEdit Then
                    ActiveEditor.EditValue = e.KeyChar.ToString()
                End If
                e.Handled = True
            End If
        End Sub

        ' ---- in-place editing ----

        Friend Function CanEditCell(rowHandle As Integer, column As GridColumn) As Boolean
            If column Is Nothing OrElse Not (IsDataRow(rowHandle) OrElse (rowHandle = GridControl.NewItemRowHandle AndAlso HasNewItemRow())) Then Return False
            If Not OptionsBehavior.Editable OrElse OptionsBehavior.ReadOnly Then Return False
            Return column.OptionsColumn.AllowEdit AndAlso Not column.OptionsColumn.ReadOnly
        End Function

        Protected Friend Overrides Function GetRowCellRepositoryItem(rowHandle As Integer, column As GridColumn) As RepositoryItem
            If CustomRowCellEditEvent Is Nothing OrElse Not (IsDataRow(rowHandle) OrElse rowHandle = GridControl.NewItemRowHandle) Then Return column.ColumnEdit
            Dim e As New CustomRowCellEditEventArgs(rowHandle, column, column.ColumnEdit, GetRowCellValue(rowHandle, column))
            RaiseEvent CustomRowCellEdit(Me, e)
            Return e.RepositoryItem
        End Function

        Public Function GetRowCellEditor(rowHandle As Integer, column As GridColumn) As RepositoryItem
            Return If(GetRowCellRepositoryItem(rowHandle, column), column.RealColumnEdit)
        End Function

        Public Overrides Sub ShowEditor()
            If fDgv Is Nothing OrElse ActiveEditor IsNot Nothing Then Return
            Dim h = fFocused
            Dim c = FocusedColumn
            ' A read-only view still opens its editors (their buttons work), read-only; a read-only column opens
            ' only an editor with buttons, so double-clicking its other cells still opens the row.
            Dim readOnlyCell = c IsNot Nothing AndAlso (OptionsBehavior.ReadOnly OrElse c.OptionsColumn.ReadOnly)
            If Not CanEditCell(h, c) AndAlso Not (readOnlyCell AndAlso OptionsBehavior.Editable AndAlso c.OptionsColumn.AllowEdit AndAlso (Not c.OptionsColumn.ReadOnly OrElse TypeOf GetRowCellRepositoryItem(h, c) Is RepositoryItemButtonEdit) AndAlso IsDataRow(h)) Then Return
            Dim di = DisplayIndexOf(h)
            Dim ci = DgvIndexOf(c)
            If di < 0 OrElse ci < 0 Then Return
            If Not RaiseShowingEditor() Then Return
            If h = GridControl.NewItemRowHandle AndAlso Not NewRowPending Then
                AddNewRow()
                If Not NewRowPending OrElse fFocused <> GridControl.NewItemRowHandle Then Return
                di = DisplayIndexOf(h)
                ci = DgvIndexOf(c)
                If di < 0 OrElse ci < 0 Then Return
            End If
            Dim ri = GetRowCellRepositoryItem(h, c)
            If CustomRowCellEditForEditingEvent IsNot Nothing Then
                Dim e As New CustomRowCellEditEventArgs(h, c, ri, GetRowCellValue(h, c))
                RaiseEvent CustomRowCellEditForEditing(Me, e)
                ri = e.RepositoryItem
            End If
            If ri Is Nothing Then ri = New RepositoryItemTextEdit
            Dim editor As BaseEdit
            Try
                editor = ri.CreateEditor()
            Catch ex As NotImplementedException
                editor = Nothing
            End Try
            If editor Is Nothing Then editor = New TextEdit
            If readOnlyCell Then editor.Properties.ReadOnly = True
            MakeRowVisible(h)
            Dim r = fDgv.GetCellDisplayRectangle(ci, di, False)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            r.Height = Math.Min(r.Height, BaseRowHeight())
            fEditorColumn = c
            fEditorRow = h
            fEditorOldValue = GetRowCellValue(h, c)
            editor.Bounds = r
            editor.EditValue = fEditorOldValue
            AddHandler editor.EditValueChanged, AddressOf Editor_EditValueChanged
            AddHandler editor.KeyDown, AddressOf Editor_KeyDown
            AddHandler editor.Leave, AddressOf Editor_Leave
            ActiveEditor = editor
            fDgv.Controls.Add(editor)
            editor.Focus()
            RaiseShownEditor()
        End Sub

        Private Sub Editor_EditValueChanged(sender As Object, e As EventArgs)
            If ActiveEditor Is Nothing Then Return
            EditingValue = ActiveEditor.EditValue
            RaiseCellValueChanging(fEditorRow, fEditorColumn, ActiveEditor.EditValue)
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    HideEditor()
                    fDgv.Focus()
                    e.Handled = True
                Case Keys.Enter
                    CloseEditor()
                    fDgv.Focus()
                    e.Handled = True
                Case Keys.Tab
                    CloseEditor()
                    fDgv.Focus()
                    Dim cols = GetDisplayColumns()
                    Dim i = Array.IndexOf(cols, FocusedColumn)
                    If i >= 0 AndAlso i < cols.Length - 1 Then FocusedColumn = cols(i + 1)
                    e.Handled = True
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is TextEdit AndAlso sender.GetType() Is GetType(TextEdit) Then
                        CloseEditor()
                        fDgv.Focus()
                        If e.KeyCode = Keys.Up Then MovePrev() Else MoveNext()
                        e.Handled = True
                    End If
            End Select
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If ActiveEditor Is sender AndAlso Not ActiveEditor.ContainsFocus Then
                fDgv.BeginInvoke(New MethodInvoker(Sub()
                                                       If ActiveEditor Is sender AndAlso Not ActiveEditor.ContainsFocus AndAlso Form.ActiveForm Is fDgv.FindForm() Then CloseEditor()
                                                   End Sub))
            End If
        End Sub

        Public Overrides Function PostEditor() As Boolean
            If ActiveEditor Is Nothing Then Return True
            ' Typed text that does not parse to the cell's type is refused: the cell stays in edit with its invalid-value message.
            If TypeOf ActiveEditor Is TextEdit AndAlso DirectCast(ActiveEditor, TextEdit).TextInvalid Then ActiveEditor.ErrorText = "Invalid Value" : Return False
            Dim v = ActiveEditor.EditValue
            Dim result As Object = Nothing
            If Not RaiseValidatingEditor(v, result) Then Return False
            v = result
            If Not Object.Equals(v, fEditorOldValue) AndAlso (IsDataRow(fEditorRow) OrElse fEditorRow = GridControl.NewItemRowHandle) Then
                Dim old = fEditorOldValue
                fEditorOldValue = v
                SetRowCellValue(fEditorRow, fEditorColumn, v)
            End If
            Return True
        End Function

        Public Overrides Sub HideEditor()
            Dim editor = ActiveEditor
            If editor Is Nothing Then Return
            ActiveEditor = Nothing
            RemoveHandler editor.EditValueChanged, AddressOf Editor_EditValueChanged
            RemoveHandler editor.KeyDown, AddressOf Editor_KeyDown
            RemoveHandler editor.Leave, AddressOf Editor_Leave
            fDgv.Controls.Remove(editor)
            editor.Dispose()
            fEditorColumn = Nothing
            RaiseHiddenEditor()
            OnRowRefresh(fEditorRow)
        End Sub

        Public ReadOnly Property EditingValueModified As Boolean
            Get
                Return ActiveEditor IsNot Nothing AndAlso Not Object.Equals(ActiveEditor.EditValue, fEditorOldValue)
            End Get
        End Property

        Public Overrides Sub AddNewRow()
            MyBase.AddNewRow()
            If fDgv IsNot Nothing Then SyncRowCount()
        End Sub

        Protected Overrides Function OnGroupRowCollapsing(rowHandle As Integer) As Boolean
            Dim e As New RowAllowEventArgs(rowHandle)
            RaiseEvent GroupRowCollapsing(Me, e)
            Return e.Allow
        End Function

        ' ---- master-detail: the detail view of the expanded master row shows under the grid ----

        Public Function GetRelationCount(rowHandle As Integer) As Integer
            If Not IsDataRow(rowHandle) Then Return 0
            Dim e As New MasterRowGetRelationCountEventArgs(rowHandle)
            If GridControl IsNot Nothing AndAlso ParentView Is Nothing Then e.RelationCount = GridControl.LevelTree.Nodes.Count
            RaiseEvent MasterRowGetRelationCount(Me, e)
            Return e.RelationCount
        End Function

        Public Function GetRelationName(rowHandle As Integer, relationIndex As Integer) As String
            Dim e As New MasterRowGetRelationNameEventArgs(rowHandle, relationIndex)
            If GridControl IsNot Nothing AndAlso ParentView Is Nothing AndAlso relationIndex < GridControl.LevelTree.Nodes.Count Then e.RelationName = GridControl.LevelTree.Nodes(relationIndex).RelationName
            RaiseEvent MasterRowGetRelationName(Me, e)
            Return e.RelationName
        End Function

        Public Function GetRelationDisplayName(rowHandle As Integer, relationIndex As Integer) As String
            Dim e As New MasterRowGetRelationNameEventArgs(rowHandle, relationIndex) With {.RelationName = GetRelationName(rowHandle, relationIndex)}
            RaiseEvent MasterRowGetRelationDisplayCaption(Me, e)
            Return e.RelationName
        End Function

        Protected Overrides Function FindPreviewText(row As Object) As String
            If Not OptionsFind.SearchInPreview OrElse Not OptionsView.ShowPreview OrElse PreviewFieldName = "" Then Return ""
            Return If(GetFieldValue(row, PreviewFieldName)?.ToString(), "")
        End Function

        Public Function IsMasterRow(rowHandle As Integer) As Boolean
            If Not IsDataRow(rowHandle) OrElse Not OptionsDetail.EnableMasterViewMode Then Return False
            Dim n = GetRelationCount(rowHandle)
            If n = 0 Then Return False
            If OptionsDetail.AllowBelnorexEmptyDetails Then Return True
            For i = 0 To n - 1
                If Not IsMasterRowEmptyEx(rowHandle, i) Then Return True
            Next
            Return False
        End Function

        Public Function IsMasterRowEmpty(rowHandle As Integer) As Boolean
            Return IsMasterRowEmptyEx(rowHandle, 0)
        End Function

        Public Function IsMasterRowEmptyEx(rowHandle As Integer, relationIndex As Integer) As Boolean
            Dim e As New MasterRowEmptyEventArgs(rowHandle, relationIndex)
            Dim list = GetChildList(rowHandle, relationIndex)
            e.IsEmpty = list Is Nothing OrElse list.Count = 0
            RaiseEvent MasterRowEmpty(Me, e)
            Return e.IsEmpty
        End Function

        Private Function GetChildList(rowHandle As Integer, relationIndex As Integer) As IList
            Dim e As New MasterRowGetChildListEventArgs(rowHandle, relationIndex)
            RaiseEvent MasterRowGetChildList(Me, e)
            If e.ChildList IsNot Nothing Then Return e.ChildList
            Dim name = GetRelationName(rowHandle, relationIndex)
            If String.IsNullOrEmpty(name) Then Return Nothing
            Dim v = GetFieldValue(GetRow(rowHandle), name)
            If TypeOf v Is IList Then Return CType(v, IList)
            If TypeOf v Is IListSource Then Return CType(v, IListSource).GetList()
            If TypeOf v Is IEnumerable AndAlso Not TypeOf v Is String Then Return CType(v, IEnumerable).Cast(Of Object)().ToList()
            Return Nothing
        End Function

        Public Function GetMasterRowExpanded(rowHandle As Integer) As Boolean
            Dim row = GetRow(rowHandle)
            Return row IsNot Nothing AndAlso fExpandedMasters.ContainsKey(row)
        End Function

        Public Function GetMasterRowExpandedEx(rowHandle As Integer, relationIndex As Integer) As Boolean
            Return GetMasterRowExpanded(rowHandle) AndAlso fExpandedRelation(GetRow(rowHandle)) = relationIndex
        End Function

        Public Function GetDetailView(rowHandle As Integer, relationIndex As Integer) As BaseView
            Return If(GetMasterRowExpandedEx(rowHandle, relationIndex), GetVisibleDetailView(rowHandle), Nothing)
        End Function

        Public Function GetVisibleDetailView(rowHandle As Integer) As BaseView
            Dim row = GetRow(rowHandle)
            Dim v As BaseView = Nothing
            If row IsNot Nothing Then fExpandedMasters.TryGetValue(row, v)
            Return v
        End Function

        ''' <summary>Expands a master row (DevExpress: ExpandMasterRow): its detail view shows under the row.</summary>
        Public Sub BelnorexMasterRow(rowHandle As Integer, Optional relationIndex As Integer = 0)
            SetMasterRowExpandedEx(rowHandle, relationIndex, True)
        End Sub

        Public Sub CollapseMasterRow(rowHandle As Integer, Optional relationIndex As Integer = 0)
            SetMasterRowExpandedEx(rowHandle, relationIndex, False)
        End Sub

        Public Sub SetMasterRowExpanded(rowHandle As Integer, expand As Boolean)
            SetMasterRowExpandedEx(rowHandle, 0, expand)
        End Sub

        Public Sub CollapseAllDetails()
            For Each row In fExpandedMasters.Keys.ToArray()
                Dim h = FindRow(row)
                If IsDataRow(h) Then SetMasterRowExpandedEx(h, 0, False) Else DropDetail(row)
            Next
        End Sub

        Private Sub DropDetail(row As Object)
            Dim v As BaseView = Nothing
            If Not fExpandedMasters.TryGetValue(row, v) Then Return
            fExpandedMasters.Remove(row)
            fExpandedRelation.Remove(row)
            Dim tabs As Control = Nothing
            If v IsNot Nothing AndAlso fRelationTabs.TryGetValue(v, tabs) Then
                fRelationTabs.Remove(v)
                tabs.Dispose()
            End If
            If v IsNot Nothing Then
                v.DetachFromGrid()
                v.ParentView = Nothing
                If fClones.Remove(v) Then v.Dispose()
            End If
        End Sub

        ''' <summary>A detail view made from the pattern view (its settings, columns and handlers), or a plain grid view.</summary>
        Private ReadOnly fClones As New HashSet(Of BaseView)

        Private Function CreateDetailView(pattern As BaseView) As BaseView
            If pattern Is Nothing Then
                Dim plain As New GridView(GridControl)
                fClones.Add(plain)
                Return plain
            End If
            Try
                Dim v = CType(Activator.CreateInstance(pattern.GetType()), BaseView)
                v.GridControl = GridControl
                v.Assign(pattern, True)
                fClones.Add(v)
                Return v
            Catch ex As MissingMethodException
                Return pattern
            End Try
        End Function

        Public Sub SetMasterRowExpandedEx(rowHandle As Integer, relationIndex As Integer, expand As Boolean)
            If Not IsDataRow(rowHandle) Then Return
            If expand = GetMasterRowExpanded(rowHandle) AndAlso (Not expand OrElse GetMasterRowExpandedEx(rowHandle, relationIndex)) Then Return
            Dim row = GetRow(rowHandle)
            If expand AndAlso GetMasterRowExpanded(rowHandle) Then DropDetail(row)
            If Not expand Then
                Dim c As New MasterRowCanBelnorexEventArgs(rowHandle, relationIndex)
                RaiseEvent MasterRowCollapsing(Me, c)
                If Not c.Allow Then Return
                DropDetail(row)
                PlaceDetails()
                RaiseEvent MasterRowCollapsed(Me, New CustomMasterRowEventArgs(rowHandle, relationIndex))
                OnRowRefresh(rowHandle)
                Return
            End If
            If Not IsMasterRow(rowHandle) Then Return
            Dim ex As New MasterRowCanBelnorexEventArgs(rowHandle, relationIndex)
            RaiseEvent MasterRowExpanding(Me, ex)
            If Not ex.Allow Then Return
            If OptionsDetail.AllowOnlyOneMasterRowExpanded Then CollapseAllDetails()
            Dim list = GetChildList(rowHandle, relationIndex)
            Dim name = GetRelationName(rowHandle, relationIndex)
            Dim pattern As BaseView = Nothing
            Dim node = If(GridControl Is Nothing, Nothing, GridControl.LevelTree.Find(name))
            If node IsNot Nothing Then pattern = node.LevelTemplate
            Dim lv As New MasterRowGetLevelDefaultViewEventArgs(rowHandle, relationIndex, pattern)
            RaiseEvent MasterRowGetLevelDefaultView(Me, lv)
            Dim dv = CreateDetailView(lv.DefaultView)
            dv.GridControl = GridControl
            dv.ParentView = Me
            dv.SourceRowHandle = rowHandle
            fExpandedMasters(row) = dv
            fExpandedRelation(row) = relationIndex
            dv.SetDataSource(GridControl, list, "")
            If fDgv IsNot Nothing Then
                Dim host = dv.HostControl
                host.Dock = DockStyle.None
                host.Visible = False
                fDgv.Controls.Add(host)
                Dim count = GetRelationCount(rowHandle)
                If count > 1 Then
                    Dim tabs As New FlowLayoutPanel With {.Visible = False, .BackColor = SystemColors.Control}
                    For i = 0 To count - 1
                        Dim index = i
                        Dim level = GridControl.LevelTree.Find(GetRelationName(rowHandle, i))
                        Dim caption = If(level?.LevelTemplate IsNot Nothing AndAlso level.LevelTemplate.ViewCaption <> "", level.LevelTemplate.ViewCaption, GetRelationDisplayName(rowHandle, i))
                        Dim tab As New RadioButton With {.Appearance = System.Windows.Forms.Appearance.Button, .AutoSize = True, .Text = caption, .Checked = i = relationIndex, .Margin = Padding.Empty}
                        AddHandler tab.Click, Sub() fDgv.BeginInvoke(New Action(Sub() SetMasterRowExpandedEx(FindRow(row), index, True)))
                        tabs.Controls.Add(tab)
                    Next
                    fDgv.Controls.Add(tabs)
                    fRelationTabs(dv) = tabs
                End If
            End If
            PlaceDetails()
            RaiseEvent MasterRowExpanded(Me, New CustomMasterRowEventArgs(rowHandle, relationIndex))
            OnRowRefresh(rowHandle)
        End Sub

        Private fDividerRows As New List(Of Integer)

        Private Const TabsHeight = 26

        Private Shared Function DetailHeight(v As BaseView) As Integer
            Dim cv = TryCast(v, ColumnView)
            If cv Is Nothing Then Return 150
            Dim gv = TryCast(v, GridView)
            Dim lv = TryCast(v, DevExpress.XtraGrid.Views.Layout.LayoutView)
            If lv IsNot Nothing Then Return Math.Max(lv.CardMinSize.Height, lv.VisibleColumns.Length * 20 + 6) + 2 * Math.Max(lv.CardHorzInterval, 1) + 8 ' one row of cards
            Dim h = If(gv Is Nothing OrElse gv.OptionsView.ShowColumnHeaders, 26, 2) + (Math.Max(cv.RowCount, 1) + If(gv IsNot Nothing AndAlso gv.HasNewItemRow(), 1, 0)) * If(gv Is Nothing, 22, gv.BaseRowHeight() + gv.PreviewHeight()) + If(gv IsNot Nothing AndAlso gv.OptionsView.ShowFooter, 24, 0) + 4
            If gv IsNot Nothing Then h += gv.fExpandedMasters.Values.Sum(Function(d) DetailHeight(d))
            If gv IsNot Nothing AndAlso Not gv.OptionsView.ColumnAutoWidth Then h += SystemInformation.HorizontalScrollBarHeight
            Dim parent = TryCast(v.ParentView, GridView)
            Return Math.Max(40, Math.Min(h, 400)) + If(parent IsNot Nothing AndAlso parent.fRelationTabs.ContainsKey(v), TabsHeight, 0)
        End Function

        ''' <summary>Puts each expanded detail view under its master row (the row is made taller for it).</summary>
        Friend Sub PlaceDetails()
            If fDgv Is Nothing Then Return
            Dim was = fSyncing
            fSyncing = True
            Try
                For Each i In fDividerRows
                    If i < fDgv.RowCount Then
                        fDgv.Rows(i).Height = fDgv.RowTemplate.Height
                        fDgv.Rows(i).DefaultCellStyle.Padding = fDgv.DefaultCellStyle.Padding
                    End If
                Next
                fDividerRows.Clear()
                For Each kv In fExpandedMasters.OrderBy(Function(m) DisplayIndexOf(FindRow(m.Key))) ' top row first: a taller row above moves the rows below it
                    Dim host = kv.Value.HostControl
                    Dim di = DisplayIndexOf(FindRow(kv.Key))
                    Dim tabs As Control = Nothing
                    fRelationTabs.TryGetValue(kv.Value, tabs)
                    If tabs IsNot Nothing Then tabs.Visible = False
                    If di < 0 OrElse di >= fDgv.RowCount Then
                        host.Visible = False
                        Continue For
                    End If
                    Dim height = DetailHeight(kv.Value)
                    fDgv.Rows(di).Height = fDgv.RowTemplate.Height + height
                    fDgv.Rows(di).DefaultCellStyle.Padding = New Padding(0, 0, 0, height + PreviewHeight())
                    fDividerRows.Add(di)
                    Dim r = fDgv.GetRowDisplayRectangle(di, False)
                    If r.Height <= height Then
                        host.Visible = False
                        Continue For
                    End If
                    Dim indent = If(fDgv.RowHeadersVisible, fDgv.RowHeadersWidth, 0) + 12
                    host.Bounds = New Rectangle(indent, r.Bottom - height, Math.Max(fDgv.ClientSize.Width - indent - SystemInformation.VerticalScrollBarWidth, 50), height - 1)
                    If tabs IsNot Nothing Then
                        tabs.Bounds = New Rectangle(host.Left, host.Top, host.Width, TabsHeight)
                        host.Bounds = New Rectangle(host.Left, host.Top + TabsHeight, host.Width, host.Height - TabsHeight)
                        tabs.Visible = True
                    End If
                    host.Visible = True
                Next
            Finally
                fSyncing = was
            End Try
            If TypeOf ParentView Is GridView Then CType(ParentView, GridView).PlaceDetails()
        End Sub

        Public Overrides Sub RefreshData()
            MyBase.RefreshData()
            For Each row In fExpandedMasters.Keys.ToArray()
                If Not IsDataRow(FindRow(row)) Then DropDetail(row)
            Next
            If fExpandedMasters.Count > 0 Then PlaceDetails()
        End Sub

        ' ---- export ----

        Public Sub ExportToText(filePath As String, options As DevExpress.XtraPrinting.ExportOptionsBase)
            DevExpress.XtraGrid.Export.GridExporter.ExportText(Me, filePath, options)
        End Sub

        Public Sub ExportToText(filePath As String)
            ExportToText(filePath, New DevExpress.XtraPrinting.TextExportOptions)
        End Sub

        Public Sub ExportToCsv(filePath As String, options As DevExpress.XtraPrinting.ExportOptionsBase)
            DevExpress.XtraGrid.Export.GridExporter.ExportText(Me, filePath, If(TryCast(options, DevExpress.XtraPrinting.TextExportOptions), New DevExpress.XtraPrinting.CsvExportOptions))
        End Sub

        Public Sub ExportToCsv(filePath As String)
            ExportToCsv(filePath, New DevExpress.XtraPrinting.CsvExportOptions)
        End Sub

        Public Sub ExportToHtml(filePath As String, options As DevExpress.XtraPrinting.ExportOptionsBase)
            Using f = IO.File.Create(filePath)
                ExportToHtml(f, options)
            End Using
        End Sub

        Public Sub ExportToHtml(stream As IO.Stream, options As DevExpress.XtraPrinting.ExportOptionsBase)
            DevExpress.XtraGrid.Export.GridExporter.ExportHtml(Me, stream, options)
        End Sub

        Public Sub ExportToHtml(filePath As String)
            ExportToHtml(filePath, New DevExpress.XtraPrinting.HtmlExportOptions)
        End Sub

        Public Sub ExportToXls(filePath As String, options As DevExpress.XtraPrinting.ExportOptionsBase)
            DevExpress.XtraGrid.Export.GridExporter.ExportXls(Me, filePath, options)
        End Sub

        Public Sub ExportToXls(filePath As String)
            ExportToXls(filePath, New DevExpress.XtraPrinting.XlsExportOptions)
        End Sub

        Public Sub ExportToXlsx(filePath As String, options As DevExpress.XtraPrinting.ExportOptionsBase)
            DevExpress.XtraGrid.Export.GridExporter.ExportXlsx(Me, filePath, options)
        End Sub

        Public Sub ExportToXlsx(filePath As String)
            ExportToXlsx(filePath, New DevExpress.XtraPrinting.XlsxExportOptions)
        End Sub

        ' ---- view info ----

        Public Overrides Function GetViewInfo() As Base.ViewInfo.BaseViewInfo
            If Registrator IsNot Nothing Then Return Registrator.CreateViewInfo(Me)
            Return New GridViewInfo(Me)
        End Function

        Friend Function GetRowBounds(rowHandle As Integer) As Rectangle
            If fDgv Is Nothing Then Return Rectangle.Empty
            Dim di = DisplayIndexOf(rowHandle)
            If di < 0 Then Return Rectangle.Empty
            Return fDgv.GetRowDisplayRectangle(di, False)
        End Function

        Friend Function GetCellBounds(rowHandle As Integer, column As GridColumn) As Rectangle
            If fDgv Is Nothing Then Return Rectangle.Empty
            Dim di = DisplayIndexOf(rowHandle)
            Dim ci = DgvIndexOf(column)
            If di < 0 OrElse ci < 0 Then Return Rectangle.Empty
            Return fDgv.GetCellDisplayRectangle(ci, di, False)
        End Function

        Friend ReadOnly Property DataView As GridDataView
            Get
                Return fDgv
            End Get
        End Property

        Protected Overrides Sub SaveLayoutCore(root As XElement)
            MyBase.SaveLayoutCore(root)
            ' The view options, group summaries, column summaries and display formats go out as
            ' the stub's own View, GroupSummary, Summary and Format elements with attributes. This
            ' is not the property-by-property form that DevExpress's layout serializer writes.
            root.Add(New XElement("View", New XAttribute("ShowAutoFilterRow", OptionsView.ShowAutoFilterRow), New XAttribute("ShowFooter", OptionsView.ShowFooter),
                                  New XAttribute("ShowGroupPanel", OptionsView.ShowGroupPanel), New XAttribute("ColumnAutoWidth", OptionsView.ColumnAutoWidth),
                                  New XAttribute("GroupFooterShowMode", CInt(OptionsView.GroupFooterShowMode)),
                                  New XAttribute("AutoFillColumn", If(fAutoFillColumn Is Nothing, "", If(fAutoFillColumn.Name <> "", fAutoFillColumn.Name, fAutoFillColumn.FieldName)))))
            For Each s In GroupSummary
                root.Add(New XElement("GroupSummary", New XAttribute("Type", CInt(s.SummaryType)), New XAttribute("FieldName", s.FieldName), New XAttribute("DisplayFormat", If(s.DisplayFormat, ""))))
            Next
            For Each c In Columns
                For Each s In c.Summary
                    root.Add(New XElement("Summary", New XAttribute("Column", If(c.Name <> "", c.Name, c.FieldName)), New XAttribute("Type", CInt(s.SummaryType)), New XAttribute("FieldName", s.FieldName), New XAttribute("DisplayFormat", If(s.DisplayFormat, ""))))
                Next
                root.Add(New XElement("Format", New XAttribute("Column", If(c.Name <> "", c.Name, c.FieldName)), New XAttribute("Type", CInt(c.DisplayFormat.FormatType)), New XAttribute("String", If(c.DisplayFormat.FormatString, ""))))
            Next
        End Sub

        Protected Overrides Sub RestoreLayoutCore(root As XElement, options As OptionsLayoutGrid)
            MyBase.RestoreLayoutCore(root, options)
            Dim find = Function(key As String) If(String.IsNullOrEmpty(key), Nothing, Columns.FirstOrDefault(Function(c) c.Name = key OrElse (c.Name = "" AndAlso c.FieldName = key)))
            Dim v = root.Element("View")
            If v IsNot Nothing Then
                OptionsView.ShowAutoFilterRow = CBool(v.Attribute("ShowAutoFilterRow"))
                OptionsView.ShowFooter = CBool(v.Attribute("ShowFooter"))
                OptionsView.ShowGroupPanel = CBool(v.Attribute("ShowGroupPanel"))
                OptionsView.ColumnAutoWidth = CBool(v.Attribute("ColumnAutoWidth"))
                If v.Attribute("GroupFooterShowMode") IsNot Nothing Then OptionsView.GroupFooterShowMode = CType(CInt(v.Attribute("GroupFooterShowMode")), GroupFooterShowMode)
                fAutoFillColumn = find(CStr(If(v.Attribute("AutoFillColumn"), New XAttribute("x", ""))))
            End If
            If root.Elements("GroupSummary").Any() Then
                GroupSummary.Clear()
                For Each x In root.Elements("GroupSummary")
                    GroupSummary.Add(New GridGroupSummaryItem(CType(CInt(x.Attribute("Type")), SummaryItemType), CStr(x.Attribute("FieldName")), Nothing, CStr(x.Attribute("DisplayFormat"))))
                Next
            End If
            Dim cleared As New HashSet(Of GridColumn)
            For Each x In root.Elements("Summary")
                Dim c = find(CStr(x.Attribute("Column")))
                If c Is Nothing Then Continue For
                If cleared.Add(c) Then c.Summary.Clear()
                c.Summary.Add(New GridColumnSummaryItem(CType(CInt(x.Attribute("Type")), SummaryItemType), CStr(x.Attribute("FieldName")), CStr(x.Attribute("DisplayFormat"))))
            Next
            For Each x In root.Elements("Format")
                Dim c = find(CStr(x.Attribute("Column")))
                If c Is Nothing Then Continue For
                c.DisplayFormat.FormatType = CType(CInt(x.Attribute("Type")), FormatType)
                c.DisplayFormat.FormatString = CStr(x.Attribute("String"))
            Next
        End Sub

        Public Overrides Sub Assign(v As BaseView, copyEvents As Boolean)
            MyBase.Assign(v, copyEvents)
            Dim gv = TryCast(v, GridView)
            If gv Is Nothing Then Return
            CopyOptions(gv.OptionsView, OptionsView)
            CopyOptions(gv.OptionsDetail, OptionsDetail)
            CopyOptions(gv.OptionsMenu, OptionsMenu)
            CopyOptions(gv.OptionsNavigation, OptionsNavigation)
            CopyOptions(gv.OptionsCustomization, OptionsCustomization)
            CopyOptions(gv.OptionsFind, OptionsFind)
            For Each p In GetType(GridViewAppearances).GetProperties()
                CType(p.GetValue(Appearance), AppearanceObject).Assign(CType(p.GetValue(gv.Appearance), AppearanceObject))
            Next
            For Each fc In gv.FormatConditions
                FormatConditions.Add(fc)
            Next
            For Each s In gv.GroupSummary
                GroupSummary.Add(New GridGroupSummaryItem(s.SummaryType, s.FieldName, Nothing, s.DisplayFormat, s.Tag))
            Next
            RowHeight = gv.RowHeight
            PreviewFieldName = gv.PreviewFieldName
            NewItemRowText = gv.NewItemRowText
            FocusRectStyle = gv.FocusRectStyle
        End Sub

        Friend Shared Sub CopyOptions(source As Object, target As Object)
            For Each p In source.GetType().GetProperties()
                If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 Then p.SetValue(target, p.GetValue(source))
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then HideEditor()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The DataGridView a GridView draws in: virtual mode, read-only (editing uses the column editors).</summary>
    Friend Class GridDataView
        Inherits DataGridView

        Private ReadOnly fView As GridView

        Public Sub New(view As GridView)
            fView = view
            VirtualMode = True
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            AllowUserToOrderColumns = True
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            RowHeadersWidth = 30
            BackgroundColor = SystemColors.Window
            BorderStyle = BorderStyle.None
            DoubleBuffered = True
            EditMode = DataGridViewEditMode.EditProgrammatically
            StandardTab = True
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersHeight = 24
            RowTemplate.Height = 22
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then e.Value = fView.CellValue(e.RowIndex, e.ColumnIndex)
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.RowIndex >= 0 Then fView.OnDgvCellFormatting(e)
        End Sub

        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            fView.OnDgvCellPainting(e)
            If e.Handled OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            ' Mono centres a check box over the row's preview too and draws a strikeout font without its line: both are drawn here.
            Dim r As New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width, Math.Min(fView.BaseRowHeight(), e.CellBounds.Height))
            Dim selected = (e.State And DataGridViewElementStates.Selected) <> 0
            If TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not (DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ContentBackground))
                ControlPaint.DrawCheckBox(e.Graphics, New Rectangle(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13), If(TypeOf e.Value Is Boolean AndAlso CBool(e.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                e.Handled = True
            ElseIf e.CellStyle.Font IsNot Nothing AndAlso e.CellStyle.Font.Strikeout AndAlso TypeOf e.FormattedValue Is String AndAlso CStr(e.FormattedValue) <> "" Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                Dim w = Math.Min(TextRenderer.MeasureText(CStr(e.FormattedValue), e.CellStyle.Font, Size.Empty, TextFormatFlags.NoPadding).Width, r.Width - 4)
                Dim x = If(e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight, r.Right - w - 2, If(e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter, r.X + (r.Width - w) \ 2, r.X + 2))
                Using p As New Pen(If(selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor))
                    e.Graphics.DrawLine(p, x, r.Y + r.Height \ 2, x + w, r.Y + r.Height \ 2)
                End Using
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnRowPrePaint(e As DataGridViewRowPrePaintEventArgs)
            MyBase.OnRowPrePaint(e)
            fView.OnDgvRowPrePaint(e)
        End Sub

        Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
            MyBase.OnRowPostPaint(e)
            fView.OnDgvRowPostPaint(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            fView.OnDgvPainted(e)
            Dim grid = fView.GridControl
            If grid IsNot Nothing AndAlso grid.MainView Is fView Then
                Dim origin = fView.ToGridPoint(Point.Empty)
                Dim state = e.Graphics.Save()
                e.Graphics.TranslateTransform(-origin.X, -origin.Y)
                grid.RaisePaintEx(e.Graphics, New Rectangle(origin, ClientSize))
                e.Graphics.Restore(state)
            End If
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            fView.OnDgvCurrentCellChanged()
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            fView.OnDgvSelectionChanged()
        End Sub

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            fView.OnDgvCellMouseClick(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If fView.ActiveEditor IsNot Nothing Then fView.CloseEditor()
            MyBase.OnMouseDown(e)
            fView.OnDgvMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            fView.OnDgvMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim p = fView.ToGridPoint(e.Location)
            fView.RaiseMouse(2, New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta))
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            fView.OnDgvDoubleClick(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            fView.OnDgvKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso Not e.Control AndAlso Not e.Alt Then e.Handled = True
            ' The key was raised as the grid control's; the inner grid only moves its cell on it and raises no KeyDown of its own.
            If Not e.Handled Then e.Handled = ProcessDataGridViewKey(e)
        End Sub

        ' Enter is the grid's key (open the editor, or the program's own use of it); it does not move the row.
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If (keyData And Keys.KeyCode) = Keys.Enter AndAlso (keyData And (Keys.Control Or Keys.Alt)) = Keys.None Then
                fView.OnDgvKeyDown(New KeyEventArgs(keyData))
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function



        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            fView.RaiseKey(1, e)
            If Not e.Handled Then MyBase.OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            fView.OnDgvKeyPress(e)
            If Not e.Handled Then MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            fView.RaiseFocus(True)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            fView.RaiseFocus(False)
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            If fView.ActiveEditor IsNot Nothing Then fView.CloseEditor()
            MyBase.OnScroll(e)
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            fView.OnDgvColumnWidthChanged(e.Column)
        End Sub

        Protected Overrides Sub OnColumnDisplayIndexChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnDisplayIndexChanged(e)
            fView.OnDgvColumnMoved(e.Column)
        End Sub

        Protected Overrides Sub OnDragEnter(e As DragEventArgs)
            MyBase.OnDragEnter(e)
            fView.GridControl?.ForwardDrag(0, e)
        End Sub

        Protected Overrides Sub OnDragOver(e As DragEventArgs)
            MyBase.OnDragOver(e)
            fView.GridControl?.ForwardDrag(1, e)
        End Sub

        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            MyBase.OnDragDrop(e)
            fView.GridControl?.ForwardDrag(2, e)
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        ''' <summary>Scrolls back to the first column: Mono keeps the first column it shows while the columns are cleared, and then reads past the new ones.</summary>
        Friend Sub ScrollToFirstColumn()
            HorizontalScrollBar.Value = 0
            OnResize(EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>The footer: total summaries under their columns.</summary>
    Friend Class FooterPanel
        Inherits Panel

        Private ReadOnly fView As GridView

        Public Sub New(view As GridView)
            fView = view
            DoubleBuffered = True
            BackColor = SystemColors.Control
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Right OrElse fView.DataView Is Nothing Then Return
            Dim column As GridColumn = Nothing
            For i = 0 To fView.DataView.Columns.Count - 1
                Dim r = fView.DataView.GetColumnDisplayRectangle(i, False)
                If e.X >= r.Left AndAlso e.X < r.Right Then column = fView.ColumnAt(i)
            Next
            fView.ShowFooterMenu(column, e.Location, Me)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim dgv = fView.DataView
            If dgv Is Nothing Then Return
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
            For i = 0 To dgv.Columns.Count - 1
                Dim c = fView.ColumnAt(i)
                If c Is Nothing OrElse c.SummaryText = "" Then Continue For
                Dim r = dgv.GetColumnDisplayRectangle(i, False)
                If r.Width <= 0 Then Continue For
                Dim cell As New Rectangle(r.X + 1, 2, r.Width - 2, Height - 4)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, cell)
                Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or If(c.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far OrElse IsNumeric(c.Summary(0).SummaryValue), TextFormatFlags.Right, TextFormatFlags.Left)
                TextRenderer.DrawText(e.Graphics, c.SummaryText, Font, cell, ForeColor, flags)
            Next
        End Sub
    End Class

End Namespace
