Namespace Security
    ''' <summary>
    ''' A permission holding a date (e.g. the earliest date a user may change): roles store it as
    ''' whole days after 1 January 2010, -1 for none. It is allowed when a date is set.
    ''' </summary>
    Public Class SecurityItemDateValue
        Inherits SecurityItem

        Public Shared ReadOnly BaseDate As New Date(2010, 1, 1)

        Public Sub New(codeKey As String, title As String, Optional description As String = "")
            MyBase.New(codeKey, title, description)
        End Sub

        ''' <summary>The date the signed-in user's roles give, or Nothing.</summary>
        Public ReadOnly Property Value As Date?
            Get
                Return ToDate(SecuritySystem.GetValue(Me, Data.DataModule.CurrentUserId))
            End Get
        End Property

        Public Shared Function ToDate(days As Integer) As Date?
            If days < 0 Then Return Nothing
            Return BaseDate.AddDays(days)
        End Function
    End Class
End Namespace
