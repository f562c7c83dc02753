' Defines a lookup repository item that registers itself with the DevExpress editor registry under
' a fixed name and pairs with BelnorexLookupEdit. The shared constructor runs the registration
' once, and each instance takes a numeric ID from a shared counter. The CustomDisplayText handler
' builds text for values that are not in the bound data source. It loads the object by key through
' the XPO session and evaluates DisplayMember on it.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Helpers
Imports DevExpress.Xpo.Metadata
Imports Belnorex.Data.Objects

Namespace xUi
<DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterCustomEdit")>
Public Class RepositoryItemBelnorexLookupEdit
    Inherits RepositoryItemLookUpEdit

    Public Const CustomEditName As String = "BelnorexLookupEdit"

    Public ID As String
    Public ParentID As String

    'needs statis constructor
    Shared Sub New()
        ' Runs once, before the first instance is created or a shared member is used.
        RegisterCustomEdit()
    End Sub

    Sub New()
        ID = getID()
        ParentID = String.Empty
    End Sub

    Public Shared Sub RegisterCustomEdit()
        Dim img As System.Drawing.Image = Nothing

        ' If the image lookup fails, the error is swallowed and the editor is registered without
        ' an icon.
        Try
            img = Belnorex.Resources.Images.Report16
        Catch
        End Try


        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(BelnorexLookupEdit), GetType(RepositoryItemBelnorexLookupEdit), GetType(DevExpress.XtraEditors.ViewInfo.LookUpEditViewInfo), New DevExpress.XtraEditors.Drawing.ButtonEditPainter(), True, img))
    End Sub

    Private Shared idCtr As Integer = 0
    Private Shared Function getID() As String
        ' Increment returns the new counter value, so the first instance gets "1" and the second
        ' gets "2". The Max with idCtr - 1 never goes below that returned value.
        Return Math.Max(Threading.Interlocked.Increment(idCtr), idCtr - 1).ToString()

    End Function


    Private Sub RepositoryItemBelnorexLookupEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EditValueChanged

    End Sub

    Private Sub RepositoryItemPartEdit_CustomDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles Me.CustomDisplayText
        Try
            ' The default text is kept when the value is null or DBNull, when it is already a
            ' ViewRecord, or when DisplayMember is empty.
            If e.Value IsNot Nothing AndAlso Not e.Value Is DBNull.Value AndAlso Not TypeOf e.Value Is ViewRecord AndAlso Not String.IsNullOrEmpty(DisplayMember) Then
                If TypeOf Me.DataSource Is XPView Then
                    Dim vmemeber As String = String.Empty
                    ' An empty ValueMember, or "this" in any letter case, means the records are
                    ' matched on the key property of the source's class.
                    If String.IsNullOrEmpty(ValueMember) OrElse ValueMember.ToLower = "this" Then
                        vmemeber = CType(Me.DataSource, IXPClassInfoProvider).ClassInfo.KeyProperty.Name
                    Else
                        vmemeber = ValueMember
                    End If
                    ' If a loaded record already holds this value, the default text is right, so
                    ' the handler returns early.
                    For Each vr As ViewRecord In CType(Me.DataSource, XPView)
                        If vr(vmemeber) IsNot Nothing AndAlso vr(vmemeber) = e.Value Then
                            Return
                        End If
                    Next
                End If
                ' The object is loaded by key only when no row matches the value and the source
                ' exposes a session.
                If GetDataSourceRowByKeyValue(e.Value) Is Nothing AndAlso TypeOf Me.DataSource Is ISessionProvider Then
                    Dim session As Session = CType(Me.DataSource, ISessionProvider).Session
                    If TypeOf Me.DataSource Is IXPClassInfoProvider Then
                        Dim classInfo As XPClassInfo = CType(Me.DataSource, IXPClassInfoProvider).ClassInfo
                        ' Only value-type keys, such as an Integer, are looked up. Reference-type
                        ' values keep the default text.
                        If e.Value.GetType().IsValueType Then
                            Dim val As Object = e.Value
                            ' The loaded object is cast to BaseObject, and DisplayMember is
                            ' evaluated on it as a property path.
                            Dim obj As Object = CType(session.GetObjectByKey(classInfo, val), BaseObject).Evaluate(New DevExpress.Data.Filtering.OperandProperty(DisplayMember))
                            If obj IsNot Nothing AndAlso TypeOf obj Is String Then
                                e.DisplayText = CStr(obj)
                            Else
                                e.DisplayText = String.Empty
                            End If
                        End If
                    End If
                End If
            End If


        Catch ex As Exception

        End Try


    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            ' Must equal the registered name so DevExpress pairs this repository item with
            ' BelnorexLookupEdit.
            Return CustomEditName
        End Get
    End Property
End Class
End Namespace
