Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>The routes of the program's form handler, each with the seed data in a fresh data file.</summary>
Public Class FormHandlerTests
    Inherits JobTestBase

    ''' <summary>A form any test can open by type.</summary>
    Public Class PlainForm
        Inherits Form
    End Class

    ''' <summary>
    ''' Loaded pumps messages for up to 10 seconds until the form has its record. It assumes that
    ''' every form passed to it implements IDetailForm.
    ''' </summary>
    Private Shared Function Loaded(f As Form) As BaseObject
        Dim detail = DirectCast(f, IDetailForm)
        WaitFor(Function() detail.DetailItem IsNot Nothing)
        Return detail.DetailItem
    End Function

    <Fact>
    Public Sub ADetailFormOpensByIdForItsRecordType()
        RunSta(Sub()
                ' The handler picks the form class from the record type alone; for Entity that
                ' form is frmClient.
                Dim f = Handler.OpenDetailForm(Of Entity)(44)
                Assert.Equal("frmClient", f.GetType.Name)
                Assert.Equal(GetType(Entity), DirectCast(f, IDetailForm).DetailItemType())
                Assert.Equal(44, DirectCast(f, BaseDetailForm).DetailKey)
                CloseAll()
            End Sub)
    End Sub

    <Fact>
    Public Sub ADetailFormOpensOnARecordItIsHandedAndIsBroughtForwardWhenOpenedAgain()
        RunSta(Sub()
                Using s = DataModule.CreateSession()
                    Dim client = s.GetObjectByKey(Of Entity)(43)
                    Dim f = Handler.OpenDetailForm(client)
                    ' Same, not Equal: the form keeps the very object it was handed instead of
                    ' loading its own copy.
                    Assert.Same(client, Loaded(f))
                    ' Opening by the same id finds the form that was opened from the object, so
                    ' the two overloads match records by key.
                    Assert.Same(f, Handler.OpenDetailForm(Of Entity)(43))
                    Assert.Single(Handler.OpenForms.OfType(Of IDetailForm))
                    CloseAll()
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ANestedFormCommitsIntoItsParentOrRollsBack()
        RunSta(Sub()
                   Dim parent As New BaseForm
                   ' The plan comes from the parent's session, so it is the parent's copy that
                   ' should receive the child's commit.
                   Dim plan = parent.Session.GetObjectByKey(Of CallPlan)(96)
                   Dim child = DirectCast(Handler.OpenNestedDetailForm(plan, parent), BaseDetailForm)
                   Dim nested = DirectCast(Loaded(child), CallPlan)
                   ' The child edits its own copy of the record, not the parent's object.
                   Assert.NotSame(plan, nested)
                   nested.ProductDescription = "Saved in the child"
                   Assert.True(child.Save())
                   ' Save pushes the change into the parent's object.
                   Assert.Equal("Saved in the child", plan.ProductDescription)

                   nested.ProductDescription = "Dropped"
                   child.Cancel()
                   ' Cancel throws away the child's later edit, so the parent keeps the value it
                   ' was given by Save.
                   Assert.Equal("Saved in the child", plan.ProductDescription)
                   ' The child stays listed among the parent's child forms after Cancel.
                   Assert.Contains(child, parent.ChildForms)
                   CloseAll()
                   ' The parent was built directly rather than opened through the handler, so it
                   ' is disposed here after CloseAll.
                   parent.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub ASingleInstanceFormIsActivatedInsteadOfOpenedTwice()
        RunSta(Sub()
                   ' Passing True asks for a single instance, so the second call returns the first
                   ' form instead of creating another.
                   Dim first = Handler.OpenForm(Of PlainForm)(True)
                   Dim second = Handler.OpenForm(Of PlainForm)(True)
                   Assert.Same(first, second)
                   Assert.Single(Handler.OpenForms.OfType(Of PlainForm))
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AMonitorOpensByRecordTypeOnce()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   ' The second call opens nothing new; Single below fails if a second monitor
                   ' exists.
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   ' The monitor reports the record type it was opened for.
                   Assert.Equal(GetType(Sale), monitor.MonitorType())
                   CloseAll()
               End Sub)
    End Sub

End Class
