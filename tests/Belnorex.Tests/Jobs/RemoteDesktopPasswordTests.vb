Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>J70: Tools > Pricing Tool Remote Desktop asks for the server's password and hands it to the RDP client.</summary>
    Public Class RemoteDesktopPasswordTests
        Inherits JobTestBase

        <Fact>
        Public Sub J70_ThePasswordTypedIsTheRemoteDesktopsPassword()
            RunUi(Sub()
                      ' Registered before the menu item is clicked, so the password box it opens
                      ' gets s3cret typed in and OK pressed.
                      WhenShown(Of PasswordBox)(Sub(f)
                                                    FindControl(Of TextEdit)(f, "txtPass1").Text = "s3cret"
                                                    FindControl(Of SimpleButton)(f, "btnOK").PerformClick()
                                                End Sub)
                      Using main As New frmMain
                          ' The main form is disposed when the Using block ends. The remote
                          ' desktop control is looked up afterwards.
                          Member(Of DevExpress.XtraBars.BarManager)(main, "barManager").Items.First(Function(i) i.Caption = "Pricing Tool Remote Desktop").PerformClick()
                      End Using
                      ' Single fails unless exactly one RDPClient8 is open.
                      Dim rdp = Descendants(Of RDPClient8).Single()
                      Assert.Equal("s3cret", rdp.Password)
                      ' The password must reach both the wrapper's Password and the ActiveX
                      ' control's ClearTextPassword.
                      Assert.Equal("s3cret", Member(Of MSTSCLib.MsRdpClient8NotSafeForScripting)(rdp, "MSRDPOcx").ClearTextPassword)
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
