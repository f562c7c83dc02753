' Handles the vendor service grid's editing actions. Toolbar buttons open an add form for one
' vendor service type, working in the control's Session and adding to VendorServiceCollection. A
' row filter hides cancelled and superseded services according to two check boxes. The site lookup
' edits or creates a client site inside a nested unit of work, which is committed or dropped based
' on the flyout result and then disposed. Product pickers load the chosen product from Session and
' assign it to the matching property of a vendor service.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports pririVel.Data.Objects
Imports pririVel.Data.Objects.Entities
Imports Belnorex.Extensions
Imports Belnorex.Extensions.UiExtensions
Imports Belnorex.Interfaces
Imports Belnorex.Logging
imports Belnorex.Net
Imports Belnorex.Tbspt
Imports Belnorex.Xpo
imports Belnorex.xUi
Imports XpoSession = Belnorex.Session

Partial Public Class BelnorexGridVendorService
    Inherits BaseDetailCollectionControl

    ''' <summary>
    ''' Each add button uses the same pattern: the form is owned by the host form, shares this
    ''' control's Session, adds to VendorServiceCollection, and gets Nothing as its last argument.
    ''' </summary>
    Private Sub BarButtonItem11_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        Me.GetAddControl(VendorServiceTypeEnum.BonusManual).ShowForm(Me.FindForm, Session, Me.VendorServiceCollection, Nothing)
    End Sub

    Private Sub BarButtonItem10_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem10.ItemClick
        Me.GetAddControl(VendorServiceTypeEnum.DeviceMobile).ShowForm(Me.FindForm, Session, Me.VendorServiceCollection, Nothing)
    End Sub

    Private Sub BarButtonItem9_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem9.ItemClick
        Me.GetAddControl(VendorServiceTypeEnum.DeviceUpgrade).ShowForm(Me.FindForm, Session, Me.VendorServiceCollection, Nothing)
    End Sub


