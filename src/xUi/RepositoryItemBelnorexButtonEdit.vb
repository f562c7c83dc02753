' The repository item for the button edit, which registers the editor classes with the DevExpress
' registry. It stores the CustomButtonState event in the component's Events list under a shared
' key. Assign copies the source's handlers, so a cloned item raises the event to the same
' subscribers. The view info raises the event through RaiseCustomButtonStateEvent.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.Utils

Namespace xUi
<UserRepositoryItem("Register")> _
Public Class RepositoryItemBelnorexButtonEdit
    Inherits RepositoryItemButtonEdit

    Friend Const EditorName As String = "BelnorexButtonEdit"

    Shared Sub New()
        Register()
        ' The key is created after Register but before any instance exists, so every instance's
        ' handlers are stored under the same key.
        customButtonStatePaintEvent = New Object()
    End Sub

    Public Sub New()
    End Sub

    Public Shared Sub Register()
        Dim image As System.Drawing.Image = Nothing
        ' A failure to load the toolbox image is ignored, and registration goes ahead without an
        ' image.
        Try
            image = Resources.Images.Edit16
        Catch
        End Try
        EditorRegistrationInfo.Default.Editors.Add( _
            New EditorClassInfo(EditorName, GetType(BelnorexButtonEdit), _
                GetType(RepositoryItemBelnorexButtonEdit), _
                GetType(BelnorexButtonEditViewInfo), _
                New BelnorexButtonEditPainter, True, image))
    End Sub

    ''' <summary>
    ''' The item must be a RepositoryItemBelnorexButtonEdit; DirectCast throws for any other type.
    ''' </summary>
    Public Overrides Sub Assign(ByVal item As RepositoryItem)
        MyBase.Assign(item) 'this is very important.
        Dim src As RepositoryItemBelnorexButtonEdit = DirectCast(item, RepositoryItemBelnorexButtonEdit)
        ' Adds the source's combined delegate to this item's list, so clones share the original's
        ' subscribers.
        MyBase.Events.AddHandler(customButtonStatePaintEvent, src.Events(customButtonStatePaintEvent))
    End Sub
    Public Overrides Function CreateEditor() As BaseEdit
        ' Returns Nothing if the base creates an editor of another type.
        Return TryCast(MyBase.CreateEditor(), BelnorexButtonEdit)
    End Function

    Public Function GetButtonsWidth() As Integer
        ' A temporary view info is built only to measure the buttons and is disposed by the Using
        ' block; the width includes the extra 5.
        Using vi = CType(Me.CreateViewInfo(), BelnorexButtonEditViewInfo)
            Return vi.GetButtonsSize.Width
        End Using
    End Function
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return EditorName
        End Get
    End Property
#Region "Buttons State Fix add"

    Public Delegate Sub CustomButtonStateEventHandler(ByVal sender As Object, ByVal e As CustomButtonStateEventArgs)

    Public Custom Event CustomButtonState As CustomButtonStateEventHandler
        AddHandler(ByVal value As CustomButtonStateEventHandler)
            MyBase.Events.AddHandler(customButtonStatePaintEvent, value)
        End AddHandler
        RemoveHandler(ByVal value As CustomButtonStateEventHandler)
            MyBase.Events.RemoveHandler(customButtonStatePaintEvent, value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As CustomButtonStateEventArgs)
            ' DynamicInvoke calls every combined handler in order; nothing happens when none is
            ' attached.
            MyBase.Events(customButtonStatePaintEvent)?.DynamicInvoke(New Object() {sender, e})
        End RaiseEvent
    End Event

    Friend Shared customButtonStatePaintEvent As Object

    ''' <summary>
    ''' Handlers change the arguments object in place, so the caller reads the changed button state
    ''' after this returns.
    ''' </summary>
    Friend Sub RaiseCustomButtonStateEvent(ByRef e As CustomButtonStateEventArgs)
        RaiseEvent CustomButtonState(Me, e)
    End Sub

#End Region

End Class
End Namespace
