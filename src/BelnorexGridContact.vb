' Shows a contact collection in a grid whose rows expand into phone and email detail rows, and
' lets the user add contacts. The constructor binds every column to a Contact, ContactPhone or
' ContactEmail field. Each time the collection changes, the primary email and phone paths are
' passed to EnsureDisplayable, and the toolbar button adds new contacts to that same collection.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Public Class BelnorexGridContact
    Inherits xUi.BaseDetailCollectionControl
    Public Sub New()
        InitializeComponent()
        ' In design mode the constructor returns here, so the columns stay unbound.
        If DesignMode Then Return
        colFullName.Bind(Data.Objects.Contact.Fields.FullName, xUtils.BindType.Normal)
        colPosition.Bind(Data.Objects.Contact.Fields.Position, xUtils.BindType.Normal)
        colReportsTo.Bind(Data.Objects.Contact.Fields.ReportsTo, xUtils.BindType.Normal)
        colPrimaryPhone.Bind(Data.Objects.Contact.Fields.PhoneNumber, xUtils.BindType.Normal)
        colPrimaryEmail.Bind(Data.Objects.Contact.Fields.EmailAddress, xUtils.BindType.Normal)
        colContactComment.Bind(Data.Objects.Contact.Fields.Comment, xUtils.BindType.Normal)
        ' The columns from here down belong to the phone and email detail views, so they bind to
        ' ContactPhone and ContactEmail fields instead of Contact fields.
        colPhoneType.Bind(Data.Objects.ContactPhone.Fields.PhoneType, xUtils.BindType.Normal)
        colIsPhonePrimary.Bind(Data.Objects.ContactPhone.Fields.IsPrimary, xUtils.BindType.Normal)
        colNumber.Bind(Data.Objects.ContactPhone.Fields.Number, xUtils.BindType.Normal)
        colPhoneComment.Bind(Data.Objects.ContactPhone.Fields.Comment, xUtils.BindType.Normal)
        colEmailAddress.Bind(Data.Objects.ContactEmail.Fields.EmailAddress, xUtils.BindType.Normal)
        colIsEmailPrimary.Bind(Data.Objects.ContactEmail.Fields.IsPrimary, xUtils.BindType.Normal)
        colNoSpam.Bind(Data.Objects.ContactEmail.Fields.NoSpam, xUtils.BindType.Normal)
        colUseForENS.Bind(Data.Objects.ContactEmail.Fields.UseForENS, xUtils.BindType.Normal)
        ' Lets the grid show enumerable properties as detail rows, which the phone and email
        ' detail views depend on.
        gvContact.DataController.AllowIEnumerableDetails = True
    End Sub
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        ' This is skipped while no collection is set.
        If ContactCollection IsNot Nothing Then _
            ContactCollection.EnsureDisplayable(New OperandProperty() {
                Data.Objects.Contact.Fields.PrimaryEmail.EmailAddress,
                Data.Objects.Contact.Fields.PrimaryPhone.Number})
    End Sub
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles BarButtonItem1.ItemClick
        ' Session must be a UnitOfWork, or the cast throws.
        ContactCollection.Add(New Contact(CType(Session, UnitOfWork)))
    End Sub

    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            ' The base class uses this grid as the control that shows Collection.
            Return gcContact
        End Get
    End Property
    Private ReadOnly Property ContactCollection As XPCollection(Of Contact)
        Get
            ' A Nothing collection passes through as Nothing, but a collection of any other type
            ' makes the cast throw.
            Return CType(Collection, XPCollection(Of Contact))
        End Get
    End Property
End Class
