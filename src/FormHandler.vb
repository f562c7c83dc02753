Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>
''' The program's form handler: opens forms in the main window (or on their own when there is
''' none), maps record types to their detail forms and monitors, and hands out the servers.
''' </summary>
Public Class FormHandler
    Inherits FormHandlerBase

    Private ReadOnly fOpenForms As New List(Of Form)
    Private fTbspt As IBmsClientTbspt

    ''' <summary>The window normal forms open in (as MDI children when it is an MDI container).</summary>
    Public Property MainWindow As Form

    Public Overrides ReadOnly Property OpenForms As IEnumerable(Of Form)
        Get
            Return fOpenForms.Where(Function(f) Not f.IsDisposed).ToList
        End Get
    End Property

    Public Overrides Sub OpenForm(Form As Form, OpenMode As OpenFormType)
        ' A form that refused access has closed itself in its constructor.
        If Form Is Nothing OrElse Form.IsDisposed Then Return
        If Not fOpenForms.Contains(Form) Then
            fOpenForms.Add(Form)
            AddHandler Form.FormClosed, Sub(s, e) fOpenForms.Remove(Form)
        End If
        Dim main = If(MainWindow Is Nothing OrElse MainWindow.IsDisposed, Nothing, MainWindow)
        Select Case OpenMode
            Case OpenFormType.Modal
                Form.ShowDialog(main)
            Case OpenFormType.Popup
                Form.StartPosition = FormStartPosition.CenterParent
                Form.Show(main)
            Case Else
                If main IsNot Nothing AndAlso main.IsMdiContainer Then Form.MdiParent = main
                Form.Show()
        End Select
    End Sub

    Public Overrides Sub OpenReport(Report As ReportInfo, Criteria As DevExpress.Data.Filtering.CriteriaOperator)
        OpenForm(New frmReportViewer(Report, Criteria), OpenFormType.Normal)
    End Sub

    ''' <summary>
    ''' The program's forms by record type, named so that a record type whose form is not part of
    ''' the build has none (GetType of a form would take the handler out of the build with it).
    ''' </summary>
    Private Shared ReadOnly DetailForms As New Dictionary(Of Type, String) From {
        {GetType(Entity), "frmClient"}, {GetType(Sale), "frmSale"}, {GetType(Job), "frmJob"},
        {GetType(VendorService), "frmVendorService"}, {GetType(MobileContract), "frmMobileContract"}, {GetType(CallPlan), "frmCallPlan"}}
    Private Shared ReadOnly MonitorForms As New Dictionary(Of Type, String) From {
        {GetType(Entity), "frmClientMonitor"}, {GetType(Sale), "frmSaleMonitor"}, {GetType(Job), "frmJobMonitor"}, {GetType(Note), "frmReminderMonitor"}}

    ''' <summary>A type of the program by its name in the root namespace (Nothing when it is not part of the build).</summary>
    Public Shared Function ProgramType(name As String) As Type
        Return If(name Is Nothing, Nothing, GetType(FormHandler).Assembly.GetType($"Belnorex.{name}"))
    End Function

    Public Overrides Function GetAssociatedDetailForm(OpenType As Type) As Type
        Dim name As String = Nothing
        DetailForms.TryGetValue(OpenType, name)
        Return ProgramType(name)
    End Function

    Public Overrides Function GetAssociatedMonitorForm(DataType As Type) As Type
        Dim name As String = Nothing
        MonitorForms.TryGetValue(DataType, name)
        Return ProgramType(name)
    End Function

    Public Overrides Sub ErrorOccured(Message As String, Ex As Exception)
        Logging.xError($"{Message}{Environment.NewLine}{Ex}")
        DevExpress.XtraEditors.XtraMessageBox.Show(Message, "Error Occurred", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Overrides Function GetFileServer() As IBmsClientIo
        Return CommunicationModule.FileServer
    End Function

    Public Overrides Function GetTBSPTServer() As IBmsClientTbspt
        If fTbspt Is Nothing Then fTbspt = New BmsClientTbspt()
        Return fTbspt
    End Function

End Class
