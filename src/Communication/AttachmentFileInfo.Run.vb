Namespace Communication
    Partial Public Class AttachmentFileInfo

        ''' <summary>Opens the local copy with the program the desktop associates with it.</summary>
        Public Function RunFile() As xUtils.xBoolean
            Try
                Process.Start(New ProcessStartInfo(Paths.DataPathsModule.GetLocalFilePath(Me)) With {.UseShellExecute = True})
                Return New xUtils.xBoolean(True)
            Catch ex As Exception
                Return New xUtils.xBoolean(ex)
            End Try
        End Function
    End Class
End Namespace
