' A base control that shows itself in a pop-up form for adding or editing vendor services inside a
' nested session. ShowForm wraps the control in a new BaseForm, opens a nested session from the
' caller's session, and then either pulls an existing service into that session or creates a new
' one. Derived controls change behaviour through the overridable hooks. Saving validates the
' service, commits the nested session and adds each newly created service to the collection passed
' in. Closing the host form drops uncommitted changes and disposes the session, and closing the
' owner form also closes the host form.
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources

Namespace xUi
Public Class BelnorexGridVendorServiceAddBase
    Inherits BaseControl

#Region " Fields "

    ''' <summary>
    ''' Each save icon gets an exit or add overlay, at 0.55 scale in the bottom-right corner, so the
    ''' two save buttons can be told apart.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.basebtnSaveAndClose.ImageOptions.SvgImage = Images.SaveSvg.AddOverlay(Images.ExitSvg, ContentAlignment.BottomRight, 0.55)
        Me.basebtnSaveAndNew.ImageOptions.SvgImage = Images.SaveSvg.AddOverlay(Images.AddSvg, ContentAlignment.BottomRight, 0.55)
    End Sub

    Private fCurrentService As VendorService
    ''' <summary>
    ''' Created in ShowForm only when a new host form is built, and disposed when that form closes.
    ''' </summary>
    Public fSession As BelnorexNestedSession

    ''' <summary>
    ''' Nothing while no host form is open; ShowForm uses this to choose between reusing the form
    ''' and building a new one.
    ''' </summary>
    Protected CurrentDisplayForm As BaseForm
    Protected CurrentParentForm As Form
    ''' <summary>
    ''' Collection that receives newly saved services; the Sale property also reads its owner from
    ''' it.
    ''' </summary>
    Private fVendorServices As XPCollection(Of VendorService)

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Moves the FormClosing subscription from the old owner to the new one. Passing the current
    ''' owner again does nothing, so the handler is never attached twice.
    ''' </summary>
    Public Sub SetParentForm(ByVal parent As Form)
        If Not (parent Is CurrentParentForm) Then
            If Not CurrentParentForm Is Nothing Then
                RemoveHandler CurrentParentForm.FormClosing, New FormClosingEventHandler(AddressOf ParentForm_FormClosing)
            End If
            CurrentParentForm = parent
            If Not CurrentParentForm Is Nothing Then
                AddHandler CurrentParentForm.FormClosing, New FormClosingEventHandler(AddressOf ParentForm_FormClosing)
            End If
        End If
    End Sub

    Public Sub ShowForm(ByVal parent As Form, ByVal currentSession As IBelnorexSession, ByVal VendorServices As XPCollection(Of VendorService), Optional ByVal VendorService As VendorService = Nothing)

        SetParentForm(parent)
        fVendorServices = VendorServices

        ' When a host form is already open, it is only re-centred and activated. The VendorService
        ' argument is not used in this case, though the collection was already replaced above.
        If Not CurrentDisplayForm Is Nothing Then
            CurrentDisplayForm.CenterForm(Me.CurrentParentForm)
            CurrentDisplayForm.Activate()
            Exit Sub
        Else
            CurrentDisplayForm = New BaseForm()
            fSession = currentSession.BeginNestedSession()
        End If

        CurrentDisplayForm.Controls.Add(Me)
        CurrentDisplayForm.WindowState = FormWindowState.Normal
        CurrentDisplayForm.StartPosition = FormStartPosition.Manual
        AddHandler CurrentDisplayForm.FormClosing, New FormClosingEventHandler(AddressOf CurrentDisplayForm_FormClosing)
        Me.basepnlMain.SendToBack()
        ' The client area is sized to the control's preferred size before the control is docked to
        ' fill the form.
        CurrentDisplayForm.ClientSize = Me.PreferredSize
        Me.Dock = DockStyle.Fill

        If VendorService IsNot Nothing Then
            ' The service is loaded into the nested session, so edits stay out of the caller's
            ' session until they are committed.
            Me.CurrentService = fSession.GetNestedObject(Of VendorService)(VendorService)
            Me.baseErrorProvider.DataSource = Me.CurrentService
        Else
            SetupNewVendorService(False)
        End If

        ' Hooks run in a fixed order: the service is set first, then OnBeforeShowForm, then the
        ' form is shown, then OnAfterShowForm.
        OnBeforeShowForm()

        CurrentDisplayForm.CenterForm(CurrentParentForm)
        CurrentDisplayForm.Show(CurrentParentForm)

        OnAfterShowForm()
    End Sub

#End Region

#Region " Public Properties "

    Public Property CurrentService() As VendorService
        Get
            Return fCurrentService
        End Get
        Set(ByVal value As VendorService)
            fCurrentService = value
            OnCurrentServiceChanged()
        End Set
    End Property

#End Region

