Namespace Actions
    ''' <summary>
    ''' Something a form does as it opens (select a tab, preset a new record, open one record ...);
    ''' Data carries what the action needs.
    ''' </summary>
    Public Class BaseAction
        Public Property Data As Object
    End Class
End Namespace
