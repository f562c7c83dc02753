' Shows the suburb picker modally and, only when the user confirms with OK, writes the suburb,
' state and post code back through the ByRef arguments and returns True.
Namespace xUtils
Public Class SuburbHelper

    Public Shared Function SelectSuburb(ByRef SuburbValue As Object, ByRef StateValue As Object, ByRef PostCodeValue As Object) As Boolean
        Using f As New frmSuburbSelector
            If f.ShowDialog() = DialogResult.OK Then
                SuburbValue = f.Suburb
                StateValue = f.State
                PostCodeValue = f.PostCode
                SelectSuburb = True
                Exit Function
            End If
        End Using
        Return False
    End Function
End Class
End Namespace
