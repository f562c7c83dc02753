Imports System.Collections.Concurrent
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data

    ''' <summary>What a user's session may reach: own dealer, dealers managed, users supervised, roles.</summary>
    Public Class UserSessionInfo

        ''' <summary>
        ''' The cache is shared by every session and thread and keyed by user ID.
        ''' ConcurrentDictionary lets parallel requests read and write it without locks.
        ''' </summary>
        Private Shared ReadOnly Cache As New ConcurrentDictionary(Of Integer, UserSessionInfo)

        Public Property UserId As Integer
        Public Property Username As String
        Public Property Fullname As String
        Public Property DealerId As Integer
        Public Property IsSuperUser As Boolean
        Public Property DealerGroupIds As New List(Of Integer)
        Public Property DealersManagedIds As New List(Of Integer)
        Public Property SupervisesUserIds As New List(Of Integer)
        Public Property DealerVendorIds As New List(Of Integer)
        Public Property RoleIds As New List(Of Integer)

        ''' <summary>
        ''' Emptying the cache makes every next Get rebuild from the database.
        ''' </summary>
        Public Shared Sub Clear()
            Cache.Clear()
        End Sub

        ''' <summary>The info of a user, built once and again when refresh is asked.</summary>
        Public Shared Function [Get](session As Session, userId As Integer, refresh As Boolean) As UserSessionInfo
            Dim info As UserSessionInfo = Nothing
            ' A cached entry is returned as is unless refresh is asked, so changes to a user's
            ' dealers or roles show only after a refresh or Clear.
            If Not refresh AndAlso Cache.TryGetValue(userId, info) Then Return info
            info = New UserSessionInfo With {.UserId = userId}
            ' An unknown ID leaves every field but UserId at its default, and that empty info is
            ' still cached.
            Dim u = session.GetObjectByKey(Of User)(userId)
            If u IsNot Nothing Then
                info.Username = u.Username
                info.Fullname = u.Fullname
                info.IsSuperUser = u.IsSuperUser
                ' Without a dealer, DealerId stays 0 and the dealer group and vendor lists stay
                ' empty.
                If u.Dealer IsNot Nothing Then
                    info.DealerId = u.Dealer.ID
                    info.DealerGroupIds.AddRange(u.Dealer.DealerGroups.Select(Function(g) g.ID))
                    info.DealerVendorIds.AddRange(u.Dealer.Vendors.Select(Function(v) v.ID))
                End If
                info.DealersManagedIds.AddRange(u.DealersManaged.Select(Function(d) d.ID))
                ' Supervision reaches down the whole chain: the supervised users' own reports too.
                Dim pending As New Queue(Of User)(u.Supervises)
                While pending.Count > 0
                    Dim s = pending.Dequeue()
                    ' Skipping the user's own ID and IDs already seen stops cycles. For example,
                    ' if A supervises B and B supervises A, Get for A adds B once, then meets A
                    ' and skips it.
                    If s.ID = userId OrElse info.SupervisesUserIds.Contains(s.ID) Then Continue While
                    info.SupervisesUserIds.Add(s.ID)
                    For Each c In s.Supervises
                        pending.Enqueue(c)
                    Next
                End While
                info.RoleIds.AddRange(u.Roles.Select(Function(r) r.ID))
            End If
            ' Assigning rather than adding overwrites any earlier entry, so a refresh replaces the
            ' cached info. When two builds run at once, the last write wins.
            Cache(userId) = info
            Return info
        End Function
    End Class
End Namespace
