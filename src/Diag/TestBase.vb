Namespace Diag
    ''' <summary>One connectivity test of a remote site and its outcome.</summary>
    Public Class TestBase
        Public Enum eStatus
            Pending
            Success
            SuccessChecking
            Warning
            WarningChecking
            [Error]
            Skipped
        End Enum

        ''' <summary>
        ''' Receives the test itself, so it can set Result; its return value becomes Status.
        ''' </summary>
        Private ReadOnly Check As Func(Of TestBase, eStatus)

        ''' <summary>check runs the test, may set Result, and returns the outcome.</summary>
        Public Sub New(name As String, check As Func(Of TestBase, eStatus))
            Me.Name = name
            Me.Check = check
        End Sub

        Public ReadOnly Property Name As String
        Public Property Status As eStatus = eStatus.Pending
        Public Property Result As String
        Public Property Timestamp As Date

        Public Sub Run()
            ' Any exception from Check becomes Error, with the innermost exception's message as
            ' Result, so Run itself never throws.
            Try
                Status = Check(Me)
            Catch ex As Exception
                Status = eStatus.Error
                Result = ex.GetBaseException().Message
            End Try
            ' Set after the check, whether it succeeded or threw.
            Timestamp = Date.Now
        End Sub

        Public Overrides Function ToString() As String
            ' Tab-separated timestamp, status, name and result, one test per line.
            Return $"{Timestamp:yyyy-MM-dd HH:mm:ss}{vbTab}{Status}{vbTab}{Name}{vbTab}{Result}"
        End Function
    End Class
End Namespace
