' Compares a database entity with a client fetched from a TBSPT server and lets the user choose,
' field by field, which side's value to keep. The shared PerformSync overloads fetch the client
' and build a ClientFieldCollection, and they show this dialog only when that collection reports a
' difference. The per-entity overload collects the tool names of links whose dialog closed with
' OK. The OK button applies the selections, sends the client back through UpdateClient and stores
' the returned customer id on the link.
Imports System.ComponentModel
Imports Belnorex.Data.Objects
Imports Belnorex.Tbspt
Imports Belnorex.xUi
Imports DevExpress.XtraSplashScreen

Partial Public Class frmTBSPTSync
    Public Collection As ClientFieldCollection

    Private Client As Client
    Private Link As EntityTBSPTLink

    Sub New(link As EntityTBSPTLink, client As Client, Collection As ClientFieldCollection)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim DataBaseEntity = link.Entity
        If link.IsSite Then DataBaseEntity = link.HeadEntity

        Me.Link = link

        Me.Client = client
        Me.Collection = Collection
        gcData.DataSource = Collection
    End Sub

    ''' <returns> Sites updated</returns>
    Public Shared Function PerformSync(parentForm As Form, BMSClient As Data.Objects.Entity) As List(Of String)
        Dim SitesUpdated As New List(Of String)
        For Each link As EntityTBSPTLink In BMSClient.TbsptLinks
            ' Each link is synced on its own, because the other overload catches its own
            ' exceptions. A failed link just yields False and the loop continues.
            If PerformSync(parentForm, link) Then
                SitesUpdated.Add(link.ToolName)
            End If
        Next
        Return SitesUpdated
    End Function

    Public Shared Function PerformSync(parentForm As Form, link As EntityTBSPTLink) As Boolean

        Dim TbsptServer = DefaultFormHandler.Handler.GetTBSPTServer()

        ' A splash is opened only if none is visible, so an outer caller's splash is reused. The
        ' Finally block closes the splash only when this call opened it.
        Dim ShouldSplash = SplashScreenManager.Default Is Nothing OrElse Not SplashScreenManager.Default.IsSplashFormVisible
        If ShouldSplash Then
            SplashScreenManager.ShowForm(parentForm, GetType(frmWaitProgress), False, False, False)
            SplashScreenManager.Default.SetWaitFormDescription($"Obtain client from {link.Tool.Title} TBSPT")
        End If

        Try

            Dim TbsptClient = TbsptServer.GetClient(link.Tool.FolderLocation, link.CustomerId, 0)

            Dim DataBaseEntity = link.Entity
            ' For a site link, the comparison uses the head entity rather than the site's own
            ' entity.
            If link.IsSite Then DataBaseEntity = link.HeadEntity
            Dim Collection As New ClientFieldCollection(DataBaseEntity, TbsptClient)

            ' When there is no difference no dialog is shown and the method returns False. So
            ' False covers no change, cancel and error alike.
            If Collection.HasDifference Then
                Using Dlg As New frmTBSPTSync(link, TbsptClient, Collection)
                    Dlg.StartPosition = FormStartPosition.CenterParent

                    If Dlg.ShowDialog(parentForm) = DialogResult.OK Then
                        Return True
                    Else
                        Return False
                    End If
                End Using

            End If
        Catch ex As Exception
            Trace.WriteLine($"Error occurred in PerformSync {ex.Message}")
            Return False
        Finally
            If ShouldSplash Then SplashScreenManager.CloseForm(False)
        End Try
        Return False
    End Function

    Private Sub gcData_Click(sender As Object, e As EventArgs) Handles gcData.Click

    End Sub

    Private Sub gvData_ShowingEditor(sender As Object, e As CancelEventArgs) Handles gvData.ShowingEditor
        ' Only the two selection checkbox columns can be edited; every other cell is read-only.
        If gvData.FocusedColumn IsNot colBMSSelect AndAlso gvData.FocusedColumn IsNot colTBSPTSelect Then
            e.Cancel = True
        End If
    End Sub

    Private Sub rchkBMS_CheckedChanged(sender As Object, e As EventArgs) Handles rchkBMS.CheckedChanged, rchkTBSPT.CheckedChanged
        ' Posting the editor right away pushes the new check state into the bound collection
        ' instead of waiting for the cell to lose focus.
        gvData.PostEditor()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        lciProgress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Try
            ' The selections are applied before the server update is made.
            Me.Collection.UpdateValuesUsingFieldSelection()

            Dim TbsptServer = DefaultFormHandler.Handler.GetTBSPTServer()

            Dim resultId = TbsptServer.UpdateClient(Link.Tool.FolderLocation, Client, 0)

            ' The link keeps whatever customer id the server returns for the updated client.
            If Not Link.CustomerId = resultId Then
                Link.CustomerId = resultId
            End If

            lciProgress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Trace.WriteLine($"Error occurred in SimpleButton1_Click {ex.Message}")
            lciProgress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ' On failure the dialog closes with Cancel, so PerformSync reports False for this
            ' link.
            Me.DialogResult = DialogResult.Cancel
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
