' Shows remote-server diagnostic results in a grid and runs a RemoteServerTester one run at a
' time. Assigning Settings builds a new tester, binds the grid to its TestsPerformed collection
' and subscribes to its completion events. StartTest then passes in the current proxy settings and
' starts the tester. During a run the progress bar is shown and the Copy and Test buttons are
' disabled; the all-tests-complete handler restores them. Each row is colored by its test's
' status.
Imports DevExpress.XtraPrinting
Imports Belnorex.Diag
Imports Belnorex.Core.Setting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Public Class RemoteServerDiagControl
    Private fProxySettings As IProxySetting
    Private fSettings As IRemoteSiteSetting
    Private RemoteServerTester As RemoteServerTester
    Private fErrorFont As System.Drawing.Font

    Public Sub New()
        InitializeComponent()
        grdvDiag.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.True
    End Sub

    ''' <summary>
    ''' Requires Settings to have been given a non-null value first, because that is what creates
    ''' RemoteServerTester.
    ''' </summary>
    Public Sub StartTest()
        marInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        btnCopy.Enabled = False
        btnTest.Enabled = False
        RemoteServerTester.ProxySettings = ProxySettings
        RemoteServerTester.Start()
    End Sub

    Private Sub ClipboardButton_Click(sender As Object, e As EventArgs) Handles btnCopy.ItemClick
        Clipboard.SetText(RemoteServerTester.GetLogString())
        XtraMessageBox.Show("Log has been copied into the clipboard", "Copy to clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub grdvDiag_RowStyle(sender As Object, e As RowStyleEventArgs) Handles grdvDiag.RowStyle
        Dim lTest As TestBase = CType(grdvDiag.GetRow(e.RowHandle), TestBase)
        If Not lTest Is Nothing Then
            Select Case lTest.Status
                Case TestBase.eStatus.Warning, TestBase.eStatus.WarningChecking
                    e.Appearance.ForeColor = System.Drawing.Color.FromArgb(34, 0, 204)
                Case TestBase.eStatus.Success, TestBase.eStatus.SuccessChecking
                    e.Appearance.ForeColor = System.Drawing.Color.FromArgb(51, 153, 0)
                Case TestBase.eStatus.Error
                    e.Appearance.ForeColor = System.Drawing.Color.FromArgb(255, 0, 0)
                    ' The bold font is derived from the first error row's font and cached, so
                    ' later error rows reuse it instead of creating a font on every repaint.
                    If fErrorFont Is Nothing Then fErrorFont = New System.Drawing.Font(e.Appearance.Font, System.Drawing.FontStyle.Bold)
                    e.Appearance.Font = fErrorFont
                Case TestBase.eStatus.Skipped
                    e.Appearance.ForeColor = System.Drawing.Color.DarkGray
            End Select
        End If
    End Sub

    Private Sub TestButton_Click(sender As Object, e As EventArgs) Handles btnTest.ItemClick
        ' Reassigning the same settings replaces the tester and rebinds the grid to the new
        ' tester's TestsPerformed before the run starts.
        Me.Settings = Me.fSettings
        StartTest()
    End Sub

    Private Sub TestComplete(sender As Object, e As EventArgs)
        ' Refits these columns after each test so the values in newly added rows fit.
        colTimestamp.BestFit()
        colStatus.BestFit()
    End Sub

    Private Sub TestsComplete(sender As Object, e As EventArgs)
        btnCopy.Enabled = True
        btnTest.Enabled = True
        marInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    End Sub

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            ' Keeps the grid's empty area the same color as the control background.
            Me.grdvDiag.Appearance.Empty.BackColor = value
        End Set
    End Property

    Public Property ProxySettings() As IProxySetting
        Get
            Return Me.fProxySettings
        End Get
        Set(ByVal Value As IProxySetting)
            Me.fProxySettings = Value
        End Set
    End Property

    Public Property Settings() As IRemoteSiteSetting
        Get
            Return Me.fSettings
        End Get
        Set(ByVal Value As IRemoteSiteSetting)

            ' Unhooking the old tester's events before replacing it stops that tester from still
            ' updating this control's buttons and columns.
            If Not RemoteServerTester Is Nothing Then
                RemoveHandler RemoteServerTester.TestCompleted, AddressOf Me.TestComplete
                RemoveHandler RemoteServerTester.AllTestsComplete, AddressOf Me.TestsComplete
            End If

            Me.fSettings = Value

            ' A Nothing value keeps the old tester, now unhooked, and leaves the grid bound to its
            ' results.
            If Not Value Is Nothing Then
                RemoteServerTester = New RemoteServerTester(Me.fSettings)
                Me.grdDiag.DataSource = RemoteServerTester.TestsPerformed

                AddHandler RemoteServerTester.TestCompleted, AddressOf Me.TestComplete
                AddHandler RemoteServerTester.AllTestsComplete, AddressOf Me.TestsComplete
            End If

        End Set
    End Property

End Class
