Namespace Security
    ''' <summary>A permission with a choice of levels instead of allow/deny; a role stores the chosen level's Id.</summary>
    Public Class SecurityItemCustom
        Inherits SecurityItem

        Public Sub New(codeKey As String, title As String, description As String, ParamArray values As SecurityItemCustomValue())
            MyBase.New(codeKey, title, description)
            Me.Values = values.ToList
        End Sub

        Public ReadOnly Property Values As List(Of SecurityItemCustomValue)

        ''' <summary>The level the signed-in user's roles give, or Nothing for none.</summary>
        Public ReadOnly Property Value As SecurityItemCustomValue
            Get
                Dim id = SecuritySystem.GetValue(Me, Data.DataModule.CurrentUserId)
                Return Values.FirstOrDefault(Function(v) v.Id = id)
            End Get
        End Property
    End Class

    Public Class SecurityItemCustomValue
        Public Sub New(id As Integer, title As String, Optional description As String = "")
            Me.Id = id
            Me.Title = title
            Me.Description = description
        End Sub
        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Title As String
        Public ReadOnly Property Description As String
    End Class
End Namespace
