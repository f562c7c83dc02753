Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Xpo

Namespace Jobs

    ''' <summary>J50: BMS users picked in a note's e-mail dialog become its recipients.</summary>
    Public Class NoteMailUserTests
        Inherits JobTestBase

        <Fact>
        Public Sub APickedUserIsAddedByTheirEnsAddressOrElseTheirEmail()
            RunUi(Sub()
                      ' The note dialog is built for note 124, with its other three arguments set
                      ' to Nothing.
                      Using s = DataModule.CreateSession(), f As New frmNoteNotifyUser(s.GetObjectByKey(Of Note)(124), Nothing, Nothing, Nothing)
                          f.Show()
                          Dim users = FindControl(Of DevExpress.XtraEditors.LookUpEdit)(f, "luAddUser")
                          ' The user list loads in the background, so nothing is picked until the
                          ' lookup has a data source.
                          WaitFor(Function() users.Properties.DataSource IsNot Nothing)
                          ' The lookup's source is an XPView, so its rows are ViewRecord objects,
                          ' and a whole row is used as the value.
                          Dim rows = DirectCast(users.Properties.DataSource, XPView).Cast(Of ViewRecord).ToList
                          For Each name In {"Mary Manager", "Tom Tech"}
                              ' Each value set adds one recipient, so the list keeps the picking
                              ' order.
                              users.EditValue = rows.Single(Function(r) CStr(r("Fullname")) = name)
                          Next
                          Dim recipients = Member(Of List(Of EmailAddress))(f, "RecipientList")
                          ' The first user picked is added under their ENS address; the second has
                          ' no such address and is added under their e-mail.
                          Assert.Equal({"mary.ens@northside.example", "tom@northside.example"}, recipients.Select(Function(r) r.EmailAddress))
                          ' The display name is the user's full name.
                          Assert.Equal("Tom Tech", recipients(1).DisplayName)
                      End Using
                  End Sub)
        End Sub

    End Class

End Namespace
