' A user control that edits an Entity, tracks whether that entity has errors, and exposes the
' inner title item's caption appearance, visibility and text. Assigning Client moves the Changed
' subscription and the error provider's data source to the new entity and then recomputes
' IsValidated. Each later Changed event recomputes it again.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports Belnorex.Extensions
Imports Belnorex.Data.Objects

Public Class BelnorexVendorServiceSimpleEdit
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Event ValidatedStateChanged As EventHandler
    Private fClient As Belnorex.Data.Objects.Entity
    ''' <summary>
    ''' Starts False, so a control that has never had an entity reports itself as not validated.
    ''' </summary>
    Private fIsValidated As Boolean = False

    Private Sub Client_Changed(sender As Object, e As ObjectChangeEventArgs)
        Me.IsValidated = Not Client.HasErrors
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property AppearanceTitle As DevExpress.Utils.AppearanceObject
        Get
            Return txtTitle.AppearanceItemCaption
        End Get
    End Property

    Public Property Client As Belnorex.Data.Objects.Entity
        Get
            Return Me.fClient
        End Get
        Set(value As Belnorex.Data.Objects.Entity)
            If Me.fClient IsNot Nothing Then
                ' Must run before fClient is replaced, because Client still returns the old entity
                ' here and that old entity must stop driving this control's state.
                RemoveHandler Me.Client.Changed, AddressOf Me.Client_Changed
            End If
            Me.fClient = value
            If Me.Client Is Nothing Then
                ' With no entity the method returns early, so IsValidated keeps whatever value it
                ' last had.
                Me.Controls.Unbind()
                Me.errProvider.DataSource = Nothing
                Return
            End If
            Me.errProvider.DataSource = Me.Client
            AddHandler Me.Client.Changed, AddressOf Me.Client_Changed
            With Belnorex.Data.Objects.Entity.Fields

            End With
            ' Evaluated on assignment, so a valid previous entity followed by one with errors
            ' turns True into False and raises the event.
            Me.IsValidated = Not (Me.Client.HasErrors)
        End Set
    End Property

    Public Property IsValidated As Boolean
        Get
            Return Me.fIsValidated
        End Get
        Private Set(value As Boolean)
            ' The event is raised only on a real flip, so repeated changes that leave the error
            ' state the same raise nothing.
            If Me.fIsValidated <> value Then
                Me.fIsValidated = value
                RaiseEvent ValidatedStateChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property ShowTitle As Boolean
        Get
            Return txtTitle.Visible
        End Get
        Set(value As Boolean)
            txtTitle.SetVisible(value)
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Always), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Bindable(True)> _
    Public Overrides Property Text As String
        Get
            Return txtTitle.Text
        End Get
        Set(value As String)
            txtTitle.Text = value
        End Set
    End Property
End Class
