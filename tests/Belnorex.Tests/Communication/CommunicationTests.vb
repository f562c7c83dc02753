Imports System.IO
Imports System.Threading
Imports Belnorex.ABR
Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Communication.SignalR

''' <summary>The program's clients of its outside services, each against its stand-in.</summary>
Public Class CommunicationTests

    ''' <summary>
    ''' Resolves a test data file, such as tbspt.xml or abr.xml, in the folder the test assembly
    ''' runs from.
    ''' </summary>
    Private Shared Function DataFile(name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(CommunicationTests).Assembly.Location), name)
    End Function

    ''' <summary>
    ''' Each call gives a new, uniquely named folder under the temp path, so tests never share or
    ''' overwrite each other's files. The folder is not deleted afterwards.
    ''' </summary>
    Private Shared Function TempFolder() As String
        Dim p = Path.Combine(Path.GetTempPath(), "belnorex-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    <Fact>
    Public Sub ARecordLockedByAnotherUserReportsWhoAndWhen()
        Dim server = DataTestBase.StartAppServer()
        Dim alice As New BmsClient(server, 1, "alice", "Alice Able")
        Dim bob As New BmsClient(server, 2, "bob", "Bob Baker")
        Dim before = Date.Now
        ' Alice takes the lock on record 42 first, so Bob's request below must fail and name her
        ' user ID, 1, along with the time she locked it.
        alice.SetObjectLock(GetType(String), 42, True, 0)

        Dim result = bob.SetObjectLock(GetType(String), 42, True, 0)

        Assert.Equal(1, result.LockedByUserId)
        Assert.InRange(result.LockedOn.Value, before, Date.Now)
        ' IsObjectLocked only queries the lock, and it agrees that Alice still holds it after
        ' Bob's failed attempt.
        Assert.Equal(1, bob.IsObjectLocked(GetType(String), 42, 0).LockedByUserId)
    End Sub

    <Fact>
    Public Sub AnUploadedAttachmentDownloadsWithTheSameBytes()
        Dim server As New BmsClientIo(TempFolder())
        ' The upper bound 200000 gives 200001 bytes. The fixed seed 7 makes the content the same
        ' on every run.
        Dim bytes(200000) As Byte
        Call New Random(7).NextBytes(bytes)
        Dim remote As New AttachmentFileInfo(Data.AttachmentType.Sale, 12, "quote.pdf")
        Dim upload As New FileTransferUpload(server, New MemoryStream(bytes), remote)
        upload.Start()
        ' The wait ends once State reaches Failed or any later value. SpinUntil gives up after 10
        ' seconds without throwing, so a timeout shows up as the state assert failing.
        SpinWait.SpinUntil(Function() upload.State >= FileTransferBase.FileTransferState.Failed, 10000)
        Dim local As New MemoryStream()
        ' The download is described only by the server-side name the upload produced, so it finds
        ' the file by that name alone.
        Dim download As New FileTransferDownload(server, local, New AttachmentFileInfo(remote.RemoteFileName))
        download.Start()
        SpinWait.SpinUntil(Function() download.State >= FileTransferBase.FileTransferState.Failed, 10000)

        Assert.Equal(FileTransferBase.FileTransferState.Completed, download.State)
        Assert.Equal(bytes, local.ToArray())
    End Sub

    <Fact>
    Public Sub ATbsptClientUpdateRoundTrips()
        Dim file = Path.Combine(TempFolder(), "tbspt.xml")
        ' Works on a copy in a temp folder, so saving updates never changes the shipped data file.
        IO.File.Copy(DataFile("tbspt.xml"), file)
        Dim client = New BmsClientTbspt(file).GetClient("TBSPT", 1, 0)
        client.TradingName = "Harbour Freight Logistics"
        Dim newClient As New Tbspt.Client With {.TradingName = "New Client Co"}

        ' Every step uses a new BmsClientTbspt on the same file. The rereads therefore see what
        ' was saved to disk, not state held in memory.
        Dim id = New BmsClientTbspt(file).UpdateClient("TBSPT", client, 0)
        Dim newId = New BmsClientTbspt(file).UpdateClient("TBSPT", newClient, 0)

        Dim reread As New BmsClientTbspt(file)
        Assert.Equal(1, id)
        Assert.Equal("Harbour Freight Logistics", reread.GetClient("TBSPT", 1, 0).TradingName)
        Assert.Equal("New Client Co", reread.GetClient("TBSPT", newId, 0).TradingName)
        ' The existing client keeps ID 1, and its 2 orders in the data file are untouched by
        ' updating the client.
        Assert.Equal(2, reread.GetOrders("TBSPT", 1, 0).Count)
    End Sub

    <Fact>
    Public Sub AnAbnSearchFindsItsBusiness()
        Dim abr As New BelnorexABR(DataFile("abr.xml"))

        ' The ABN is passed with its spaces. The ASIC number expected below is the ABN's last nine
        ' digits, 824 753 556, without spaces.
        Dim found = abr.SearchABNAsync("51 824 753 556").Result

        Assert.Equal("HARBOUR FREIGHT PTY LTD", Assert.Single(found).Name)
        found(0).GetExtendedInfo(abr)
        Assert.Equal("824753556", found(0).ExtendedInfo(0).ASICNumber)
    End Sub

    <Fact>
    Public Sub AChatMessageReachesTheOtherSignedInUser()
        Dim server = DataTestBase.StartAppServer()
        Dim alice As New BmsClient(server, 1, "alice", "Alice Able")
        Dim bob As New BmsClient(server, 2, "bob", "Bob Baker")
        Dim received As ChatMessageModel = Nothing
        ' The handler only records the message. The test then polls for it for up to 5 seconds.
        AddHandler bob.ChatMessageReceived, Sub(sender, m) received = m

        ' Wait blocks until the send has finished, so the polling starts only after the message
        ' has left Alice's client.
        alice.SendMessage(New ChatMessageModel With {.From = "alice", .ToUser = "bob", .Message = "Quote is ready", .Sent = Date.Now}).Wait()
        SpinWait.SpinUntil(Function() received IsNot Nothing, 5000)

        ' The ?. lets a message that never arrived fail this assert with Nothing, rather than
        ' throw a NullReferenceException.
        Assert.Equal("Quote is ready", received?.Message)
        Assert.Equal("alice", received.From)
    End Sub

End Class
