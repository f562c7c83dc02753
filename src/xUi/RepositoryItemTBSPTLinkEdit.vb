' Defines the settings object behind the TBSPT link editor: a button editor with no text box,
' whose value is a client Entity and whose text is a count of its TBSPT links. The shared
' constructor registers the editor, and the owning TBSPTLinkEdit triggers registration too. Two
' glyph buttons replace the default one. The view button opens the links dialog modally, then
' reassigns the value so the text refreshes. The update button validates the client, runs the
' sync, commits any open transaction and reports which tools changed. The binding session falls
' back to the hosting BaseForm's session.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports System.Threading
Imports Belnorex.xUi
Imports Belnorex.Communication
Imports Belnorex.Communication.Entities
Imports Belnorex.Communication.Services
Imports Belnorex.Extensions
Imports DevExpress.XtraSplashScreen
Imports DevExpress.Xpo

Namespace xUi
<DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterCustomEdit")>
Public Class RepositoryItemTBSPTLinkEdit
    Inherits RepositoryItemButtonEdit

    ' static constructor. 
    Shared Sub New()
        ' Runs once, before the type is first used, so the editor name is in the registry before
        ' any instance is built.
        RegisterCustomEdit()
    End Sub

    Public Const CustomEditName As String = "TBSPTLinkEdit"

    ''' <summary>
    ''' Each instance takes the next value of the shared counter as a string, e.g. "1" for the first
    ''' instance and "2" for the second when both are created on one thread.
    ''' </summary>
    Public ID As String = getID()
    Public ParentID As String = String.Empty

    Private Shared idCtr As Integer = 0

    Public Overrides ReadOnly Property EditorTypeName As String
        Get
            Return CustomEditName
        End Get
    End Property

    ''' <summary>
    ''' Nothing when the owning editor is some other ButtonEdit.
    ''' </summary>
    Public Shadows ReadOnly Property OwnerEdit As TBSPTLinkEdit
        Get
            Return TryCast(MyBase.OwnerEdit, TBSPTLinkEdit)
        End Get
    End Property

    ''' <summary>
    ''' A failure loading the toolbox image is ignored, and the editor is then registered with no
    ''' image.
    ''' </summary>
    Public Shared Sub RegisterCustomEdit()
        Dim img As Image = Nothing
        Try
            img = Belnorex.Resources.Images.Eltera16
        Catch
        End Try
        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(TBSPTLinkEdit),
             GetType(RepositoryItemTBSPTLinkEdit), GetType(DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo),
             New DevExpress.XtraEditors.Drawing.ButtonEditPainter(), True, img))
    End Sub

    Public Sub New()
        ' The text box is hidden, so the displayed text comes only from the CustomDisplayText
        ' handler.
        TextEditStyle = TextEditStyles.HideTextEditor
    End Sub

    Private _updateButton As EditorButton
    Private _viewButton As EditorButton

    Private Shared Function getID() As String
        Return Math.Max(Threading.Interlocked.Increment(idCtr), idCtr - 1).ToString()
    End Function

    ''' <summary>
    ''' Replaces the base default button with the two buttons below; BeginUpdate and EndUpdate apply
    ''' the additions as one change.
    ''' </summary>
    Public Overrides Sub CreateDefaultButton()
        Me.BeginUpdate()
        _updateButton = New EditorButton

        _updateButton.IsDefaultButton = True
        _updateButton.Kind = ButtonPredefines.Glyph
        _updateButton.Image = Belnorex.Resources.Images.Export16
        _updateButton.Caption = "Update TBSPT Tools"
        _updateButton.Visible = True
        _updateButton.ToolTip = "Update the linked TBSPT Tools with the current Client information"
        _viewButton = New EditorButton
        _viewButton.IsDefaultButton = True
        _viewButton.Kind = ButtonPredefines.Glyph
        _viewButton.Image = Belnorex.Resources.Images.View16
        _viewButton.Caption = "View TBSPT Links"
        _viewButton.Visible = True
        _viewButton.ToolTip = "View the TBSPT tools linked to this client"

        Me.Buttons.Add(_updateButton)
        Me.Buttons.Add(_viewButton)
        Me.EndUpdate()
    End Sub

    ''' <summary>
    ''' Nothing when there is no owning TBSPTLinkEdit or its value is not an Entity; it is read anew
    ''' on each access.
    ''' </summary>
    Public ReadOnly Property Entity As Data.Objects.Entity
        Get
            Return TryCast(OwnerEdit?.EditValue, Data.Objects.Entity)
        End Get
    End Property

    Private Sub RepositoryItemPartEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles Me.ButtonClick
        ' Buttons are told apart by caption, so the two captions must stay distinct.
        If e.Button.Caption = _viewButton.Caption Then

            If Entity IsNot Nothing Then
                Using f As New frmTBSPTLinks(Entity)
                    Me.BeginUpdate()
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog(DirectCast(sender, Control).FindForm)
                    ' After the dialog closes, the value is cleared and set back so the editor
                    ' registers a change and recomputes the link count text.
                    Dim ent = Entity
                    OwnerEdit.EditValue = Nothing
                    OwnerEdit.EditValue = ent
                    Me.EndUpdate()
                End Using
            End If

            Exit Sub

        ElseIf e.Button.Caption = _updateButton.Caption Then

            Dim Server As IBmsClientTbspt = DefaultFormHandler.Handler.GetTBSPTServer()

            Try

                ' An Exit Sub inside this Try still runs the Finally below, which closes a splash
                ' form if one is open.
                If Entity Is Nothing Then
                    ' Missing client data - this shouldn't happen
                    XtraMessageBox.Show("Client is not currently set to the TBSPT Links viewer", "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Each missing field adds a new indented line. A client lacking both business unit
                ' and company type gets two bullet lines, and an empty message means every check
                ' passed.
                Dim ErrorMsg As String = String.Empty

                If Entity.ElteraBusinessUnit Is Nothing Then
                    ErrorMsg += String.Format("{0}    * Eltera Business Unit has not been assigned", Environment.NewLine)
                End If

                If Entity.SectorEltera Is Nothing Then
                    ErrorMsg += String.Format("{0}    * Eltera Sector/Industry has not been assigned", Environment.NewLine)
                End If
                If Entity.CompanyType Is Nothing Then
                    ErrorMsg += String.Format("{0}    * Company Type has not been assigned", Environment.NewLine)
                End If

                If ErrorMsg <> String.Empty Then
                    XtraMessageBox.Show(String.Format("Client requires more information before updating: {0}", ErrorMsg), "Client Record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


                ' Refuses to sync while the client's session has an open transaction.
                If Entity.ISession.InTransaction Then
                    ' We don't support this at the moment
                    XtraMessageBox.Show("Client must be saved before updating TBSPT tools.", "Cannot update TBSPT Customer records", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Dim sw As String = String.Empty

                ' Returns the updated tools; each becomes one line in the summary, and an empty
                ' result gives the "all tools match" message.
                Dim Result = frmTBSPTSync.PerformSync(CType(sender, Control).FindForm, Entity)

                If Result.Count > 0 Then

                    For Each Tool In Result
                        sw += String.Format("    - {0} TBSPT Updated{1}", Tool, Environment.NewLine)
                    Next

                End If

                ' Anything the sync left pending in the client's session is committed here.
                If Entity.Session.InTransaction Then
                    ' commit this update
                    Entity.Session.CommitChanges()
                End If


                If sw <> String.Empty Then
                    XtraMessageBox.Show(String.Format("TBSPT Sync was completed{0}{1}", Environment.NewLine, sw), "TBSPT Sync", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    XtraMessageBox.Show("TBSPT Sync all tools match, no update required", "TBSPT Sync", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Exit Sub

            Catch ex As Exception
                ' Oh crap, something went wrong

                XtraMessageBox.Show(String.Format("Error occurred while trying to update TBSPT: {0}", ex.ToFullMessage), "Error Occurred", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                ' Passing False means no exception is raised when no splash form is open.
                SplashScreenManager.CloseForm(False)
            End Try

        Else
            ' No other button clicks expected
            Throw New InvalidOperationException("Not sure what button was pressed, we only created 2")

        End If
    End Sub

    Private Sub RepositoryItemPartEdit_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles Me.CustomDisplayText

        e.DisplayText = String.Empty

        ' For example, 3 links show "3 links", one shows "1 link", none shows "no links", and a
        ' missing entity shows "no client".
        If Entity IsNot Nothing Then
            If Entity.TBSPTLinks.Count > 1 Then
                e.DisplayText = String.Format("{0} links", Entity.TBSPTLinks.Count)
            ElseIf Entity.TBSPTLinks.Count = 1 Then
                e.DisplayText = String.Format("{0} link", Entity.TBSPTLinks.Count)
            Else
                e.DisplayText = "no links"
            End If
        Else
            e.DisplayText = "no client"
        End If
    End Sub

    Private Sub RepositoryItemPartEdit_EditValueChanged(sender As Object, e As EventArgs) Handles Me.EditValueChanged

    End Sub

    Private Sub RepositoryItemPartEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles Me.EditValueChanging

    End Sub

    Private Sub RepositoryItemPartEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub RepositoryItemPartEdit_ParseEditValue(sender As Object, e As ConvertEditValueEventArgs) Handles Me.ParseEditValue

    End Sub

#Region "Session Handling - required for UI component binding"
    Private fSession As Session
    Public Overloads Property Session() As Session
        Get
            ' An explicitly assigned session takes precedence. Otherwise, when the owning editor
            ' sits on a BaseForm, that form's session is used, and in all other cases the result
            ' is Nothing.
            If fSession Is Nothing AndAlso Me.OwnerEdit IsNot Nothing AndAlso TypeOf Me.OwnerEdit.TopLevelControl Is BaseForm Then
                Return DirectCast(DirectCast(Me.OwnerEdit.TopLevelControl, BaseForm).Session, Session)
            Else
                Return fSession
            End If
        End Get
        Set(ByVal value As Session)
            fSession = value
        End Set
    End Property

#End Region
End Class
End Namespace
