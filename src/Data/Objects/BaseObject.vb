Imports System.ComponentModel
Imports DevExpress.Xpo
Imports Belnorex.Communication
Imports Belnorex.Data

Namespace Data.Objects

    ''' <summary>
    ''' Base of every persistent record: new/modified state, validation rules, record lock and
    ''' read-only reasons, save with commit.
    ''' </summary>
    <NonPersistent>
    Public MustInherit Class BaseObject
        Inherits XPCustomObject
        Implements DevExpress.XtraEditors.DXErrorProvider.IDXDataErrorInfo

        Public Event Saved(obj As BaseObject)
        Public Event ModifiedStateChanged()

        Private fIsModified As Boolean
        Private fLockedBy As User
        Private fLockedOn As Date?
        Private fLockChecked As Boolean
        ' Made on the first change: a new record's AfterConstruction changes it before the field
        ' initialisers of this class run.
        Private fChangedFields As HashSet(Of String)

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        <Browsable(False)>
        Public ReadOnly Property ISession As IBelnorexSession
            Get
                Return TryCast(Session, IBelnorexSession)
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsNew As Boolean
            Get
                Return Session.IsNewObject(Me)
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsModified As Boolean
            Get
                Return fIsModified OrElse IsNew
            End Get
        End Property

        <Browsable(False)>
        Public Overridable ReadOnly Property GetID As Integer
            Get
                Return 0
            End Get
        End Property

        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            If IsLoading Then Return
            TryCast(Session, ISessionActivity)?.NotifyModified()
            If propertyName IsNot Nothing Then
                If fChangedFields Is Nothing Then fChangedFields = New HashSet(Of String)
                fChangedFields.Add(propertyName)
            End If
            If Not fIsModified Then
                fIsModified = True
                RaiseEvent ModifiedStateChanged()
            End If
        End Sub

        ''' <summary>A record read (again) from its store holds no changes.</summary>
        Protected Overrides Sub OnLoaded()
            MyBase.OnLoaded()
            fIsModified = False
            fChangedFields = Nothing
        End Sub

#Region "Validation"
        ''' <summary>Adds one message per broken rule of the record.</summary>
        Protected Overridable Sub Validate(errors As List(Of String))
        End Sub

        <Browsable(False)>
        Public ReadOnly Property Errors As List(Of String)
            Get
                Dim l As New List(Of String)
                Validate(l)
                Return l
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property HasErrors As Boolean
            Get
                Return Errors.Count > 0
            End Get
        End Property

        ''' <summary>Fills a DXErrorProvider.ErrorInfo with the broken rules.</summary>
        Public Sub GetError(info As Object)
            Dim e = Errors
            If e.Count = 0 Then Return
            info.ErrorText = String.Join(Environment.NewLine, e)
        End Sub

        Private Sub GetObjectError(info As DevExpress.XtraEditors.DXErrorProvider.ErrorInfo) Implements DevExpress.XtraEditors.DXErrorProvider.IDXDataErrorInfo.GetError
            GetError(info)
        End Sub

        ''' <summary>The broken rules whose message names the property in words (TradingName: "trading name").</summary>
        Private Sub GetPropertyError(propertyName As String, info As DevExpress.XtraEditors.DXErrorProvider.ErrorInfo) Implements DevExpress.XtraEditors.DXErrorProvider.IDXDataErrorInfo.GetPropertyError
            Dim words = "\b" & Text.RegularExpressions.Regex.Replace(propertyName, "(?<=[a-z0-9])(?=[A-Z])", " ") & "\b"
            Dim e = Errors.Where(Function(m) Text.RegularExpressions.Regex.IsMatch(m, words, Text.RegularExpressions.RegexOptions.IgnoreCase)).ToList
            If e.Count > 0 Then info.ErrorText = String.Join(Environment.NewLine, e)
        End Sub
#End Region

#Region "Read only and lock"
        ''' <summary>Reasons the record may not be edited; none means it is editable.</summary>
        <Browsable(False)>
        Public Overridable ReadOnly Property ReadOnlyReason As List(Of String)
            Get
                Dim l As New List(Of String)
                If IsLocked Then l.Add(String.Format("Record is locked by {0} since {1:ddd d/M/yy h:mm tt}", LockedBy.Fullname, LockedOn))
                Return l
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsReadOnly As Boolean
            Get
                Return ReadOnlyReason.Count > 0
            End Get
        End Property

        ''' <summary>The user holding the record lock (possibly the current user).</summary>
        <Browsable(False)>
        Public ReadOnly Property LockedBy As User
            Get
                If Not fLockChecked AndAlso Not IsNew Then UpdateLockFromDb()
                Return fLockedBy
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property LockedOn As Date?
            Get
                Return fLockedOn
            End Get
        End Property

        ''' <summary>True when another user than the session's holds the lock.</summary>
        <Browsable(False)>
        Public ReadOnly Property IsLocked As Boolean
            Get
                Dim u = LockedBy
                Return u IsNot Nothing AndAlso (ISession Is Nothing OrElse u.ID <> ISession.UserId)
            End Get
        End Property

        Public Sub UpdateLockFromDb(user As User, lockedOn As Object)
            fLockChecked = True
            fLockedBy = user
            fLockedOn = If(user Is Nothing OrElse lockedOn Is Nothing, CType(Nothing, Date?), CDate(lockedOn))
        End Sub

        ''' <summary>Asks the application server who holds the lock on this record.</summary>
        Public Sub UpdateLockFromDb()
            fLockChecked = True
            Dim client = CommunicationModule.CurrentBmsClient
            If client Is Nothing Then Return
            Dim r = client.IsObjectLocked(Me.GetType(), GetID, 0)
            If r IsNot Nothing AndAlso r.LockedByUserId > 0 Then
                UpdateLockFromDb(Session.GetObjectByKey(Of User)(r.LockedByUserId), r.LockedOn)
            Else
                UpdateLockFromDb(Nothing, Nothing)
            End If
        End Sub
