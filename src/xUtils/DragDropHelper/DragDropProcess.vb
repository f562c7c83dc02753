Imports System.IO

Namespace xUtils.DragDropHelper
    ''' <summary>
    ''' Makes a control take files dropped on it: each dropped file is handed on as its name and an
    ''' open stream (DroppedStreamAvailable); a file that cannot be read raises ErrorOccurred.
    ''' </summary>
    Public Class DragDropProcess
        Public Event DroppedStreamAvailable(sender As Object, filename As String, dataStream As Stream)
        Public Event ErrorOccurred(sender As Object, ex As Exception)

        Public Sub New(target As Control)
            target.AllowDrop = True
            AddHandler target.DragEnter, AddressOf Target_DragEnter
            AddHandler target.DragDrop, AddressOf Target_DragDrop
        End Sub

        Private Sub Target_DragEnter(sender As Object, e As DragEventArgs)
            e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
        End Sub

        Private Sub Target_DragDrop(sender As Object, e As DragEventArgs)
            Dim files = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
            If files Is Nothing Then Return
            For Each path In files
                Try
                    RaiseEvent DroppedStreamAvailable(Me, IO.Path.GetFileName(path), New FileStream(path, FileMode.Open, FileAccess.Read))
                Catch ex As Exception
                    RaiseEvent ErrorOccurred(Me, ex)
                End Try
            Next
        End Sub
    End Class
End Namespace
