' Loads payment rows from a KIA OLE DB file into two typed DataTables, then processes them in
' batches on background tasks while a grid shows one log per run or batch. btnStart_Click drives
' the flow: it resets state, loads both tables on a worker task using the GetFilter conditions,
' runs the grouped stage, and then runs the dealer stage unless the first stage failed or cancel
' was requested. Each stage sorts its rows, splits them into TakeAmount-sized batches starting
' after SkipRecords, and passes each batch to the overload that takes a row array and a batch
' index. Logs are added to the bound list through MainContext.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Threading
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports Belnorex.Core
Imports Belnorex.Core.Setting
Imports Belnorex.Data.Db
Imports Belnorex.Data.KiaImporter.tbsdcoreDataSetTableAdapters
Imports Belnorex.Data.Objects

Namespace Data.KiaImporter
Public Class frmKIAImport
#Region "Functions"
    ''' <summary>
    ''' Posts the add to the context captured in Form1_Load, so the grid-bound list only changes on
    ''' the UI thread even when a worker calls this. MainContext must already be set.
    ''' </summary>
    Public Sub AddLog(log As ImportLog)
        MainContext.Post(Sub(o) logs.Add(log), Nothing)
    End Sub
#End Region
    ''' <summary>
    ''' Set by the cancel button and reset at each start; btnStart_Click reads it between stages.
    ''' </summary>
    Private CancelRequested As Boolean = False

    Private Const ClientDefaultDisplayName = "Unknown - Imported from KIA"
    Private ClientDefault As Entity

    Private conn As OleDbConnection
    Private connString As String
    Private db As DbLayer
    Private dtTelstraDataDealer As tbsdcoreDataSet.TelstraDataDataTable
    Private dtTelstraDataGrouped As tbsdcoreDataSet.TelstraDataGroupedDataTable
    Private logs As BindingList(Of ImportLog) = New BindingList(Of ImportLog)
    Private MainContext As SynchronizationContext
    Private MainLog As ImportLog
    Private SkipRecords As Integer = 0
    ''' <summary>
    ''' Batch size for both stages. With 450,000 rows there are three batches, covering rows
    ''' 0–199,999, 200,000–399,999 and 400,000–449,999.
    ''' </summary>
    Private TakeAmount As Integer = 200000
    Private tFactory As TaskFactory = New TaskFactory()

    Public Sub New()

        InitializeComponent()

        Me.IconSvg = Belnorex.Resources.Images.ReferencesSvg
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CancelRequested = True
    End Sub
    ''' <summary>
    ''' Routes DbLayer info messages into the current run's main log, so MainLog must be created
    ''' before the handler fires.
    ''' </summary>
    Private Sub db_LogInfo(Message As String)
        MainLog.AddMessage(Message)
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        MainContext = SynchronizationContext.Current
        Text = $"KIA Importer - {GetVersion(GetVersionNumber(Of frmKIAImport))}"

        txtKIA.EditValue = "D:\dev\KIA\tbsd core.accdb"
    End Sub
    ''' <summary>
    ''' Doubles single quotes in the sale value and writes dates in sortable "s" form
    ''' (yyyy-MM-ddTHH:mm:ss). Both bounds are strict, so a row exactly on a boundary is excluded.
    ''' With no inputs it returns an empty string, which DataTable.Select treats as no filter.
    ''' </summary>
    Private Function GetFilter() As String

        Dim strRet As String
        Dim lstFilterPieces As List(Of String) = New List(Of String)()
        If Not String.IsNullOrEmpty(txtSale.EditValue) Then lstFilterPieces.Add($"BMSSF = '{CStr(txtSale.EditValue).Replace("'", "''")}'")
        If dteStart.EditValue IsNot Nothing Then lstFilterPieces.Add($"PostingDate > '{CDate(dteStart.EditValue).ToString("s")}'")
        If dteEnd.EditValue IsNot Nothing Then lstFilterPieces.Add($"PostingDate < '{CDate(dteEnd.EditValue).ToString("s")}'")
        If lstFilterPieces.Count > 0 Then
            strRet = String.Join(" AND ", lstFilterPieces)
        Else
            strRet = String.Empty
        End If

        Return strRet
    End Function
    Private Sub gvMain_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvMain.FocusedRowChanged
        ' Group and other non-data rows have no ImportLog, so the message list is cleared instead.
        If Not (gvMain.IsDataRow(e.FocusedRowHandle)) Then
            lstMessages.DataSource = Nothing
        Else
            lstMessages.DataSource = DirectCast(gvMain.GetRow(e.FocusedRowHandle), ImportLog).Messages
        End If
    End Sub
    Private Sub SetupBMSDatabaseConnection(Setting As IServerSiteSetting)
        db = New DbLayer(ServerSiteSettingHelper.GetConnectionString(Setting), True, True)
        ' The handler is attached before Initialize so that messages logged during initialization
        ' reach MainLog.
        AddHandler db.LogInfo, AddressOf db_LogInfo

        MainLog.AddMessage("Initializing BMS connection", True)
        db.Initialize()
    End Sub
    Private Sub SetupBMSDatabaseConnection(Server As String, Database As String, Username As String, Password As String)
        Dim newSetup As New MemoryServerSiteSetting() With {
                .DatabaseLocation = Server,
                .DatabaseUsername = Username,
                .DatabasePassword = Password,
                .DatabaseName = Database
                }
        SetupBMSDatabaseConnection(newSetup)
    End Sub
    ''' <summary>
    ''' Builds the setting on the calling thread, then runs the connection setup and Initialize on a
    ''' factory task.
    ''' </summary>
    Private Function SetupBMSDatabaseConnectionAsync(Server As String, Database As String, Username As String, Password As String) As Task
        Dim newSetup As New MemoryServerSiteSetting() With {
                .DatabaseLocation = Server,
                .DatabaseUsername = Username,
                .DatabasePassword = Password,
                .DatabaseName = Database
                }
        Return tFactory.StartNew(Sub() SetupBMSDatabaseConnection(newSetup))
    End Function
    Private Sub SetupKIADatabaseConnection(filePath As String)
        ' Fresh tables on every run keep a second start from adding to the previous run's rows.
        dtTelstraDataDealer = New tbsdcoreDataSet.TelstraDataDataTable
        connString = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""{filePath}"";User Id=admin;Password=;"
        dtTelstraDataGrouped = New tbsdcoreDataSet.TelstraDataGroupedDataTable
        MainLog.AddMessage("Loading data from KIA")
        conn = New OleDbConnection(connString)
        ' The adapters are disposed after each fill, but the connection stays in the conn field.
        Using Adapter As TelstraDataTableAdapter = DataAdapterHelper.CreateTelstraDataTableAdapter(conn)

            Adapter.FillByWhere(dtTelstraDataDealer, GetFilter())
        End Using
        Using AdapterGrp As TelstraDataGroupedTableAdapter = DataAdapterHelper.CreateTelstraDataGroupedTableAdapter(conn)
            AdapterGrp.FillByWhere(dtTelstraDataGrouped, GetFilter())
        End Using
        MainLog.AddMessage("KIA data loaded")
    End Sub
    Private Function SetupKIADatabaseConnectionAsync(filePath As String) As Task
        Return tFactory.StartNew(Sub() SetupKIADatabaseConnection(filePath))
    End Function
    Private Async Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        MainLog = New ImportLog(0, "Main Log", True, Nothing)
        AddLog(MainLog)
        ' Hiding the filter and file groups below stops their values from being edited while
        ' worker code reads them through GetFilter.
        gcMain.DataSource = logs
        CancelRequested = False
        btnStart.Enabled = False
        btnCancel.Enabled = True
        lcgFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        lcgKia.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        SkipRecords = CInt(txtSkip.EditValue)
        lstMessages.DataSource = MainLog.Messages
        If System.IO.File.Exists(txtKIA.EditValue) = False Then
            XtraMessageBox.Show("File does not exist")
            lcgFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            lcgKia.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            btnStart.Enabled = True
            btnCancel.Enabled = False
            Exit Sub
        End If

        MainLog.AddMessage("Setting up connection to KIA")
        ' Runs on a factory task so the OLE DB load does not block the UI. Afterwards, execution
        ' continues on the UI context.
        Await SetupKIADatabaseConnectionAsync(txtKIA.EditValue)
        MainLog.AddMessage("Initiating processing")
        If chkSkipTelstra.Checked = False Then
            ' A false result from any grouped batch marks the run as cancelled, which also skips
            ' the dealer stage.
            If Not Await ProcessTelstraPaymentData() Then CancelRequested = True
        End If

        If CancelRequested = False Then
            Await ProcessDealerPaymentData()
        End If

        If CancelRequested = True Then
            MainLog.AddMessage("Cancelled")
        Else
            MainLog.AddMessage("Finished")
        End If
        lcgFilter.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        lcgKia.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        btnStart.Enabled = True
        btnCancel.Enabled = False
    End Sub
    Private Async Function ProcessDealerPaymentData() As Task(Of Boolean)
        Dim lstFilterPieces As List(Of String) = New List(Of String)()
        If Not String.IsNullOrEmpty(txtSale.EditValue) Then lstFilterPieces.Add($"BMSSF = '{txtSale.EditValue}'")
        If dteStart.EditValue IsNot Nothing Then lstFilterPieces.Add($"PostingDate > '{CDate(dteStart.EditValue).ToString("s")}'")
        If dteEnd.EditValue IsNot Nothing Then lstFilterPieces.Add($"PostingDate < '{CDate(dteEnd.EditValue).ToString("s")}'")

        ' Applies the same filter again to the in-memory table, newest posting and then newest
        ' paid date first, so batch order follows that sort.
        Dim dealerData As tbsdcoreDataSet.TelstraDataRow() = CType(dtTelstraDataDealer.Select(GetFilter(), "PostingDate DESC, PaidDate DESC"), tbsdcoreDataSet.TelstraDataRow())

        Dim TakeAmount As Integer = Me.TakeAmount

        Dim Threads As List(Of Integer) = New List(Of Integer)()
        Dim ThreadCount = 0
        ' Counts batches until they cover the row count, always at least one. For 400,000 rows
        ' this gives three, and the third is empty. SkipRecords shifts the start but not the
        ' count: with 450,000 rows and a skip of 100,000, batch 0 takes 100,000–299,999, batch 1
        ' takes 300,000–449,999 and batch 2 gets nothing.
        Do
            Threads.Add(ThreadCount)
            ThreadCount += 1
        Loop Until TakeAmount * ThreadCount > dealerData.Count
        ' Select is lazy, so the tasks start only when WhenAll enumerates the query. LongRunning
        ' asks the scheduler for dedicated threads for each batch.
        Dim TasksTodo = Threads.Select(Function(i) tFactory.StartNew(Function() ProcessDealerPaymentData(dealerData.Skip(SkipRecords + i * TakeAmount).Take(TakeAmount).ToArray(), i), TaskCreationOptions.LongRunning))

        Dim boolResults = Await Task.WhenAll(TasksTodo)
        For Each Result In boolResults
            ' Any failed batch fails the whole stage, but only after every batch has finished.
            If Result = False Then Return False
        Next
        Return True
    End Function
    Private Async Function ProcessTelstraPaymentData() As Task(Of Boolean)
        ' Nothing as the filter returns every grouped row; the filter was already applied when the
        ' table was filled.
        Dim TelstraData As tbsdcoreDataSet.TelstraDataGroupedRow() = CType(dtTelstraDataGrouped.Select(Nothing, "PostingDate DESC"), tbsdcoreDataSet.TelstraDataGroupedRow())

        Dim TakeAmount As Integer = Me.TakeAmount

        Dim Threads As List(Of Integer) = New List(Of Integer)()
        Dim ThreadCount = 0
        Do
            Threads.Add(ThreadCount)
            ThreadCount += 1
        Loop Until TakeAmount * ThreadCount > TelstraData.Count
        ' The batching is the same as in the dealer stage, including the SkipRecords offset and
        ' the possible empty final batch.
        Dim TasksTodo = Threads.Select(Function(i) tFactory.StartNew(Function() ProcessTelstraPaymentData(TelstraData.Skip(SkipRecords + i * TakeAmount).Take(TakeAmount).ToArray(), i), TaskCreationOptions.LongRunning))
        Dim boolResults = Await Task.WhenAll(TasksTodo)
        For Each Result In boolResults
            If Result = False Then Return False
        Next
        Return True
    End Function

End Class
End Namespace
