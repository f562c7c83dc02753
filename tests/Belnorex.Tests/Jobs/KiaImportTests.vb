Imports System.IO
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Data.KiaImporter
Imports Belnorex.Data.KiaImporter.tbsdcoreDataSetTableAdapters
Imports Belnorex.Data.Objects

''' <summary>J73: the KIA import reads the Access file (mdb-export stood in by a script) into the store and its log grid.</summary>
Public Class KiaImportTests
    Inherits DataTestBase


    ''' <summary>
    ''' Points MdbTableAdapter at a shell script named mdb-export that prints a CSV header and two
    ''' rows, then runs the import form on an empty .accdb file. The form must show 3 logs, the
    ''' first ending with "Finished", and the store must gain an unknown client, a payment run and
    ''' an RCTI.
    ''' </summary>
    <Fact>
    Public Sub StartImportWritesSalesPaymentRunsAndLogs()
        Dim script = Path.Combine(Folder, "mdb-export")
        ' One row refers to 73 and the other to K100, each with a posting date and a paid date.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo 'BMSSF,PostingDate,PaidDate'" & vbLf &
                          "echo '73,2020-03-01 00:00:00,2020-03-20 00:00:00'" & vbLf & "echo 'K100,2020-02-01 00:00:00,2020-03-20 00:00:00'" & vbLf)
        ' The script has to be executable to be started; WaitForExit makes sure chmod has finished
        ' first.
        Process.Start("chmod", $"+x ""{script}""").WaitForExit()
        Dim accdb = Path.Combine(Folder, "tbsd core.accdb")
        ' The file is empty; it only has to exist at that path, since the rows come from the
        ' script.
        File.WriteAllText(accdb, "")
        ' The old path is restored in Finally, so later tests do not run this script even if the
        ' import fails.
        Dim old = MdbTableAdapter.MdbExportPath
        MdbTableAdapter.MdbExportPath = script
        Dim logs As List(Of ImportLog) = Nothing
        Try
            RunSta(Sub()
                       Using f As New frmKIAImport()
                           f.Show()
                           Dim grid = FindControl(Of DevExpress.XtraGrid.GridControl)(f, "gcMain")
                           FindControl(Of DevExpress.XtraEditors.ButtonEdit)(f, "txtKIA").EditValue = accdb
                           Dim start = FindControl(Of DevExpress.XtraEditors.SimpleButton)(f, "btnStart")
                           start.PerformClick()
                           Dim posted = CType(grid.DataSource, IEnumerable(Of ImportLog))
                           ' As the form does: the import has ended when Start is enabled again and the main log says so.
                           Dim until = Date.Now.AddSeconds(30)
                           ' In VB the AndAlso conditions group first, so the loop ends when Start
                           ' is enabled with 3 logs and a Finished or Cancelled message, or when
                           ' the 30 seconds run out.
                           Do Until start.Enabled AndAlso posted.Count = 3 AndAlso posted.First.Messages.Any(Function(m) m.Contains("Finished") OrElse m.Contains("Cancelled")) OrElse Date.Now > until
                               Application.DoEvents()
                               Threading.Thread.Sleep(20)
                           Loop
                           ' ToList takes the logs while the form still exists, before it is
                           ' closed and disposed.
                           logs = posted.ToList()
                           f.Close()
                       End Using
                   End Sub)
        Finally
            MdbTableAdapter.MdbExportPath = old
        End Try
        Assert.Equal(3, logs.Count)
        Assert.Contains("Finished", logs(0).Messages.Last())
        Using s = DataModule.CreateSession()
            Dim sale = s.FindObject(Of Sale)(CriteriaOperator.Parse("ClientReference = 'K100'"))
            ' The K100 row gets category 60 and a client with the placeholder trading name.
            Assert.Equal(60, sale.Category.ID)
            Assert.Equal("Unknown - Imported from KIA", sale.Client.TradingName)
            ' Both rows share one paid date, which must give exactly one payment run.
            Assert.Equal(1, s.GetObjectCount(Of DealerPaymentRun)(CriteriaOperator.Parse("RunDate = ?", New Date(2020, 3, 20))))
            Assert.Equal(1, s.GetObjectCount(Of DealerRCTI)(Nothing))
        End Using
    End Sub
End Class
