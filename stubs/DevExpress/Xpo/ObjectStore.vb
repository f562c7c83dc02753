' Stand-in for the XPO data layer: one in-memory store for the process, read from and written to a plain XML data file.
Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Xpo

    ''' <summary>Opens the process's data file and hands out the default session.</summary>
    Public NotInheritable Class XpoDefault

        Private Shared fSession As Session

        Private Sub New()
        End Sub

        ''' <summary>Loads the data file; when it does not exist yet, the seed file is loaded instead and saved as the data file.</summary>
        Public Shared Sub OpenDataFile(dataFile As String, Optional seedFile As String = Nothing)
            ' The real XpoDefault reaches its data through a data layer and a connection provider.
            ' In this stub, every session instead works on the single ObjectStore.Instance, which
            ' is loaded whole from one XML file and written back whole by SaveDataFile.
            ObjectStore.Instance.Open(dataFile, seedFile)
        End Sub

        ''' <summary>Adds the records of another XML file of the same form to the store.</summary>
        Public Shared Sub LoadSeed(seedFile As String)
            ObjectStore.Instance.Import(XDocument.Load(seedFile))
        End Sub

        Public Shared Sub SaveDataFile()
            ObjectStore.Instance.Save()
        End Sub

        Public Shared ReadOnly Property DataFile As String
            Get
                Return ObjectStore.Instance.FilePath
            End Get
        End Property

        Public Shared ReadOnly Property Dictionary As XPDictionary
            Get
                Return XPDictionary.Default
            End Get
        End Property

        Public Shared Property Session As Session
            Get
                If fSession Is Nothing Then fSession = New Session()
                Return fSession
            End Get
            Set(value As Session)
                fSession = value
            End Set
        End Property
    End Class

    ''' <summary>Records by concrete class and key. A record maps member names to values; references hold the key of the referenced object.</summary>
    Friend NotInheritable Class ObjectStore

        Public Shared ReadOnly Instance As New ObjectStore()
        Public ReadOnly Lock As New Object()
        Private ReadOnly tables As New Dictionary(Of Type, Dictionary(Of Object, Dictionary(Of String, Object)))
        Private ReadOnly unknown As New List(Of XElement)
        Private ReadOnly counters As New Dictionary(Of Type, Long)
        Private ReadOnly links As New Dictionary(Of String, HashSet(Of Tuple(Of String, String)))
        Private Const LinkElement As String = "XpoAssociationLink"

        Public Property FilePath As String

        Public Sub Open(dataFile As String, seedFile As String)
            SyncLock Lock
                tables.Clear()
                links.Clear()
                unknown.Clear()
                counters.Clear()
                FilePath = dataFile
                If dataFile IsNot Nothing AndAlso File.Exists(dataFile) Then
                    Import(XDocument.Load(dataFile))
                ElseIf seedFile IsNot Nothing AndAlso File.Exists(seedFile) Then
                    Import(XDocument.Load(seedFile))
                    Save()
                End If
            End SyncLock
        End Sub

        Public Sub Import(doc As XDocument)
            SyncLock Lock
                Dim pending As New List(Of Tuple(Of XPClassInfo, Dictionary(Of String, Object)))
                For Each el In doc.Root.Elements()
                    If el.Name.LocalName = LinkElement Then
                        LinkSet(CStr(el.Attribute("Name"))).Add(Tuple.Create(CStr(el.Attribute("A")), CStr(el.Attribute("B"))))
                        Continue For
                    End If
                    Dim ci = XPDictionary.Default.QueryClassInfo(el.Name.LocalName)
                    If ci Is Nothing OrElse ci.KeyProperty Is Nothing Then
                        unknown.Add(el)
                        Continue For
                    End If
                    Dim record As New Dictionary(Of String, Object)
                    Dim texts As New Dictionary(Of String, String)
                    For Each a In el.Attributes()
                        texts(a.Name.LocalName) = a.Value
                    Next
                    For Each c In el.Elements()
                        texts(c.Name.LocalName) = c.Value
                    Next
                    For Each pair In texts
                        Dim m = ci.FindMember(pair.Key)
                        If m Is Nothing OrElse Not m.IsPersistent Then Continue For
                        record(m.Name) = FromText(pair.Value, m.StorageType)
                    Next
                    pending.Add(Tuple.Create(ci, record))
                Next
                For Each p In pending
                    Dim ci = p.Item1, record = p.Item2
                    Dim key As Object = Nothing
                    record.TryGetValue(ci.KeyProperty.Name, key)
                    If key Is Nothing OrElse (ci.KeyProperty.IsAutoGenerate AndAlso IsEmptyKey(key)) Then
                        key = NewKey(ci)
                        record(ci.KeyProperty.Name) = key
                    End If
                    NoteKey(ci, key)
                    Table(ci.ClassType)(key) = record
                Next
            End SyncLock
        End Sub

        Public Sub Save()
            If FilePath Is Nothing Then Return
            SyncLock Lock
                Dim root As New XElement("Store")
                For Each pair In tables
                    Dim ci = XPDictionary.Default.GetClassInfo(pair.Key)
                    For Each record In pair.Value.Values
                        Dim el As New XElement(ci.FullName)
                        For Each m In ci.Members
                            Dim v As Object = Nothing
                            If m.IsPersistent AndAlso record.TryGetValue(m.Name, v) AndAlso v IsNot Nothing Then el.SetAttributeValue(m.Name, ToText(v))
                        Next
                        root.Add(el)
                    Next
                Next
                For Each el In unknown
                    root.Add(el)
                Next
                For Each pair In links
                    For Each l In pair.Value
                        root.Add(New XElement(LinkElement, New XAttribute("Name", pair.Key), New XAttribute("A", l.Item1), New XAttribute("B", l.Item2)))
                    Next
                Next
                Dim dir = Path.GetDirectoryName(Path.GetFullPath(FilePath))
                If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                Dim temp = FilePath & ".tmp"
                Call New XDocument(root).Save(temp)
                If File.Exists(FilePath) Then File.Delete(FilePath)
                File.Move(temp, FilePath)
            End SyncLock
        End Sub

        Private Function Table(t As Type) As Dictionary(Of Object, Dictionary(Of String, Object))
            Dim result As Dictionary(Of Object, Dictionary(Of String, Object)) = Nothing
            If Not tables.TryGetValue(t, result) Then
                result = New Dictionary(Of Object, Dictionary(Of String, Object))
                tables(t) = result
            End If
            Return result
        End Function

        Private Shared Function IsEmptyKey(key As Object) As Boolean
            If TypeOf key Is Guid Then Return CType(key, Guid) = Guid.Empty
            Return Convert.ToInt64(key) <= 0
        End Function

        Private Sub NoteKey(ci As XPClassInfo, key As Object)
            If TypeOf key Is Guid OrElse Not ci.KeyProperty.IsAutoGenerate Then Return
            Dim root = ci.KeyRoot
            Dim n = Convert.ToInt64(key)
            Dim last As Long
            counters.TryGetValue(root, last)
            If n > last Then counters(root) = n
        End Sub

        ''' <summary>The next key of a class with an auto-generated key: integers in order, shared by the classes that inherit the key.</summary>
        Public Function NewKey(ci As XPClassInfo) As Object
            SyncLock Lock
                Dim t = ci.KeyProperty.StorageType
                If t Is GetType(Guid) Then Return Guid.NewGuid()
                Dim root = ci.KeyRoot
                Dim last As Long
                counters.TryGetValue(root, last)
                last += 1
                counters(root) = last
                Return Convert.ChangeType(last, t, CultureInfo.InvariantCulture)
            End SyncLock
        End Function

        Public Shared Function NormalizeKey(ci As XPClassInfo, key As Object) As Object
            If key Is Nothing OrElse ci.KeyProperty Is Nothing Then Return key
            Dim t = ci.KeyProperty.StorageType
            If t.IsInstanceOfType(key) Then Return key
            If TypeOf key Is PersistentBase Then Return NormalizeKey(ci, DirectCast(key, PersistentBase).ClassInfo.GetId(key))
            If t Is GetType(Guid) Then Return New Guid(key.ToString())
            If TypeOf key Is String AndAlso t IsNot GetType(String) Then Return FromText(CStr(key), t)
            Return Convert.ChangeType(key, t, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Records of the class and its descendants, as (concrete class, record) pairs.</summary>
        Public Function Records(ci As XPClassInfo) As List(Of KeyValuePair(Of Type, Dictionary(Of String, Object)))
            Dim result As New List(Of KeyValuePair(Of Type, Dictionary(Of String, Object)))
            SyncLock Lock
                For Each pair In tables
                    If ci.ClassType.IsAssignableFrom(pair.Key) Then
                        For Each r In pair.Value.Values
                            result.Add(New KeyValuePair(Of Type, Dictionary(Of String, Object))(pair.Key, New Dictionary(Of String, Object)(r)))
                        Next
                    End If
                Next
            End SyncLock
            Return result
        End Function

        Public Function Find(ci As XPClassInfo, key As Object, ByRef concreteType As Type) As Dictionary(Of String, Object)
            SyncLock Lock
                For Each pair In tables
                    If ci.ClassType.IsAssignableFrom(pair.Key) Then
                        Dim r As Dictionary(Of String, Object) = Nothing
                        If pair.Value.TryGetValue(key, r) Then
                            concreteType = pair.Key
                            Return New Dictionary(Of String, Object)(r)
                        End If
                    End If
                Next
            End SyncLock
            Return Nothing
        End Function

        Public Sub Write(concreteType As Type, key As Object, record As Dictionary(Of String, Object))
            SyncLock Lock
                Table(concreteType)(key) = record
                NoteKey(XPDictionary.Default.GetClassInfo(concreteType), key)
            End SyncLock
        End Sub

        Public Sub Remove(concreteType As Type, key As Object)
            SyncLock Lock
                Table(concreteType).Remove(key)
            End SyncLock
        End Sub

        Private Function LinkSet(association As String) As HashSet(Of Tuple(Of String, String))
            Dim result As HashSet(Of Tuple(Of String, String)) = Nothing
            If Not links.TryGetValue(association, result) Then
                result = New HashSet(Of Tuple(Of String, String))
                links(association) = result
            End If
            Return result
        End Function

        ''' <summary>Keys linked to the owner key in a many-to-many association (ownerIsA: the owner is on side A).</summary>
        Public Function LinkedKeys(association As String, ownerIsA As Boolean, ownerKey As String) As List(Of String)
            SyncLock Lock
                Return LinkSet(association).Where(Function(l) If(ownerIsA, l.Item1, l.Item2) = ownerKey).Select(Function(l) If(ownerIsA, l.Item2, l.Item1)).ToList()
            End SyncLock
        End Function

        Public Sub SetLinks(association As String, ownerIsA As Boolean, ownerKey As String, otherKeys As IEnumerable(Of String))
            SyncLock Lock
                Dim setOf = LinkSet(association)
                setOf.RemoveWhere(Function(l) If(ownerIsA, l.Item1, l.Item2) = ownerKey)
                For Each k In otherKeys
                    setOf.Add(If(ownerIsA, Tuple.Create(ownerKey, k), Tuple.Create(k, ownerKey)))
                Next
            End SyncLock
        End Sub

        Public Shared Function ToText(v As Object) As String
            Select Case True
                Case TypeOf v Is Date : Return CDate(v).ToString("o", CultureInfo.InvariantCulture)
                Case TypeOf v Is Boolean : Return If(CBool(v), "true", "false")
                Case TypeOf v Is Byte() : Return Convert.ToBase64String(DirectCast(v, Byte()))
                Case TypeOf v Is Double : Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                Case TypeOf v Is Single : Return CSng(v).ToString("R", CultureInfo.InvariantCulture)
                Case TypeOf v Is TimeSpan : Return CType(v, TimeSpan).ToString("c")
                Case TypeOf v Is System.Drawing.Color : Return CType(v, System.Drawing.Color).ToArgb().ToString(CultureInfo.InvariantCulture)
                Case TypeOf v Is System.Drawing.Image
                    Using ms As New MemoryStream()
                        DirectCast(v, System.Drawing.Image).Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                        Return Convert.ToBase64String(ms.ToArray())
                    End Using
                Case TypeOf v Is IFormattable : Return DirectCast(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
                Case Else : Return v.ToString()
            End Select
        End Function

        Public Shared Function FromText(s As String, t As Type) As Object
            If s Is Nothing Then Return Nothing
            t = If(Nullable.GetUnderlyingType(t), t)
            Select Case True
                Case t Is GetType(String) : Return s
                Case t.IsEnum
                    Dim n As Long
                    If Long.TryParse(s, n) Then Return [Enum].ToObject(t, n)
                    Return [Enum].Parse(t, s, True)
                Case t Is GetType(Date) : Return Date.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
                Case t Is GetType(Boolean) : Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
                Case t Is GetType(Guid) : Return New Guid(s)
                Case t Is GetType(Byte()) : Return Convert.FromBase64String(s)
                Case t Is GetType(TimeSpan) : Return TimeSpan.Parse(s, CultureInfo.InvariantCulture)
                Case t Is GetType(System.Drawing.Color) : Return System.Drawing.Color.FromArgb(Integer.Parse(s, CultureInfo.InvariantCulture))
                Case GetType(System.Drawing.Image).IsAssignableFrom(t) : Return System.Drawing.Image.FromStream(New MemoryStream(Convert.FromBase64String(s)))
                Case t Is GetType(DateTimeOffset) : Return DateTimeOffset.Parse(s, CultureInfo.InvariantCulture)
                Case GetType(IConvertible).IsAssignableFrom(t) : Return Convert.ChangeType(s, t, CultureInfo.InvariantCulture)
                Case Else : Return s
            End Select
        End Function

    End Class

End Namespace
