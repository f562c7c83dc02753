Namespace Communication.Services
    ''' <summary>Who holds the lock of a record after a lock call: LockedByUserId 0 when nobody does.</summary>
    Public Class LockObjectResult
        Public Property LockedByUserId As Integer
        Public Property LockedOn As Date?
    End Class
End Namespace
