' Imports a vendor quote workbook into a grid of lines, lets the user fix each line's product, and
' turns the selected lines into vendor services on a sale. Load starts ProcessDPT, which reads the
' "Quote" sheet and looks up products by commission code for the sale's date. It falls back to
' stored aliases and fills the DPTLines list that the grid shows. The user can pick a product for
' an unmatched cell through rbteProduct_ButtonClick, which can also save a new alias. Import
' uploads the workbook as a sale attachment first and only then builds services, so DptStream and
' DptFileName must stay valid until that button is pressed. The form's Closing handler disposes
' DptStream.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data.Filtering
Imports DevExpress.Spreadsheet
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Belnorex.Extensions


''' <summary>
''' Result form shown for one sale. It holds the parsed lines in DPTLines, which are shared by
''' ProcessDPT, the grid events and both button handlers.
''' </summary>
Public Class frmBelnorexGridVendorServiceDPTResult
    Inherits xUi.BaseForm

    ''' <summary>
    ''' A caller can pass an already open workbook stream and its file name. If either is missing,
    ''' ProcessDPT asks for a file instead. CloseStreamOnFinish only matters for XLSB input, where
    ''' it decides whether the converted copy replaces the caller's stream.
    ''' </summary>
    Public Sub New(parentForm As xUi.BaseForm, sale As Data.Objects.Sale, Optional ByVal DptStream As Stream = Nothing, Optional ByVal DptFileName As String = "", Optional ByVal CloseStreamOnFinish As Boolean = True)
        InitializeComponent()
        Me.IconSvg = Resources.Images.VendorServiceSvg
        Me.parentForm = parentForm
        Me.Sale = sale

        colRow.Bind("Row")
        colDescription.Bind("Description")

        ' The grid is read-only, so the product columns can only change through the rbteProduct
        ' button handler.
        gvResult.OptionsBehavior.ReadOnly = True
        colRow.OptionsColumn.AllowFocus = False
        colDescription.OptionsColumn.AllowFocus = False

        ' With typing disabled, the product editor's only input is its button. An empty cell shows
        ' the prompt text, because NullText is set to the same string as NullValuePrompt.
        rbteProduct.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        TryCast(rbteProduct, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).NullValuePrompt = "Product not found, skip import or select an alternative product"
        rbteProduct.NullText = TryCast(rbteProduct, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).NullValuePrompt

        ' The summary panel stays hidden until UpdateLabels first runs after a line is added or
        ' changed.
        AddHandler DPTLines.ListChanged, AddressOf DPTLines_ListChanged
        PanelControl1.Visible = False

        Me.DptStream = DptStream
        Me.DptFileName = DptFileName
        Me.CloseStreamOnFinish = CloseStreamOnFinish
    End Sub

    ''' <summary>
    ''' Hides the determinate bar whenever the indeterminate one is toggled, so the two are never
    ''' visible together.
    ''' </summary>
    Public Sub ShowUnknownProgress(show As Boolean)
        Me.UIThread(Sub()
                        prgMain.Visible = False
                        prgUnknown.Visible = show
                    End Sub)
    End Sub

    ''' <summary>
    ''' A max of 0 hides the bar, which callers use to reset it. Processing loops run on the UI
    ''' thread between awaits, so DoEvents runs on every fifth progress value to let the form
    ''' repaint.
    ''' </summary>
    Public Sub UpdateProgress(progress As Integer, max As Integer)
        Me.UIThread(Sub()
                        If max = 0 Then
                            prgMain.Visible = False
                        Else
                            prgMain.EditValue = progress
                            prgMain.Properties.Maximum = max
                            prgMain.Visible = True
                        End If
                        prgUnknown.Visible = False
                        If progress Mod 5 = 0 Then
                            Application.DoEvents()
                        End If
                    End Sub)
    End Sub

    Public Sub UpdateStatus(status As String)
        Me.UIThread(Sub()
                        LabelControl1.Text = status
                        LabelControl1.Visible = True
                    End Sub)
    End Sub

    ''' <summary>
    ''' Bound to gcResult in ProcessDPT. A line's position in this list is also used to find its
    ''' grid row handle during import.
    ''' </summary>
    Public DPTLines As New BindingList(Of DPTLine)
    ''' <summary>
    ''' When True and the input is XLSB, the original stream is closed and replaced by the converted
    ''' XLSX stream. The later upload then sends the XLSX.
    ''' </summary>
    Private CloseStreamOnFinish As Boolean
    ''' <summary>
    ''' Holds only the file name with its extension, not a path. It is used to detect XLSB, for the
    ''' attachment name, and for the attachment extension.
    ''' </summary>
    Private DptFileName As String
    Private DptStream As Stream
    Private parentForm As xUi.BaseForm

    Private Sale As Data.Objects.Sale

    ''' <summary>
    ''' Clear raises a Reset notification, which is not handled here, so the labels keep their old
    ''' counts until a line is added again.
    ''' </summary>
    Private Sub DPTLines_ListChanged(sender As Object, e As ListChangedEventArgs)

        If e.ListChangedType = ListChangedType.ItemChanged Or e.ListChangedType = ListChangedType.ItemAdded Then
            UpdateLabels()
        End If
    End Sub

    ''' <summary>
    ''' Disposes whichever stream is current. After an XLSB conversion with CloseStreamOnFinish set,
    ''' that is the in-memory converted stream.
    ''' </summary>
    Private Sub frmBelnorexGridVendorServiceDPTResult_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If DptStream IsNot Nothing Then
            DptStream.Dispose()
        End If
        DptStream = Nothing
    End Sub

    Private Sub frmBelnorexGridVendorServiceDPTResult_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The grid must be initialised before its view info can be read for the appearance copy
        ' below.
        gcResult.ForceInitialize()
        Dim GridViewInfo As GridViewInfo = CType(gvResult.GetViewInfo(), GridViewInfo)
        ' Selected rows take the normal row appearance. Selection marks lines for import, and
        ' ProcessDPT selects every row at the end, so rows would otherwise all look highlighted.
        gvResult.Appearance.SelectedRow.Assign(GridViewInfo.PaintAppearance.Row)
        ' Load returns straight away while ProcessDPT runs. Its awaits hand control back to the
        ' message loop.
        ProcessDPT().DoNotAwait()
    End Sub

    ''' <summary>
    ''' Fills the two unbound product columns with the product title. A missing product gives
    ''' Nothing, which the RowCellStyle handler then bolds.
    ''' </summary>
    Private Sub gvResult_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gvResult.CustomUnboundColumnData
        If e.IsGetData Then
            Dim l As DPTLine = TryCast(e.Row, DPTLine)
            If e.Column Is colAnnualProduct Then
                e.Value = l?.AnnualProduct?.Title
            ElseIf e.Column Is colOnceOffProduct Then
                e.Value = l?.OnceOffProduct?.Title
            End If
        End If
    End Sub

    Private Sub gvResult_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvResult.RowCellStyle
        Dim l As DPTLine = TryCast(gvResult.GetRow(e.RowHandle), DPTLine)
        If e.Column Is colDescription Then
            ' A line with neither product will be skipped on import, so its description is shown
            ' in bold red.
            If l IsNot Nothing AndAlso l.OnceOffProduct Is Nothing AndAlso l.AnnualProduct Is Nothing Then
                e.Appearance.ForeColor = Color.Red
                e.Appearance.FontStyleDelta = FontStyle.Bold
            End If
        End If

        If e.Column Is colAnnualProduct OrElse e.Column Is colOnceOffProduct Then
            If e.CellValue Is Nothing Then
                e.Appearance.FontStyleDelta = FontStyle.Bold
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts lines with at least one product as ready. For example, 10 lines with 7 matched gives
    ''' "7 of 10 items ready to import" and "3 items to be skipped".
    ''' </summary>
    Private Sub UpdateLabels()
        Dim total As Integer = DPTLines.Count
        Dim OK As Integer = (From l As DPTLine In DPTLines Where l.AnnualProduct IsNot Nothing Or l.OnceOffProduct IsNot Nothing).Count
        Dim Skip As Integer = total - OK

        lblOK.Text = String.Format("{0} of {1} items ready to import", OK, total)
        lblSkip.Text = String.Format("{0} items to be skipped", Skip)
        PanelControl1.Visible = True
    End Sub