#Region " Event Trigger Methods "

    ''' <summary>
    ''' Triggered when the Current Service property is changed on the control.
    ''' </summary>
    Protected Overridable Sub OnCurrentServiceChanged()
    End Sub

    ''' <summary>
    ''' Triggered when the form is displayed.
    ''' </summary>
    Protected Overridable Sub OnAfterShowForm()
    End Sub

    ''' <summary>
    ''' Triggered before the form is displayed on screen.
    ''' </summary>
    Protected Overridable Sub OnBeforeShowForm()
    End Sub

    ''' <summary>
    ''' Happens after a new current service has been set in the service property.
    ''' </summary>
    Protected Overridable Sub OnNewVendorService()

    End Sub

    ''' <summary>
    ''' Triggered before the current servcie is saved. Should return false if the service is to be considered not-validated.
    ''' </summary>
    Protected Overridable Function OnValidateService() As Boolean
        Return Not CurrentService.HasErrors
    End Function

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Sets up the form for displaying a new vendor service
    ''' </summary>
    Protected Overridable Sub SetupNewVendorService(ByVal wasSaveAndNew As Boolean)
        ' Assumes the nested session is a UnitOfWork. The new service lives only in the nested
        ' session until it is committed.
        Me.CurrentService = New VendorService(CType(fSession, UnitOfWork))
        ' Links the new service to the owning sale, copied into the nested session, when the
        ' collection belongs to one.
        If Sale IsNot Nothing Then CurrentService.Sale = fSession.GetNestedObject(Of Objects.Sale)(Sale)
        Me.baseErrorProvider.DataSource = Me.CurrentService
        OnNewVendorService()
    End Sub

    ''' <summary>
    ''' Clicks the "Save and New" button on the dialog.
    ''' </summary>
    Protected Sub SaveAndNew()
        If SaveNewService() Then
            SetupNewVendorService(True)
        End If
    End Sub

    ''' <summary>
    ''' Clicks the "Save" button on the dialog.
    ''' </summary>
    Protected Sub SaveAndClose()
        If SaveNewService() Then
            CurrentDisplayForm.Close()
        End If
    End Sub

#End Region

#Region " Control Events "

    Private Sub basebtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles basebtnSaveAndNew.Click
        SaveAndNew()
    End Sub

    Private Sub basebtnAddClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles basebtnSaveAndClose.Click
        SaveAndClose()
    End Sub

    Private Sub basebtnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles basebtnClose.Click
        CurrentDisplayForm.Close()
    End Sub

    ''' <summary>
    ''' The handler is detached and the control is removed from the form, so the form can be rebuilt
    ''' by a later ShowForm call. DropChanges discards only edits made since the last successful
    ''' save.
    ''' </summary>
    Private Sub CurrentDisplayForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        RemoveHandler CType(sender, Form).FormClosing, New FormClosingEventHandler(AddressOf CurrentDisplayForm_FormClosing)
        CurrentDisplayForm.Controls.Remove(Me)
        CurrentDisplayForm = Nothing
        CType(fSession, BelnorexNestedSession).DropChanges()
        fSession.Dispose()
    End Sub

    Private Sub BelnorexGridVendorServiceAddBase_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' Closing the owner form also closes the pop-up, which runs the host form's cleanup.
    ''' </summary>
    Private Sub ParentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Not CurrentDisplayForm Is Nothing Then
            CurrentDisplayForm.Close()
            CurrentDisplayForm = Nothing
        End If
    End Sub

#End Region

    ''' <summary>
    ''' On failed validation, answering Yes returns False so the user can keep editing, while No
    ''' saves anyway.
    ''' </summary>
    Private Function SaveNewService() As Boolean
        If Not OnValidateService() Then
            If XtraMessageBox.Show("There are errors with the service, do you wish to correct them first before continuing?", "Errors Detected", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then Return False
        End If

        ' Read before CommitChanges, because committing persists the object and it is then no
        ' longer new.
        Dim isNew As Boolean = Me.CurrentService.IsNew

        fSession.CommitChanges()

        If isNew Then
            ' The parent-session copy is added, so the caller's collection holds an object from
            ' its own session. Edited existing services are not added again.
            fVendorServices.Add(fSession.GetParentObject(Of VendorService)(CurrentService))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns a value only when the collection is an association collection whose related object
    ''' is a Sale; in every other case it returns Nothing and new services are left unlinked.
    ''' </summary>
    Public ReadOnly Property Sale As Sale
        Get
            If fVendorServices Is Nothing Then
                Return Nothing
            ElseIf TypeOf (fVendorServices) IsNot BelnorexAssociationCollection(Of VendorService) Then
                Return Nothing
            Else
                Dim data As BelnorexAssociationCollection(Of VendorService) = fVendorServices
                If TypeOf (data.RelatedObject) IsNot Objects.Sale Then
                    Return Nothing
                Else
                    Return CType(data.RelatedObject, Objects.Sale)
                End If
            End If
        End Get
    End Property

End Class
End Namespace
