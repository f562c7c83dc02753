Imports System.IO
Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>J58: Tools > Download a File given a path copies the file (kernel32 CopyFileEx through the dllmap).</summary>
    Public Class LocalCopyTests
        Inherits JobTestBase

        ''' <summary>
        ''' Copies a 2.5 MB random file over an existing file, then appends to the copy and checks
        ''' that the source is unchanged, showing the copy is separate data and not a link.
        ''' </summary>
        <Fact>
        Public Sub APathIsCopiedOverAnExistingFileNotLinked()
            Dim source = Path.Combine(Folder, "source.bin"), copy = Path.Combine(Folder, "copy.bin")
            ' A VB array bound is the last index, so this holds 2,500,001 bytes.
            Dim data = New Byte(2500000) {}
            ' Seed 3 makes the content the same on every run.
            Call New Random(3).NextBytes(data)
            File.WriteAllBytes(source, data)
            ' The target already exists with other content, so the copy has to overwrite it.
            File.WriteAllText(copy, "old content")
            RunSta(Sub()
                       Using dlg As New frmDownloadFile(source, copy)
                           Assert.Equal(DialogResult.OK, dlg.ShowDialog())
                       End Using
                   End Sub)
            Assert.Equal(data, File.ReadAllBytes(copy))
            File.AppendAllText(copy, "more")
            Assert.Equal(data, File.ReadAllBytes(source))
        End Sub

        ''' <summary>
        ''' Starts copying a 1 GiB file, clicks Cancel once progress is above zero, and expects a
        ''' Cancel result with the partial target removed.
        ''' </summary>
        <Fact>
        Public Sub CancelStopsTheCopyAndItsPartialFileIsRemoved()
            Dim source = Path.Combine(Folder, "large.bin"), copy = Path.Combine(Folder, "copy.bin")
            Using s = File.Create(source)
                s.SetLength(1L << 30)
            End Using
            RunSta(Sub()
                       Using dlg As New frmDownloadFile(source, copy)
                           Dim timer As New Timer With {.Interval = 20}
                           AddHandler timer.Tick, Sub()
                                                      ' The timer waits until the progress bar has moved,
                                                      ' so the cancel lands while the copy is running.
                                                      If CInt(Member(Of DevExpress.XtraEditors.ProgressBarControl)(dlg, "ProgressBarControl1").EditValue) = 0 Then Return
                                                      ' Disposing the timer first stops further ticks from
                                                      ' clicking Cancel again.
                                                      timer.Dispose()
                                                      Member(Of DevExpress.XtraEditors.SimpleButton)(dlg, "btnCancel").PerformClick()
                                                  End Sub
                           timer.Start()
                           Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
                       End Using
                       ' The partial file may be deleted after the dialog returns, so its removal
                       ' is waited for.
                       WaitFor(Function() Not File.Exists(copy))
                   End Sub)
        End Sub

    End Class

End Namespace
