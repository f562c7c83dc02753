' Builds and caches, per BaseObject type, the lookup-editor layout read from attributes by
' reflection: the ordered columns, the display and value member names, the property names those
' columns and members need, and the sort fields. The shared Get creates an instance under a lock
' on first request and returns the cached one afterwards, so each type is reflected once per
' process. The private constructor runs ProcessSortField and then ProcessColumns, which fill the
' collections exposed by the read-only properties. Callers receive those same collections, not
' copies, so every caller shares them.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports Belnorex.Data.Objects
Namespace xUtils
Public Class BaseObjectBindingInfo

    ''' <summary>
    ''' Keyed by the reflected type and shared by every caller; Get guards it with SyncLock.
    ''' </summary>
    Private Shared CacheResults As New Dictionary(Of Type, BaseObjectBindingInfo)
    Private fListType As Type
    Private fColumns As SortedDictionary(Of Integer, LookUpColumnInfo)
    Private fDisplayMember As String
    Private fProperties As List(Of String)
    Private fSortFields As List(Of SortProperty)
    Private fValueMember As String
    Public Shared Function [Get](Of T As BaseObject)() As BaseObjectBindingInfo
        Return [Get](GetType(T))
    End Function

    Public Shared Function [Get](DataType As Type) As BaseObjectBindingInfo
        SyncLock CacheResults
            ' The check and the add both happen inside the lock, so two threads asking for the
            ' same new type cannot both add it, which would make Dictionary.Add throw.
            If (Not (CacheResults.ContainsKey(DataType))) Then
                CacheResults.Add(DataType, New BaseObjectBindingInfo(DataType))
            End If

            Return CacheResults(DataType)
        End SyncLock
    End Function

    Private Function NewColumn(Field As OperandProperty, Caption As String, Optional Width As Integer = 200, Optional SortMode As ColumnSortOrder = ColumnSortOrder.None) As LookUpColumnInfo
        Return NewColumn(Field.PropertyName, Caption, Width, SortMode)
    End Function

    Private Function NewColumn(Field As String, Caption As String, Optional Width As Integer = 200, Optional SortMode As ColumnSortOrder = ColumnSortOrder.None) As LookUpColumnInfo
        ' A Width of 0 or less makes the column invisible through the Width > 0 argument, while
        ' the column still stays in the column set.
        Return New LookUpColumnInfo(Field, Caption, Width, FormatType.None, String.Empty, Width > 0, HorzAlignment.Near, SortMode, DefaultBoolean.[True])
    End Function

    Private Sub ProcessColumns()
        For Each Prop As Reflection.PropertyInfo In ListType.GetProperties()
            Dim Info As Attributes.Data.LookupColumnAttribute() = TryCast(Prop.GetCustomAttributes(GetType(Attributes.Data.LookupColumnAttribute), False), Attributes.Data.LookupColumnAttribute())
            If (Info IsNot Nothing) AndAlso (Info.Length > 0) Then
                ' Order is only the preferred key; on a clash the next free key is taken, so two
                ' properties with Order 2 land at keys 2 and 3 in the order reflection returns
                ' them.
                Dim ColIndex As Integer = Info(0).Order

                While Columns.ContainsKey(ColIndex)
                    ColIndex += 1
                End While

                Dim Field As String = Prop.Name

                ' CustomField lets the column bind to a field name other than the property's own
                ' name.
                If (Not (String.IsNullOrEmpty(Info(0).CustomField))) Then
                    Field = Info(0).CustomField
                End If

                ' Properties keeps each name once, even when the same property is a column, the
                ' display member and the key.
                If (Not (Properties.Contains(Field))) Then
                    Properties.Add(Field)
                End If

                Columns.Add(ColIndex, NewColumn(Field, Info(0).Caption, Info(0).Width, Info(0).SortMode))
            End If

            Dim Disp As Attributes.Data.LookupDisplay() = TryCast(Prop.GetCustomAttributes(GetType(Attributes.Data.LookupDisplay), False), Attributes.Data.LookupDisplay())
            If (Disp.Length > 0) Then
                fDisplayMember = Prop.Name

                If (Not (Properties.Contains(Prop.Name))) Then
                    Properties.Add(Prop.Name)
                End If
            End If

            Dim Keys As KeyAttribute() = TryCast(Prop.GetCustomAttributes(GetType(KeyAttribute), False), KeyAttribute())
            ' When several properties carry KeyAttribute, or several carry LookupDisplay, the last
            ' one reflected wins.
            If (Keys.Length > 0) Then
                fValueMember = Prop.Name

                If (Not (Properties.Contains(Prop.Name))) Then
                    Properties.Add(Prop.Name)
                End If
            End If
        Next

        ' Without a LookupDisplay property, the type's DefaultProperty is used and shown in a
        ' "Title" column at key 1, or the next free key after it.
        If String.IsNullOrEmpty(fDisplayMember) Then
            Dim def As ComponentModel.DefaultPropertyAttribute = ListType.GetCustomAttributes(GetType(ComponentModel.DefaultPropertyAttribute), False).FirstOrDefault()
            If (def IsNot Nothing) Then
                fDisplayMember = def.Name

                If (Not (Properties.Contains(fDisplayMember))) Then
                    Properties.Add(fDisplayMember)
                End If

                Dim TitleIndex As Integer = 1
                While Columns.ContainsKey(TitleIndex)
                    TitleIndex += 1
                End While

                ' The fallback title column uses the default width of 200 and no sort order.
                Columns.Add(TitleIndex, NewColumn(fDisplayMember, "Title"))
            End If
        End If
    End Sub

    Private Sub ProcessSortField()
        Dim Info As Attributes.Data.SortFieldAttribute() = TryCast(ListType.GetCustomAttributes(GetType(Attributes.Data.SortFieldAttribute), False), Attributes.Data.SortFieldAttribute())
        If (Info IsNot Nothing) AndAlso (Info.Length > 0) Then
            For Each Attrib In Info
                ' Each class-level SortFieldAttribute adds one SortProperty in the order returned;
                ' any value other than Descending maps to Ascending.
                SortFields.Add(New SortProperty(Attrib.FieldName, If((Attrib.SortOrder = SortDirection.Descending), SortingDirection.Descending, SortingDirection.Ascending)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keys give display order, because the SortedDictionary enumerates columns by ascending key.
    ''' </summary>
    Public ReadOnly Property Columns As SortedDictionary(Of Integer, LookUpColumnInfo)
        Get
            Return fColumns
        End Get
    End Property

    Public ReadOnly Property DisplayMember As String
        Get
            Return fDisplayMember
        End Get
    End Property

    Public ReadOnly Property ListType As Type
        Get
            Return fListType
        End Get
    End Property

    Public ReadOnly Property Properties As List(Of String)
        Get
            Return fProperties
        End Get
    End Property

    Public ReadOnly Property SortFields As List(Of SortProperty)
        Get
            Return fSortFields
        End Get
    End Property

    Public ReadOnly Property ValueMember As String
        Get
            Return fValueMember
        End Get
    End Property

    Private Sub New(ListType As Type)
        fListType = ListType
        fColumns = New SortedDictionary(Of Integer, LookUpColumnInfo)
        fProperties = New List(Of String)
        fSortFields = New List(Of SortProperty)
        ' Sort fields and columns touch separate collections, so running these two steps in either
        ' order gives the same result.
        ProcessSortField()
        ProcessColumns()
    End Sub
End Class
End Namespace
