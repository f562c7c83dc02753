Namespace xUi
    ''' <summary>An item of a list of choices: the title shown and the value it stands for.</summary>
    Public Class EnumListItem
        Public Property Title As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(title As String, Optional value As Object = Nothing)
            Me.Title = title
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Class

    ''' <summary>A choice of enum <typeparamref name="T"/>, built from the chosen value.</summary>
    Public Class EnumListItem(Of T)
        Inherits EnumListItem

        Public Sub New(value As Object)
            MyBase.New("", If(TypeOf value Is String AndAlso GetType(T).IsEnum, [Enum].Parse(GetType(T), CStr(value)), value))
            Title = If(Me.Value Is Nothing, "", Helpers.EnumHelper.GetEnumList(GetType(T)).Where(Function(i) Equals(i.Value, Me.Value)).Select(Function(i) i.Title).DefaultIfEmpty(Me.Value.ToString).First)
        End Sub

        Public ReadOnly Property EnumValue As T
            Get
                Return CType(Value, T)
            End Get
        End Property
    End Class
End Namespace
