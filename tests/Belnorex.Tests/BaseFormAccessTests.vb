#If BASE_FORM Then
Imports Belnorex.Data
Imports Belnorex.Security
Imports Belnorex.xUi

''' <summary>BaseForm's access check: a form guarded by a security item opens only for users it allows.</summary>
Public Class BaseFormAccessTests
    Inherits DataTestBase

    Private Class GuardedForm
        Inherits BaseForm
        Public Overrides Function GetFormSecurityItem() As SecurityItem
            Return SecuritySystem.Structure.Dealer.Access.Delete
        End Function
        Public Function Allowed() As Boolean
            Return IsAllowed()
        End Function
    End Class

    <Fact>
    Public Sub AFormOpensOnlyForUsersItsSecurityItemAllows()
        ' The check alone, on a form not yet built (building it runs the check and shows "No Access").
        Dim form = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(GuardedForm)), GuardedForm)
        DataModule.SignIn("sam")
        Assert.False(form.Allowed())
        DataModule.SignIn("admin")
        Assert.True(form.Allowed())
    End Sub
End Class
#End If