#Region "Grid Services"

    ''' <summary>
    ''' Rows that pass both checks keep Handled at False, so the grid's normal filtering decides for
    ''' them. For example, a cancelled row that is not superseded is hidden while chkShowCancelled
    ''' is unchecked.
    ''' </summary>
    Private Sub gvServiceBand_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles gvServiceBand.CustomRowFilter

        ' ListSourceRow is an index into the data source, not a visible row handle, so the row is
        ' read straight from gcService.DataSource.
        Dim vs As VendorService = TryCast(gcService.DataSource(e.ListSourceRow), VendorService)

        If (Not chkShowCancelled.Checked AndAlso vs.IsCancelled) Then
            e.Visible = False
            e.Handled = True
        End If

        if Not chkShowSuperceded.Checked andalso vs.IsSuperceded Then
            e.Visible = False
            e.Handled = True
        End If

    End Sub

    Private Sub btnAddDirect_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAddDirect.ItemClick

        Me.GetAddControl(VendorServiceTypeEnum.DirectManual).ShowForm(Me.FindForm, Session, Me.VendorServiceCollection, Nothing)

    End Sub

    ''' <summary>
    ''' Button index 1 edits the selected site and index 2 creates a new site for the sale's client.
    ''' Any other index leaves editEntity as Nothing, so the unit of work is disposed without
    ''' showing a flyout. Every exit path hides the busy overlay before showing a message or the
    ''' flyout.
    ''' </summary>
    Private Async Sub rluSites_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rluSites.ButtonClick
        Dim lookUp As LookUpEdit = CType(sender, LookUpEdit)
        Me.ShowBusyOverlay(False)

        ' Both edit and add require a selected site, because the add path is also rejected when
        ' the lookup is empty.
        If (e.Button.Index = 1 Or e.Button.Index = 2) AndAlso lookUp.EditValue Is Nothing Then
            Me.HideBusyOverlay()
            XtraMessageBox.Show("No Site selected to edit")
            Exit Sub
        End If

        ' Any value that is not an Entity stops here, whichever button was pressed.
        Dim site As Entity = TryCast(lookUp.EditValue, Entity)
        If site Is Nothing Then
            Me.HideBusyOverlay()
            XtraMessageBox.Show("Unexpected value")
            Exit Sub
        End If

        Dim client As Entity = Me.Sale?.Client
        If client Is Nothing Then
            Me.HideBusyOverlay()
            XtraMessageBox.Show("Unexpected sale client value")
            Exit Sub
        End If

        ' All changes go through a nested unit of work, so cancelling the flyout can discard them
        ' without touching Session.
        Dim nuow As NestedUnitOfWork = Me.Session.This.BeginNestedUnitOfWork()
        Dim editEntity As Entity = Nothing
        Dim isNew As Boolean = False
        Dim selectLength As Integer = 0

        If e.Button.Index = 1 Then
            ' GetNestedObject returns the site's copy inside nuow, so the edits stay in the nested
            ' session until they are committed.
            Dim nestedSite As Entity = nuow.GetNestedObject(Of Entity)(site)
            editEntity = nestedSite
            isNew = False
        ElseIf e.Button.Index = 2 Then
            Dim newSite As New Entity(nuow)
            Dim parentClient As Entity = nuow.GetNestedObject(Of Entity)(client)
            Dim tradingName As String = parentClient.TradingName

            ' When the name contains a dash, the text after the last dash is dropped and the
            ' remaining parts are trimmed and joined with spaces. For example, "Acme - North -
            ' Main" becomes "Acme North" and then "Acme North - New Site". A name without a dash
            ' is kept whole.
            If tradingName.Split("-"c).Length > 1 Then
                Dim parts As String() = tradingName.Split("-"c)
                tradingName = ""
                For i As Integer = 0 To parts.Length - 2
                    If Not String.IsNullOrEmpty(tradingName) Then
                        tradingName &= " "
                    End If
                    tradingName &= parts(i).Trim()
                Next
            End If

            newSite.Dealer = parentClient.Dealer
            With newSite
                ' The new site is attached to the client's parent entity when the client has one,
                ' and otherwise to the client itself.
                newSite.ParentEntity = If(parentClient.ParentEntity IsNot Nothing, parentClient.ParentEntity, parentClient)
                .TradingName = tradingName & " - New Site"
                .LegalName = parentClient.LegalName
                .ACN = parentClient.ACN
                .ABN = parentClient.ABN
                .CIDN = parentClient.CIDN
                .Industry = parentClient.Industry
                .TelstraBusinessUnit = parentClient.TelstraBusinessUnit
                .CompanyType = parentClient.CompanyType
                .Contact1DisplayName = parentClient.Contact1DisplayName
                .Contact1FirstName = parentClient.Contact1FirstName
                .Contact1LastName = parentClient.Contact1LastName
                .Contact1Position = parentClient.Contact1Position
                .Contact1Phone = parentClient.Contact1Phone
                .Contact1AltPhone = parentClient.Contact1AltPhone
                .Contact1Email = parentClient.Contact1Email
            End With
            parentClient.Sites.Add(newSite)
            editEntity = newSite
            isNew = False
            ' This is 8, the length of "New Site", and it is passed as the flyout's last argument.
            selectLength = "New Site".Length
        End If

        Me.HideBusyOverlay()

        If editEntity Is Nothing Then
            nuow.Dispose()
            Exit Sub
        End If

        ' isNew is False in both branches, so the flyout receives the string "False".
        Dim result As DialogResult = Await BelnorexClientSimpleEdit.ShowFlyoutAsync(Me, editEntity, CStr(isNew), True, True, True, True, False, selectLength)
        If result = DialogResult.OK Then
            ' Committing a nested unit of work pushes its changes into the parent Session. The
            ' sites collection is then refreshed, and the parent-session copy of the edited site
            ' is written into the grid's site editor, but only when the site column is focused.
            nuow.CommitChanges()
            Me.UpdateSitesCollection()
            Dim parentSite As Entity = nuow.GetParentObject(Of Entity)(editEntity)
            gvServiceBand.ShowEditor()
            If TypeOf gvServiceBand.ActiveEditor Is LookUpEdit AndAlso gvServiceBand.FocusedColumn Is colBandSite Then
                CType(gvServiceBand.ActiveEditor, LookUpEdit).EditValue = parentSite
                gvServiceBand.PostEditor()
            End If
        Else
            ' Cancelling discards both edits and any newly created site.
            nuow.DropChanges()
        End If
        ' The unit of work is disposed whether the changes were committed or dropped.
        nuow.Dispose()
    End Sub

    ''' <summary>
    ''' As an Async Sub this cannot be awaited, so the assignment happens only after the picker
    ''' closes. Mobile services filter the picker by product type: Mro, Aro and Device use their
    ''' matching filters, and every other type uses the Mobile filter. Non-mobile services open
    ''' unfiltered, seeded with the current product's CommissionCode.
    ''' </summary>
    Private Async Sub UpdateVendorServiceProduct(vs As VendorService, productType As VendorServiceCommission.ProductTypeEnum)
        Dim productId As Integer = -1

        If vs.IsMobile Then
            If productType = VendorServiceCommission.ProductTypeEnum.Mro Then
                productId = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, "", False, BelnorexGridVendorServiceProduct.ProductFilterEnum.Mro)
            ElseIf productType = VendorServiceCommission.ProductTypeEnum.Aro Then
                productId = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, "", False, BelnorexGridVendorServiceProduct.ProductFilterEnum.Aro)
            ElseIf productType = VendorServiceCommission.ProductTypeEnum.Device Then
                productId = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, "", False, BelnorexGridVendorServiceProduct.ProductFilterEnum.MobileDevice)
            Else
                productId = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, "", False, BelnorexGridVendorServiceProduct.ProductFilterEnum.Mobile)
            End If
        Else
            productId = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, vs.Product?.CommissionCode, False, BelnorexGridVendorServiceProduct.ProductFilterEnum.None)
        End If

        ' productId stays -1 unless the picker returns one, and any id of 0 or less leaves the
        ' service unchanged. A product type not listed in the Select Case is also ignored.
        If productId > 0 Then
            Dim product As VendorServiceProduct = Session.GetObjectByKey(Of VendorServiceProduct)(productId)
            Select Case productType
                Case VendorServiceCommission.ProductTypeEnum.Service
                    vs.Product = product
                Case VendorServiceCommission.ProductTypeEnum.Installation
                    vs.InstallationProduct = product
                Case VendorServiceCommission.ProductTypeEnum.Mro
                    vs.MroProduct = product
                Case VendorServiceCommission.ProductTypeEnum.Aro
                    vs.AroProduct = product
                Case VendorServiceCommission.ProductTypeEnum.Device
                    vs.DeviceProduct = product
                Case VendorServiceCommission.ProductTypeEnum.UpgradeFrom
                    vs.UpgradeFromService = product
                Case VendorServiceCommission.ProductTypeEnum.Bonus
                    vs.BonusProduct = product
            End Select
        End If
    End Sub

    Private Async Sub rbteUpgradeService_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbteUpgradeService.ButtonClick
        ' The button tagged "select" opens an unfiltered picker, and any other button clears
        ' UpgradeFromService on the focused service.
        If e.Button.Tag = "select" Then
            Dim productId As Integer = Await BelnorexGridVendorServiceProduct.SelectProductAsync(Me, "", False, BelnorexGridVendorServiceProduct.ProductFilterEnum.None)
            If productId > 0 Then
                CType(gvServiceBand.GetFocusedRow(), VendorService).UpgradeFromService = Session.GetObjectByKey(Of VendorServiceProduct)(productId)
            End If
        Else
            CType(gvServiceBand.GetFocusedRow(), VendorService).UpgradeFromService = Nothing
        End If
    End Sub

#Region "Commissions"

    ''' <summary>
    ''' The members take the values 0 to 3 in declared order.
    ''' </summary>
    Private Enum CommissionDetailIndexEnum
        VendorCommission
        DealerCommission
        DealerPayment
        VendorPayment
    End Enum

#End Region

#End Region

End Class