#Region "Vendor Service DPT Processing"

    ''' <summary>
    ''' Runs in phases. First it opens the stream, converting XLSB if needed, and loads the "Quote"
    ''' sheet. It then collects commission codes and loads matching products that are in effect on
    ''' the sale's date. Finally it builds one DPTLine per row that carries any code.
    ''' </summary>
    Public Async Function ProcessDPT() As Task
        DPTLines.Clear()
        gcResult.DataSource = DPTLines
        ' If no usable stream was given, the user picks a file. Cancelling the dialog leaves an
        ' empty grid.
        If DptStream Is Nothing OrElse String.IsNullOrEmpty(DptFileName) Then
            Using ofd = New OpenFileDialog
                ofd.Title = "Select DPT"
                ofd.Filter = "DPT File|*.xlsm;*.xlsx;*.xlsb|All Files|*.*"
                If ofd.ShowDialog <> DialogResult.OK Then
                    Return
                End If
                If Not IO.File.Exists(ofd.FileName) Then
                    XtraMessageBox.Show($"File ""{ofd.FileName}"" could not be found", "File not found")
                    Return
                End If

                ' The stream opened here belongs to the form and is disposed on Closing.
                DptFileName = IO.Path.GetFileName(ofd.FileName)
                Try
                    DptStream = IO.File.OpenRead(ofd.FileName)
                Catch ex As Exception
                    XtraMessageBox.Show($"File could not be opened, {ex.Message}", "File not opened")
                    Return
                End Try
            End Using
        End If
        Dim ext As String = IO.Path.GetExtension(DptFileName)
        Dim DptStreamConv As IO.Stream = Nothing
        Dim DptWorkbook As Workbook = Nothing
        Try
            ShowUnknownProgress(True)
            Me.ShowBusyOverlay(False)
            UpdateStatus($"Opening {DptFileName}")
            ' A caller-supplied stream may not be at its start. Rewinding makes both the XLSB
            ' conversion and the direct load read the whole workbook.
            DptStream.Seek(0, SeekOrigin.Begin)
            If ext.EndsWith("xlsb") Then
                UpdateStatus("XLSB detected, converting...")
                ' The binary workbook is converted into an XLSX memory stream, because the
                ' spreadsheet load below always reads XLSX format.
                Await Task.Run(Sub()
                                   Spire.License.LicenseProvider.SetLicenseKey("SPIRE-LICENSE-KEY-PLACEHOLDER")
                                   Using ConversionBook As New Spire.Xls.Workbook
                                       DptStreamConv = New IO.MemoryStream
                                       ConversionBook.LoadFromStream(Me.DptStream, Spire.Xls.ExcelVersion.Xlsb2010)
                                       ConversionBook.SaveToStream(DptStreamConv, Spire.Xls.FileFormat.Version2007)
                                       DptStreamConv.Flush()
                                       DptStreamConv.Seek(0, SeekOrigin.Begin)
                                       ' Without CloseStreamOnFinish, the caller's XLSB stream
                                       ' stays as DptStream for upload, and the converted copy is
                                       ' used only for loading.
                                       If Me.CloseStreamOnFinish Then
                                           Me.DptStream.Close()
                                           Me.DptStream = DptStreamConv
                                           Me.DptFileName = IO.Path.ChangeExtension(Me.DptFileName, ".xlsx")
                                       End If
                                   End Using
                               End Sub)
            Else
                DptStreamConv = DptStream
            End If
            DptWorkbook = New Workbook()
            Try
                Await Task.Run(Sub()
                                   If DptStreamConv IsNot Nothing Then
                                       DptWorkbook.LoadDocument(DptStreamConv, DevExpress.Spreadsheet.DocumentFormat.Xlsx)
                                   End If
                               End Sub)
            Catch ex As Exception
                XtraMessageBox.Show($"File could not be opened, {ex.Message}", "File not opened")
                ' Returning inside the Try still runs Finally, so the workbook is disposed and the
                ' busy overlay and progress bars are hidden.
                Return
            End Try
            UpdateStatus("File opened, processing file")

            Dim DptSheet As Worksheet
            Try
                ' A workbook without a "Quote" sheet throws here, which stops processing with a
                ' message.
                DptSheet = CType(DptWorkbook.Sheets("Quote"), Worksheet)
            Catch ex As Exception
                XtraMessageBox.Show("Could find sheet Quote inside workbook", "Sheet not found")
                Return
            End Try
            Dim DptKeys As New HashSet(Of String)
            UpdateStatus("Obtaining commissions codes from DPT...")
            ' Data starts at zero-based row 8. With a used range of 20 rows, rows 8 to 19 are
            ' read, and progress runs from 1 to 12 out of 12.
            For r As Integer = 8 To DptSheet.GetUsedRange.RowCount - 1
                UpdateProgress(r - 7, DptSheet.GetUsedRange.RowCount - 8)
                Dim AnnualCode As String = CType(DptSheet.Cells(r, 18), CellRange).Value.TextValue
                Dim OnceCode As String = CType(DptSheet.Cells(r, 17), CellRange).Value.TextValue
                ' Rows whose annual column reads "annual" are left out of the key set, and they
                ' are also skipped in the second pass.
                If String.IsNullOrEmpty(AnnualCode) OrElse AnnualCode.ToLower() <> "annual" Then
                    ' Each annual code adds itself and a variant with "N" appended, such as "ABC"
                    ' and "ABCN". Codes starting with "?" are ignored.
                    If Not String.IsNullOrEmpty(AnnualCode) AndAlso Not AnnualCode.StartsWith("?") AndAlso Not DptKeys.Contains(AnnualCode) Then
                        DptKeys.Add(AnnualCode)
                        DptKeys.Add($"{AnnualCode}N")
                    End If
                    If Not String.IsNullOrEmpty(OnceCode) AndAlso Not OnceCode.StartsWith("?") AndAlso Not DptKeys.Contains(OnceCode) Then DptKeys.Add(OnceCode)


                End If
            Next
            ' Products are filtered by the submission date when the sale has one, and otherwise by
            ' the sale date.
            Dim SaleSubmissionDate As Date = Sale.SaleDate
            If Sale.SubmissionDate IsNot Nothing Then SaleSubmissionDate = CDate(Sale.SubmissionDate)
            ' Only active aliases are loaded. Reading Count inside Task.Run forces the database
            ' load to happen off the UI thread.
            Dim Aliases = New XPCollection(Of Data.Objects.VendorServiceProductAlias)(Session.This, Data.Objects.VendorServiceProductAlias.Fields.Inactive = False.ToOperandValue())
            UpdateStatus($"Loading Vendor Service Product Aliases from database")
            Dim AliasCount As Integer = Await Task.Run(Function() Aliases.Count)
            ShowUnknownProgress(True)

            Dim Products As XPCollection(Of Data.Objects.VendorServiceProduct)
            Dim FilterCriteria As CriteriaOperator = Nothing
            ' The date rule is EffectiveFrom <= date AND (EffectiveTill is null OR EffectiveTill
            ' >= date). It is reused for every alias lookup below.
            FilterCriteria = FilterCriteria.AddWith(New BinaryOperator(Data.Objects.VendorServiceProduct.Fields.EffectiveFrom, New OperandValue(SaleSubmissionDate), BinaryOperatorType.LessOrEqual), GroupOperatorType.And)
            FilterCriteria = FilterCriteria.AddWith(
                                New GroupOperator(GroupOperatorType.Or,
                                    New BinaryOperator(New FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.IsNull, Data.Objects.VendorServiceProduct.Fields.EffectiveTill), New OperandValue(True), BinaryOperatorType.Equal),
                                    New BinaryOperator(Data.Objects.VendorServiceProduct.Fields.EffectiveTill, New OperandValue(SaleSubmissionDate), BinaryOperatorType.GreaterOrEqual)), GroupOperatorType.And)
            UpdateStatus($"Loading Vendor Service Products from database of known commission codes")
            ' One query loads all products whose commission code appears in the key set. Reading
            ' Count before returning makes the load happen inside the background task.
            Products = Await Task.Run(Function()
                                          Dim crit As CriteriaOperator = Nothing
                                          crit = crit.AddWith(New InOperator(Data.Objects.VendorServiceProduct.Fields.CommissionCode, DptKeys.ConvertTo(Function(code) New OperandValue(code))), GroupOperatorType.And)
                                          crit = crit.AddWith(FilterCriteria, GroupOperatorType.And)
                                          Dim ProductCollection = New XPCollection(Of Data.Objects.VendorServiceProduct)(Session.This, crit)
                                          Dim LoadedCount As Integer = ProductCollection.Count
                                          Return ProductCollection
                                      End Function)

            UpdateStatus("Processing DPT Lines...")
            Dim MaxRow As Integer = DptSheet.GetUsedRange.RowCount
            For r As Integer = 8 To MaxRow - 1
                UpdateProgress(r - 7, MaxRow - 8)
                ' Cells that do not hold text are read as empty strings, which differs from the
                ' first pass.
                Dim COAnnual As String = If(CType(DptSheet.Cells(r, 18), CellRange).Value.IsText, CType(DptSheet.Cells(r, 18), CellRange).Value.TextValue, String.Empty)
                Dim COOnce As String = If(CType(DptSheet.Cells(r, 17), CellRange).Value.IsText, CType(DptSheet.Cells(r, 17), CellRange).Value.TextValue, String.Empty)
                Dim KeyCode As String = If(CType(DptSheet.Cells(r, 20), CellRange).Value.IsText, CType(DptSheet.Cells(r, 20), CellRange).Value.TextValue, String.Empty)
                If COAnnual.ToLower() = "annual" Then
                    'annual commision only, each annual line is in the form of "annual 3 2+3". Quantity column is empty, the quantity is within this annual column. 
                Else
                    Dim vscAnnual As Data.Objects.VendorServiceProduct = Nothing
                    ' "nil" and "-" count as no code, as does an empty cell.
                    If Not (String.IsNullOrEmpty(COAnnual) Or COAnnual = "nil" Or COAnnual = "-") Then
                        ' Filter narrows the already loaded collection, so each row needs no new
                        ' query. The annual code matches itself or its "N" variant, and the first
                        ' match is used.
                        Products.Filter = New InOperator(Data.Objects.VendorServiceProduct.Fields.CommissionCode, (New String() {COAnnual, $"{COAnnual}N"}).ConvertTo(Function(s) New OperandValue(s)))
                        If Products.Count > 0 Then vscAnnual = Products(0)
                        If vscAnnual Is Nothing Then
                            'try and find commissionCode via aliases
                            Dim vsAlias = Aliases.Where(Function(a) a.AliasCommissionCode = COAnnual).FirstOrDefault()
                            If vsAlias IsNot Nothing Then
                                Dim c As CriteriaOperator = Nothing
                                c = c.AddWith(Data.Objects.VendorServiceProduct.Fields.CommissionCode = vsAlias.RealCommissionCode.ToOperandValue(), GroupOperatorType.And)
                                c = c.AddWith(FilterCriteria, GroupOperatorType.And)
                                vscAnnual = CType(Session.FindObject(GetType(Data.Objects.VendorServiceProduct), c), Data.Objects.VendorServiceProduct)
                            End If
                        End If
                    End If

                    Dim vscOnce As Data.Objects.VendorServiceProduct = Nothing
                    If Not (String.IsNullOrEmpty(COOnce) Or COOnce = "nil" Or COOnce = "-") Then
                        ' The once-off code must match exactly, with no "N" variant and no alias
                        ' lookup by code.
                        Products.Filter = New BinaryOperator(Data.Objects.VendorServiceProduct.Fields.CommissionCode, New OperandValue(COOnce), BinaryOperatorType.Equal)
                        If Products.Count > 0 Then vscOnce = Products(0)
                    End If

                    ' A key alias is only tried when neither code found a product. Its product is
                    ' always placed in the annual slot.
                    If Not String.IsNullOrEmpty(KeyCode) AndAlso vscAnnual Is Nothing AndAlso vscOnce Is Nothing Then
                        'Where commission code cannot be matched to the DB, use the Key to see if there is already an alias relationship
                        Dim vsAlias = Aliases.Where(Function(a) a.AliasKey = KeyCode).FirstOrDefault()
                        If vsAlias IsNot Nothing Then
                            Dim c As CriteriaOperator = Nothing
                            c = c.AddWith(Data.Objects.VendorServiceProduct.Fields.CommissionCode = vsAlias.RealCommissionCode.ToOperandValue(), GroupOperatorType.And)
                            c = c.AddWith(FilterCriteria, GroupOperatorType.And)
                            vscAnnual = CType(Session.FindObject(GetType(Data.Objects.VendorServiceProduct), c), Data.Objects.VendorServiceProduct)
                        End If
                    End If

                    ' The row goes on only when at least one of the key, annual code or once-off
                    ' code is non-empty.
                    If Not (String.IsNullOrEmpty(KeyCode) And String.IsNullOrEmpty(COAnnual) And String.IsNullOrEmpty(COOnce)) Then
                        ' AddLine starts True, and any matched product, real code or key clears
                        ' it. The line is added only when it is cleared. So a row whose only code
                        ' is "nil" or "-" keeps AddLine True and is skipped.
                        Dim AddLine As Boolean = True
                        If vscAnnual IsNot Nothing Then
                            AddLine = False
                        ElseIf Not String.IsNullOrEmpty(COAnnual) AndAlso COAnnual <> "nil" AndAlso COAnnual <> "-" Then
                            AddLine = False
                        End If
                        If vscOnce IsNot Nothing Then
                            AddLine = False
                        ElseIf Not String.IsNullOrEmpty(COOnce) AndAlso COOnce <> "nil" AndAlso COOnce <> "-" Then
                            AddLine = False
                        End If
                        If Not String.IsNullOrEmpty(KeyCode) Then AddLine = False
                        If Not AddLine Then
                            ' Row is stored one-based, so r = 8 becomes row 9. Columns 2 to 6 are
                            ' joined with spaces into the description, columns 0 and 1 into a
                            ' second text, and the value in column 9 is multiplied by 12.
                            Dim LineItem As New DPTLine(r + 1, CDec(CType(DptSheet.Cells(r, 7), CellRange).Value.NumericValue), vscAnnual, vscOnce,
                                                            String.Join(" ",
                                                                        CType(DptSheet.Cells(r, 2), CellRange).Value.TextValue,
                                                                        CType(DptSheet.Cells(r, 3), CellRange).Value.TextValue,
                                                                        CType(DptSheet.Cells(r, 4), CellRange).Value.TextValue,
                                                                        CType(DptSheet.Cells(r, 5), CellRange).Value.TextValue,
                                                                        CType(DptSheet.Cells(r, 6), CellRange).Value.TextValue),
                                                            COAnnual,
                                                           CDec(CType(DptSheet.Cells(r, 9), CellRange).Value.NumericValue * 12),
                                                           CDec(CType(DptSheet.Cells(r, 8), CellRange).Value.NumericValue),
                                                           String.Format("{0} {1}",
                                                                         CType(DptSheet.Cells(r, 0), CellRange).Value.TextValue,
                                                                         CType(DptSheet.Cells(r, 1), CellRange).Value.TextValue)) With {
                                                                                    .AnnualProductCode = COAnnual,
                                                                                    .OnceOffProductCode = COOnce,
                                                                                    .KeyCode = KeyCode,
                                                                                    .OnceOffDiscount = CDec(CType(DptSheet.Cells(r, 12), CellRange).Value.NumericValue),
                                                                                    .AnnualDiscount = CDec(CType(DptSheet.Cells(r, 13), CellRange).Value.NumericValue)
                                                                                }
                            DPTLines.Add(LineItem)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Unexpected failures are reported rather than shown, and the lines read so far stay
            ' in the grid.
            Logging.BmsErrorReport.Report(ex, "Unexpected error occurred trying to import DPT")
        Finally
            DptWorkbook?.Dispose()
            Me.HideBusyOverlay()

            Me.UIThread(Sub()
                            prgUnknown.Visible = False
                            prgMain.Visible = False
                            ' Every loaded line starts selected, so import takes all of them
                            ' unless the user deselects some.
                            gvResult.SelectAll()
                            LabelControl1.Visible = False

                        End Sub)
        End Try
    End Function

    Private Async Sub ButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ButtonEdit1.ButtonClick
        ' Button index 0 imports. Any other button closes the form with Cancel.
        If e.Button.Index = 0 Then 'Import Selected

            ' Only services that are neither submitted nor superseded are counted. Choosing No
            ' keeps them and still goes on to import.
            If (From vs In Sale.VendorServices Where Not vs.IsSuperceded And Not vs.IsSubmitted).Count > 0 Then
                Dim res = XtraMessageBox.Show("Would you like to supercede all non-submitted services?", "Supercede Services", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = DialogResult.Cancel Then
                    Return
                ElseIf res = DialogResult.Yes Then
                    UpdateStatus("Superceding unsubmitted services from current Sale")
                    Dim count As Integer = 1
                    ' Iterates over a copy of the collection. The count starts at 1, so progress
                    ' ends at the collection size.
                    For Each vs In Sale.VendorServices.ToList
                        UpdateProgress(count, Sale.VendorServices.Count)
                        If Not vs.IsSubmitted And Not vs.IsSuperceded Then
                            vs.IsSuperceded = True
                        End If
                        count += 1
                    Next
                End If
                UpdateProgress(0, 0)
            End If

            Dim DptAttachment As Data.Objects.Attachment = Nothing
            UpdateStatus("Uploading DPT to Sale")
            Try
                ' The workbook is uploaded before any services are created. If the transfer is not
                ' Completed, DptAttachment stays Nothing and the import stops at the check below.
                Dim DptTransfer As Communication.FileTransferBase = Await xUtils.AttachmentHelper.UploadFileAsync(xUi.DefaultFormHandler.Handler.GetFileServer(), DptStream, New Communication.AttachmentFileInfo(Data.AttachmentType.Sale, Sale.ID, DptFileName), Me, Nothing)
                If DptTransfer.State = Communication.FileTransferBase.FileTransferState.Completed Then
                    DptAttachment = New Data.Objects.Attachment(Sale.Session)
                    DptAttachment.SetLink(Data.AttachmentType.Sale, Sale.ID)
                    DptAttachment.Name = IO.Path.GetFileNameWithoutExtension(DptFileName)
                    DptAttachment.Description = "Imported by BMS DPT Importer"
                    ' The category is looked up by the title "DPT". If no match is found, the
                    ' attachment has no category.
                    DptAttachment.Category = Session.FindObject(Of Data.Objects.AttachmentCategory)(New BinaryOperator(Data.Objects.AttachmentCategory.Fields.Title, New OperandValue("DPT"), BinaryOperatorType.Equal))
                    DptAttachment.FileExtension = IO.Path.GetExtension(DptFileName)
                    DptAttachment.FileLocation = DptTransfer.RemoteFileInfo.RemoteFileName
                    DptAttachment.FileSize = DptTransfer.TotalBytes
                    ' The attachment is only added to a parent form's attachment collection when
                    ' that form exposes one.
                    If TypeOf parentForm Is IAttachmentCollectionProvider Then
                        DirectCast(parentForm, IAttachmentCollectionProvider).AttachmentCollection.Add(DptAttachment)
                    End If
                End If
            Catch ex As Exception
                XtraMessageBox.Show($"Unable to access and upload DPT tool to BMS, cannot continue{Environment.NewLine}{Environment.NewLine}Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

            If DptAttachment Is Nothing Then Return
            Me.ShowBusyOverlay(False)
            Dim LastVs As Data.Objects.VendorService = Nothing
            UpdateStatus("Create Vendor Services for DPT Lines")

            Dim Counter As Integer = 1
            Dim Total As Integer = Me.DPTLines.Count
            For Each l As DPTLine In Me.DPTLines
                UpdateProgress(Counter, Total)
                ' Each line's list index is mapped to its grid row handle, so only lines the user
                ' left selected become services.
                If gvResult.IsRowSelected(gvResult.GetRowHandle(DPTLines.IndexOf(l))) Then
                    ' Cleared for each line, so a once-off service only ever relates to the annual
                    ' service of the same line.
                    LastVs = Nothing
                    If l.AnnualProduct IsNot Nothing Then
                        LastVs = New Data.Objects.VendorService(Sale.Session)
                        LastVs.Comment = l.Comments
                        LastVs.QuoteToolAttachment = DptAttachment
                        LastVs.Product = l.AnnualProduct
                        LastVs.AnnualRetailRevenue = l.AnnualRetailRevenue
                        LastVs.OnceOffRetailRevenue = l.OnceOffRetailRevenue
                        LastVs.ImportLineNumber = l.Row
                        LastVs.Quantity = l.Quantity

                        ' The discount is written as a percent with one decimal place, so 0.125
                        ' appears as 12.5 percent.
                        If l.AnnualDiscount > 0 Then
                            LastVs.Comment &= $" (retail discounted at {l.AnnualDiscount.ToString("p1")})"
                        End If

                        Sale.VendorServices.Add(LastVs)
                    End If
                    If l.OnceOffProduct IsNot Nothing Then
                        Dim vs As New Data.Objects.VendorService(Sale.Session)
                        vs.Comment = l.Comments
                        vs.QuoteToolAttachment = DptAttachment
                        vs.Product = l.OnceOffProduct
                        ' When the line also created an annual service, the once-off service gets
                        ' the line's annual revenue minus that service's annual revenue. For
                        ' example, 1200 - 1200 = 0. The once-off revenue is then set to 0 further
                        ' down, so that line's revenue is counted only on the annual service.
                        vs.AnnualRetailRevenue = l.AnnualRetailRevenue - If(LastVs Is Nothing, 0, LastVs.AnnualRetailRevenue)
                        vs.OnceOffRetailRevenue = l.OnceOffRetailRevenue
                        vs.ImportLineNumber = l.Row
                        vs.Quantity = l.Quantity
                        If l.OnceOffDiscount > 0 Then
                            ' A once-off discount switches the service to manual commission,
                            ' removes its commission records and notes the discount in the
                            ' comment.
                            vs.IsManualCommission = True
                            If vs.Commissions.Count > 0 Then
                                For t As Integer = 0 To vs.Commissions.Count - 1
                                    vs.Commissions(0).Delete(False)
                                Next
                            End If
                            vs.Comment &= $" No Comm, (once off retail discounted at {l.OnceOffDiscount.ToString("p1")})"
                        End If
                        If LastVs IsNot Nothing Then
                            vs.OnceOffRetailRevenue = 0
                        End If
                        Sale.VendorServices.Add(vs)
                    End If
                End If
                Counter += 1
            Next
            UpdateProgress(0, 0)
            UpdateStatus("Completed")
            Me.HideBusyOverlay()
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose a product for the focused product cell, with the line's description as
    ''' the starting search. A ProductID of 0 or less means nothing was chosen.
    ''' </summary>
    Private Async Sub rbteProduct_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbteProduct.ButtonClick
        Dim CurrentLine As DPTLine = TryCast(gvResult.GetFocusedRow(), DPTLine)
        If CurrentLine Is Nothing Then Return
        Dim ProductID As Integer = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, CurrentLine.Description, False, BelnorexGridVendorServiceProduct.ProductFilterEnum.None)

        If ProductID > 0 Then
            Dim Product As Data.Objects.VendorServiceProduct = Sale.Session.GetObjectByKey(Of Data.Objects.VendorServiceProduct)(ProductID)
            If gvResult.FocusedColumn Is colAnnualProduct Then
                ' Only the first assignment to an empty cell whose line had a code or key saves an
                ' alias. The commission code takes priority over the key.
                If CurrentLine.AnnualProduct Is Nothing AndAlso (CurrentLine.AnnualProductCode <> String.Empty Or CurrentLine.KeyCode <> String.Empty) Then
                    Dim a As Data.Objects.VendorServiceProductAlias = New Data.Objects.VendorServiceProductAlias(Session.This)
                    If CurrentLine.AnnualProductCode <> String.Empty Then
                        a.AliasCommissionCode = CurrentLine.AnnualProductCode
                    ElseIf CurrentLine.KeyCode <> String.Empty Then
                        a.AliasKey = CurrentLine.KeyCode
                    End If
                    a.RealCommissionCode = Product.CommissionCode
                    ' The alias is committed with Inactive set, so ProcessDPT's alias query, which
                    ' loads only aliases whose Inactive is False, does not return it.
                    a.Inactive = True
                    Session.CommitChanges()
                End If
                CurrentLine.AnnualProduct = Product
            ElseIf gvResult.FocusedColumn Is colOnceOffProduct Then
                If CurrentLine.OnceOffProduct Is Nothing AndAlso (CurrentLine.OnceOffProductCode <> String.Empty Or CurrentLine.KeyCode <> String.Empty) Then
                    Dim a As Data.Objects.VendorServiceProductAlias = New Data.Objects.VendorServiceProductAlias(Session.This)
                    If CurrentLine.OnceOffProductCode <> String.Empty Then
                        a.AliasCommissionCode = CurrentLine.OnceOffProductCode
                    Else
                        a.AliasKey = CurrentLine.KeyCode
                    End If
                    a.RealCommissionCode = Product.CommissionCode
                    a.Inactive = True
                    Session.CommitChanges()
                End If
                CurrentLine.OnceOffProduct = Product
            End If

            ' Other lines with the same description can take the same product. Only Yes applies
            ' it, while No and Cancel leave those lines as they are.
            Dim LineList As List(Of DPTLine) = (From l As DPTLine In DPTLines Where l IsNot CurrentLine AndAlso l.Description = CurrentLine.Description).ToList
            If LineList.Count > 0 Then
                If XtraMessageBox.Show($"There are {LineList.Count} lines which have the same description of {CurrentLine.Description}, do you wish to use this product for all these?", "Use for other lines", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    For Each l As DPTLine In LineList
                        If gvResult.FocusedColumn Is colAnnualProduct Then
                            l.AnnualProduct = CurrentLine.AnnualProduct
                        ElseIf gvResult.FocusedColumn Is colOnceOffProduct Then
                            l.OnceOffProduct = CurrentLine.OnceOffProduct
                        End If
                    Next
                End If
            End If

            ' Labels are recounted directly, and the grid is refreshed so the unbound title
            ' columns and cell styles show the new products.
            UpdateLabels()
            gvResult.PostEditor()
            gvResult.CloseEditor()
            gvResult.RefreshData()
        End If
    End Sub

#End Region

End Class
