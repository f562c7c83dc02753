Imports System.IO
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Data.KiaImporter
Imports Belnorex.Data.KiaImporter.tbsdcoreDataSetTableAdapters
Imports Belnorex.Data.Objects

''' <summary>J73: the KIA import reads the Access file (mdb-export stood in by a script) into the store and its log grid.</summary>
Public Class KiaImportTests
    Inherits DataTestBase

    ''' <summary>Posts to the test's UI thread through a control of it (Mono's own WinForms context posts to the thread
    ''' that made the first one, which in a test run is an earlier test's ended thread).</summary>
    Private Class ControlContext
        Inherits Threading.SynchronizationContext
        Private ReadOnly Anchor As Control
        Public Sub New(anchor As Control)
            Me.Anchor = anchor
        End Sub
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Anchor.BeginInvoke(d, state)
        End Sub
        Public Overrides Sub Send(d As Threading.SendOrPostCallback, state As Object)
            Anchor.Invoke(d, state)
        End Sub
        Public Overrides Function CreateCopy() As Threading.SynchronizationContext
            Return Me
        End Function
    End Class

    <Fact>
    Public Sub StartImportWritesSalesPaymentRunsAndLogs()
        Dim script = Path.Combine(Folder, "mdb-export")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo 'BMSSF,PostingDate,PaidDate'" & vbLf &
                          "echo '73,2020-03-01 00:00:00,2020-03-20 00:00:00'" & vbLf & "echo 'K100,2020-02-01 00:00:00,2020-03-20 00:00:00'" & vbLf)
        Process.Start("chmod", $"+x ""{script}""").WaitForExit()
        Dim accdb = Path.Combine(Folder, "tbsd core.accdb")
        File.WriteAllText(accdb, "")
        Dim old = MdbTableAdapter.MdbExportPath
        MdbTableAdapter.MdbExportPath = script
        Dim logs As List(Of ImportLog) = Nothing
        Try
            RunSta(Sub()
                       Dim anchor As New Control
                       anchor.CreateControl()
                       WindowsFormsSynchronizationContext.AutoInstall = False
                       Threading.SynchronizationContext.SetSynchronizationContext(New ControlContext(anchor))
                       Using f As New frmKIAImport()
                           WhenShown(Of frmKIAImport)(Sub(form)
                                                          FindControl(Of DevExpress.XtraEditors.ButtonEdit)(form, "txtKIA").EditValue = accdb
                                                          Dim start = FindControl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnStart")
                                                          start.PerformClick()
                                                          Dim t As New Timer With {.Interval = 100}
                                                          AddHandler t.Tick, Sub()
                                                                                 If Not start.Enabled Then Return
                                                                                 t.Stop()
                                                                                 Application.DoEvents()
                                                                                 logs = CType(FindControl(Of DevExpress.XtraGrid.GridControl)(form, "gcMain").DataSource, IEnumerable(Of ImportLog)).ToList()
                                                                                 form.Close()
                                                                             End Sub
                                                          t.Start()
                                                      End Sub)
                           Application.Run(f)
                       End Using
                   End Sub)
        Finally
            WindowsFormsSynchronizationContext.AutoInstall = True
            MdbTableAdapter.MdbExportPath = old
        End Try
        Assert.Equal(3, logs.Count)
        Assert.Contains("Finished", logs(0).Messages.Last())
        Using s = DataModule.CreateSession()
            Dim sale = s.FindObject(Of Sale)(CriteriaOperator.Parse("ClientReference = 'K100'"))
            Assert.Equal(60, sale.Category.ID)
            Assert.Equal("Unknown - Imported from KIA", sale.Client.TradingName)
            Assert.Equal(1, s.GetObjectCount(Of DealerPaymentRun)(CriteriaOperator.Parse("RunDate = ?", New Date(2020, 3, 20))))
            Assert.Equal(1, s.GetObjectCount(Of DealerRCTI)(Nothing))
        End Using
    End Sub
End Class