#End Region

        Public Overrides Sub Save()
            MyBase.Save()
        End Sub

        ''' <summary>
        ''' Saves the record; commitChanges commits the session. A record with broken rules or locked
        ''' by another user throws instead, unless the matching skip flag is set.
        ''' </summary>
        Public Overloads Sub Save(commitChanges As Boolean, skipValidation As Boolean, skipLockCheck As Boolean)
            If Not skipLockCheck AndAlso IsLocked Then Throw New InvalidOperationException(ReadOnlyReason(0))
            If Not skipValidation AndAlso HasErrors Then Throw New InvalidOperationException(String.Join(Environment.NewLine, Errors))
            MyBase.Save()
            If commitChanges AndAlso TypeOf Session Is UnitOfWork Then DirectCast(Session, UnitOfWork).CommitChanges()
        End Sub

        ''' <summary>
        ''' A record written to the store gets an Audit row: its type as LinkTable and, in Value, its
        ''' ID and the persistent fields changed since it was read or last saved.
        ''' </summary>
        Protected Overrides Sub OnSaved()
            MyBase.OnSaved()
            If fChangedFields IsNot Nothing AndAlso Not TypeOf Me Is Audit AndAlso Not TypeOf Session Is NestedUnitOfWork Then
                Dim fields = fChangedFields.Select(Function(n) ClassInfo.FindMember(n)).Where(Function(m) m IsNot Nothing AndAlso m.IsPersistent).ToList
                If fields.Count > 0 Then SessionCore.Audit("Saved", Nothing, Me.GetType.Name, New XElement("Audit", New XElement("ID", GetID), fields.Select(Function(m) New XElement(m.Name, m.GetValue(Me)))).ToString)
            End If
            fChangedFields = Nothing
            OnCommitted()
        End Sub

        ''' <summary>Called once the record has been written by its session.</summary>
        Private Sub OnCommitted()
            Dim wasModified = fIsModified
            fIsModified = False
            RaiseEvent Saved(Me)
            If wasModified Then RaiseEvent ModifiedStateChanged()
        End Sub

        ''' <summary>Deletes the record; commitChanges commits the session.</summary>
        Public Overloads Sub Delete(commitChanges As Boolean)
            Delete()
            If commitChanges AndAlso TypeOf Session Is UnitOfWork Then DirectCast(Session, UnitOfWork).CommitChanges()
        End Sub

        ''' <summary>The association collection of a property, made once and kept.</summary>
        Protected Function GetAssociation(Of T)(propertyName As String) As BelnorexAssociationCollection(Of T)
            Dim c As Object = Nothing
            If Not fAssociations.TryGetValue(propertyName, c) Then
                c = New BelnorexAssociationCollection(Of T)(Session, Me, propertyName)
                fAssociations(propertyName) = c
            End If
            Return c
        End Function
        Private ReadOnly fAssociations As New Dictionary(Of String, Object)

        Public Overridable Function GetAttachmentType() As AttachmentType
            Return AttachmentType.NotSupported
        End Function

        ''' <summary>Audit rows recorded for a record type; each row's XML fields become columns.</summary>
        Public Shared Function GetAuditTrail(session As Object, type As Type) As DataTable
            Dim s As Session = If(TypeOf session Is IBelnorexSession, DirectCast(session, IBelnorexSession).This, session)
            Dim table As New DataTable("Audit")
            For Each a In New XPCollection(Of Audit)(s, Audit.Fields.LinkTable = type.Name)
                Dim values As New Dictionary(Of String, String)
                values("AuditEvent") = a.AuditEvent
                values("Comment") = a.Comment
                Try
                    If Not String.IsNullOrEmpty(a.Value) Then
                        For Each el In XElement.Parse(a.Value).Elements
                            values(el.Name.LocalName) = el.Value
                        Next
                    End If
                Catch ex As Exception
                End Try
                For Each k In values.Keys
                    If Not table.Columns.Contains(k) Then table.Columns.Add(k, If(k = "ExportedOn", GetType(Date), If(k = "RowsExported", GetType(Integer), GetType(String))))
                Next
                Dim row = table.NewRow()
                For Each kv In values
                    If kv.Value IsNot Nothing Then row(kv.Key) = kv.Value
                Next
                If table.Columns.Contains("ExportedOn") AndAlso row.IsNull("ExportedOn") Then row("ExportedOn") = a.CreatedOn
                table.Rows.Add(row)
            Next
            Return table
        End Function

        Public Shadows Class FieldsClass
            Inherits PersistentBase.PersistentBaseFieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Protected Function P(name As String) As DevExpress.Data.Filtering.OperandProperty
                Return New DevExpress.Data.Filtering.OperandProperty(GetNestedName(name))
            End Function
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
