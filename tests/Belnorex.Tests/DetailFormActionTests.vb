Imports Belnorex.Actions
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>What a detail form reads from its open actions, and the access check every form makes.</summary>
Public Class DetailFormActionTests
    Inherits DataTestBase

    ''' <summary>
    ''' Sale form that exposes the base form's non-public loading step and its access check.
    ''' </summary>
    Private Class SaleForm
        Inherits BaseDetailForm
        Public Sub New(id As Object, actions As FormActionCollection)
            MyBase.New(id, actions)
        End Sub
        Public Overrides Function DetailItemType() As Type
            Return GetType(Sale)
        End Function
        Public Function Load() As BaseObject
            ' LoadObject is non-public on BaseDetailForm, so it is reached by reflection with the
            ' Instance and NonPublic flags; Invoke returns Object, which is cast back to
            ' BaseObject.
            Return DirectCast(GetType(BaseDetailForm).GetMethod("LoadObject", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Nothing), BaseObject)
        End Function
        Public Function Allowed() As Boolean
            Return IsAllowed()
        End Function
    End Class

    <Fact>
    Public Sub ANewRecordGetsTheClientOfActionNewWithClient()
        Dim clientId As Integer
        ' The client ID is read in a session that is closed before the form is built on the STA
        ' thread.
        Using s = DataModule.CreateSession()
            clientId = s.FindObject(Of Entity)(Nothing).ID
        End Using
        Dim sale As Sale = Nothing
        RunSta(Sub()
                   Using f As New SaleForm(Nothing, New FormActionCollection(New ActionNewWithClient(clientId)))
                       ' The loaded sale is carried out of the thread's lambda and checked after
                       ' RunSta returns.
                       sale = DirectCast(f.Load(), Sale)
                   End Using
               End Sub)
        Assert.True(sale.IsNew)
        Assert.Equal(clientId, sale.Client.ID)
    End Sub

    <Fact>
    Public Sub AFormIsAllowedOnlyWithViewAccessToItsRecords()
        ' The check alone, on a form not yet built (building it runs the check and shows "No Access").
        Dim form = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(SaleForm)), SaleForm)
        ' IsAllowed reads the user signed in at the time of each call: the same uninitialised form
        ' is refused for one user and allowed for another.
        DataModule.SignIn("tom")
        Assert.False(form.Allowed())
        DataModule.SignIn("sam")
        Assert.True(form.Allowed())
    End Sub
End Class
