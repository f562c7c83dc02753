' Edits one SaleCommission by binding the editors to a one-item XPCollection in that object's
' session, and reports whether the object has errors. Setting SaleCommission first detaches the
' previous object: its Changed handler, the control bindings, the error provider and its
' collection entry. It then wires up the new object. From then on, each change re-reads HasErrors
' into IsValidated, which raises ValidatedStateChanged only when the value flips. UpdateUI reads
' IsManualCommission, so it needs SaleCommission to be assigned.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Data
Imports Belnorex.Data.Extensions
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xUtils
Public Class BelnorexSaleCommissionSimpleEdit
    Private fCollection As New XPCollection(Of SaleCommission)
    Private fIsValidated As Boolean = False
    Public Event ValidatedStateChanged As EventHandler

    ''' <summary>
    ''' For manual commissions the type lookup is read-only, the base commission is editable and the
    ''' dealer edit item is shown; otherwise each of these is reversed.
    ''' </summary>
    Public Sub UpdateUI()
        luCommissionType.Properties.ReadOnly = SaleCommission.IsManualCommission
        lciDealerEdit.SetVisible(SaleCommission.IsManualCommission)
        lciDealer.SetVisible(Not SaleCommission.IsManualCommission)
        txtBaseSaleCommission.Properties.ReadOnly = Not SaleCommission.IsManualCommission
    End Sub

    ''' <summary>
    ''' Fills the commission-type and dealer lookups when the control loads, whether or not a
    ''' commission is bound yet.
    ''' </summary>
    Private Sub BelnorexClientSimpleEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        luCommissionType.SetupLookupEditAsync(Of PaymentTypeEnum) _
            (Nothing, False, False, False, False)

        luDealer.SetupLookupEditAsync(Of Dealer) _
            (Nothing, False, False, False, False)
    End Sub

    ''' <summary>
    ''' Runs on each change to the bound object, so IsValidated follows HasErrors as the user edits.
    ''' </summary>
    Private Sub SaleCommission_Changed(sender As Object, e As ObjectChangeEventArgs)
        IsValidated = Not SaleCommission.HasErrors
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property AppearanceTitle As DevExpress.Utils.AppearanceObject
        Get
            Return txtTitle.AppearanceItemCaption
        End Get
    End Property

    Public Property IsValidated As Boolean
        Get
            Return fIsValidated
        End Get
        Private Set(value As Boolean)
            ' Equal values exit early, so listeners hear only real transitions such as False to
            ' True, not every edit.
            If fIsValidated = value Then Exit Property
            fIsValidated = value
            RaiseEvent ValidatedStateChanged(Me, New EventArgs)
        End Set
    End Property

    Private fSaleCommission As SaleCommission

    Public Property SaleCommission As SaleCommission
        Get
            Return fSaleCommission
        End Get
        Set(value As SaleCommission)
            ' Assigning the same object again does nothing, which avoids a second Changed handler
            ' and duplicate bindings.
            If value Is fSaleCommission Then Exit Property
            If fSaleCommission IsNot Nothing AndAlso value IsNot fSaleCommission Then
                RemoveHandler fSaleCommission.Changed, AddressOf SaleCommission_Changed
                ' Bindings and the error provider are cleared before the old object leaves the
                ' collection, so no control still points at it.
                Me.Controls.Unbind()
                errProvider.DataSource = Nothing

                ' With DeleteObjectOnRemove off, Remove only drops the old object from the
                ' collection rather than deleting it.
                fCollection.DeleteObjectOnRemove = False
                fCollection.Remove(fSaleCommission)
            End If
            fSaleCommission = value
            ' A Nothing value leaves the control unbound and keeps the previous IsValidated state.
            If SaleCommission Is Nothing Then Exit Property


            ' A new, unloaded collection in the object's own session holds only this object and
            ' serves as the binding source.
            fCollection = New XPCollection(Of SaleCommission)(SaleCommission.Session, False)
            fCollection.Add(SaleCommission)

            AddHandler SaleCommission.Changed, AddressOf SaleCommission_Changed


            With SaleCommission.Fields
                luCommissionType.Bind(fCollection, .CommissionType, BindType.Normal, Nothing)
                ' Paths such as Dealer.DisplayName bind through the commission's related objects.
                txtAssignedDealer.Bind(fCollection, .Dealer.DisplayName, BindType.Normal, Nothing)
                txtAssignedSalePerson.Bind(fCollection, .SaleDealerAssignment.SalePerson.DisplayName, BindType.Normal, Nothing)
                txtProduct.Bind(fCollection, .VendorServiceCommission.Product.Title, BindType.Normal, Nothing)
                txtSite.Bind(fCollection, .VendorServiceCommission.VendorService.Site.DisplayName, BindType.Normal, Nothing)
                txtDealerPercent.Bind(fCollection, .SaleDealerAssignment.AssignmentPercent, BindType.Normal, Nothing)
                txtQuantity.Bind(fCollection, .Quantity, BindType.Normal, Nothing)
                txtBaseSaleCommission.Bind(fCollection, .BaseSaleCommission, BindType.Normal, Nothing)
                txtMultiplier.Bind(fCollection, .Multiplier, BindType.Normal, Nothing)
                txtAmountExpected.Bind(fCollection, .Amount, BindType.Normal, Nothing)
                dteExpected.Bind(fCollection, .DateExpected, BindType.Normal, Nothing)

            End With

            ' No Changed event has fired for the new object yet, so its initial error state is
            ' read here.
            IsValidated = Not SaleCommission.HasErrors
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

    <EditorBrowsable(EditorBrowsableState.Always)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    <Browsable(True)>
    <Bindable(True)>
    Public Overrides Property Text As String
        Get
            Return txtTitle.Text
        End Get
        Set(value As String)
            txtTitle.Text = value
        End Set
    End Property

End Class
