Imports System.Reflection
Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

''' <summary>Jobs J43-J48: materials, parts, purchase orders, actions, expenses and custom values, through the program's own forms.</summary>
Public Class Issue13Tests
    Inherits DataTestBase

    Private ReadOnly Handler As New FormHandler

    Public Sub New()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(condition(), "timed out")
    End Sub

    Private Shared Function Member(o As Object, name As String) As Object
        Dim t = o.GetType
        Do While t IsNot Nothing
            Dim p = t.GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(o.GetType.Name, name)
    End Function

    ''' <summary>Answers the next message box with the given button and returns its text.</summary>
    Private Shared Sub Answer(result As DialogResult, Optional seen As List(Of String) = Nothing)
        WhenShown(Of XtraMessageBoxForm)(Sub(f)
                                             seen?.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                             f.DialogResult = result
                                         End Sub)
    End Sub

    ''' <summary>Types text into an editor's box and presses Enter, as a user does.</summary>
    Private Shared Sub TypeAndEnter(edit As Control, text As String)
        edit.Controls.OfType(Of TextBox).First().Text = text
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(edit, {New KeyEventArgs(Keys.Enter)})
    End Sub

    Private Function OpenJob() As BaseDetailForm
        Dim f = DirectCast(Handler.OpenDetailForm(Of Job)(116), BaseDetailForm)
        WaitFor(Function() DirectCast(f, IDetailForm).DetailItem IsNot Nothing)
        Return f
    End Function

    Private Sub CloseAll()
        Dim until = Date.Now.AddSeconds(0.5)
        Do While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        For Each f In Handler.OpenForms.ToList
            If TypeOf f Is IDetailForm Then DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
            f.Close()
            f.Dispose()
        Next
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub J43_AddAPartByCodeToAJobsMaterials()
        RunSta(Sub()
                   Dim f = OpenJob()
                   Dim grid = FindControl(Of BelnorexGridMaterial)(f, "BelnorexGridMaterial")
                   Dim view = DirectCast(Member(grid, "grdvMaterial"), ColumnView)
                   Assert.Equal(1, view.DataRowCount)
                   DirectCast(Member(grid, "btnAdd"), DevExpress.XtraBars.BarButtonItem).Down = True
                   Dim partEdit = FindControl(Of PartEdit)(grid, "btnePart")
                   Dim seen As New List(Of String)
                   Answer(DialogResult.OK, seen)
                   TypeAndEnter(partEdit, "CAB")
                   Dim part = DirectCast(partEdit.EditValue, Part)
                   Assert.Equal("CAB-CAT6", part.Code)
                   Assert.Contains(seen, Function(s) s.Contains("Orders after 2pm"))
                   FindControl(Of TextEdit)(grid, "txtQuantity").EditValue = 3D
                   FindControl(Of SimpleButton)(grid, "btnSave").PerformClick()
                   Assert.Equal(2, view.DataRowCount)
                   Dim added = grid.MaterialCollection.Single(Function(m) m.Part IsNot Nothing AndAlso m.Part.Code = "CAB-CAT6")
                   Assert.Equal(36D, added.TotalSellPrice)
                   CloseAll()
               End Sub)
    End Sub

End Class
