Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>The program's settings (one record), with their defaults.</summary>
    Public Class Setting
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO creates and loads settings through this constructor, binding the object to the
        ''' session that tracks and saves it; defaults are applied in AfterConstruction, not here,
        ''' so loaded records keep their stored values.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fDefaultUserName As String
        Public Property DefaultUserName As String
            Get
                Return fDefaultUserName
            End Get
            Set(value As String)
                ' SetPropertyValue stores the value and raises the change notification, so the
                ' session sees the object as modified and writes the new value on the next save.
                SetPropertyValue(NameOf(DefaultUserName), fDefaultUserName, value)
            End Set
        End Property

        ''' <summary>
        ''' New records start at 10; the setter takes any integer, including zero or a negative
        ''' value.
        ''' </summary>
        Private fMaxFileSizeUploadMb As Integer
        Public Property MaxFileSizeUploadMb As Integer
            Get
                Return fMaxFileSizeUploadMb
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(MaxFileSizeUploadMb), fMaxFileSizeUploadMb, value)
            End Set
        End Property

        ''' <summary>
        ''' New records start at 20, twice the warning time of 10; nothing here keeps the warning
        ''' below the closure time when either is changed.
        ''' </summary>
        Private fFileInactivityClosureTime As Integer
        Public Property FileInactivityClosureTime As Integer
            Get
                Return fFileInactivityClosureTime
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(FileInactivityClosureTime), fFileInactivityClosureTime, value)
            End Set
        End Property

        Private fFileInactivityWarningTime As Integer
        Public Property FileInactivityWarningTime As Integer
            Get
                Return fFileInactivityWarningTime
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(FileInactivityWarningTime), fFileInactivityWarningTime, value)
            End Set
        End Property

        ''' <summary>
        ''' New records start at 3; like the other limits it is stored as entered, with no range
        ''' check.
        ''' </summary>
        Private fUrgentNoteRestrictionDailyLimit As Integer
        Public Property UrgentNoteRestrictionDailyLimit As Integer
            Get
                Return fUrgentNoteRestrictionDailyLimit
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(UrgentNoteRestrictionDailyLimit), fUrgentNoteRestrictionDailyLimit, value)
            End Set
        End Property

        ''' <summary>
        ''' Left empty or Nothing, MailFolder falls back to a Mail folder under the storage folder;
        ''' any other value is used as given, without checking that the folder exists.
        ''' </summary>
        Private fMailPickupDirectory As String
        Public Property MailPickupDirectory As String
            Get
                Return fMailPickupDirectory
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MailPickupDirectory), fMailPickupDirectory, value)
            End Set
        End Property

        Private fMailFromAddress As String
        Public Property MailFromAddress As String
            Get
                Return fMailFromAddress
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MailFromAddress), fMailFromAddress, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO calls AfterConstruction only for objects created in code, not for ones loaded from
        ''' the database, so these defaults reach new records (including the one GetInstance makes)
        ''' without overwriting stored settings; DefaultUserName and MailPickupDirectory are left
        ''' Nothing.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            MaxFileSizeUploadMb = 10
            FileInactivityClosureTime = 20
            FileInactivityWarningTime = 10
            UrgentNoteRestrictionDailyLimit = 3
            MailFromAddress = "bms@localhost"
        End Sub

        ''' <summary>The settings record, or unsaved defaults when there is none.</summary>
        Public Shared Function GetInstance(session As Session) As Setting
            ' FindObject with no criteria returns the first Setting the session finds, or Nothing
            ' when the table is empty; if several records exist, whichever comes back first is
            ' used. The fallback object carries the AfterConstruction defaults and stays unsaved
            ' until the caller saves or commits it, so each call on an empty table yields a fresh
            ' object.
            Return If(session.FindObject(Of Setting)(Nothing), New Setting(session))
        End Function

        ''' <summary>Where mail is dropped (the pickup folder); defaults to Mail in the storage folder.</summary>
        Public ReadOnly Property MailFolder As String
            Get
                ' Example: with MailPickupDirectory empty and StorageFolder S, the result is S
                ' joined with Mail by Path.Combine; with it set to D, the result is D unchanged.
                Return If(String.IsNullOrEmpty(MailPickupDirectory), IO.Path.Combine(DataModule.StorageFolder, "Mail"), MailPickupDirectory)
            End Get
        End Property

        ''' <summary>
        ''' Gives typed OperandProperty members for building criteria on Setting; Shadows hides the
        ''' base FieldsClass so Setting.Fields exposes these members along with the inherited ones.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly DefaultUserName As OperandProperty = P("DefaultUserName")
            Public ReadOnly MaxFileSizeUploadMb As OperandProperty = P("MaxFileSizeUploadMb")
            Public ReadOnly FileInactivityClosureTime As OperandProperty = P("FileInactivityClosureTime")
            Public ReadOnly FileInactivityWarningTime As OperandProperty = P("FileInactivityWarningTime")
            Public ReadOnly UrgentNoteRestrictionDailyLimit As OperandProperty = P("UrgentNoteRestrictionDailyLimit")
            Public ReadOnly MailPickupDirectory As OperandProperty = P("MailPickupDirectory")
            Public ReadOnly MailFromAddress As OperandProperty = P("MailFromAddress")
        End Class
        ''' <summary>
        ''' A shared root instance made with the parameterless constructor, unlike the nested
        ''' instances other FieldsClass types build with a path from GetNestedName.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
