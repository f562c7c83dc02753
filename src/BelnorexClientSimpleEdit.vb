' Edits a client Entity by binding its company, address and two contact sets to editors, and
' tracks whether the entity currently has errors. Assigning Client detaches the previous entity,
' binds the new one, listens to its Changed event and recomputes IsValidated, which raises
' ValidatedStateChanged only when the value flips. The Show properties toggle layout items, and
' Load picks the default tabs and fills the lookups. ShowFlyoutAsync hosts a fresh instance in a
' slide-in panel with Save and Cancel buttons, waits for the panel to hide, then releases the
' entity and returns the chosen result.
Imports Belnorex.Data.Objects
Imports Belnorex.xUtils
Imports Belnorex.Extensions
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.Xpo
Imports Belnorex.Resources

Public Class BelnorexClientSimpleEdit
    Inherits UserControl


    ''' <summary>
    ''' Shared by every instance and incremented in the constructor, so instances get sequential ids
    ''' starting at 0.
    ''' </summary>
    Private Shared CounterId As Integer = 0
    ''' <summary>
    ''' Raised by the IsValidated setter only when the stored value actually changes.
    ''' </summary>
    Public Event ValidatedStateChanged As EventHandler
    Private fClient As Entity
    Private fIsValidated As Boolean = False
    ''' <summary>
    ''' Copied from CounterId at construction, so the first instance gets 0, the next 1, and so on.
    ''' </summary>
    Private UniqueId As Integer = 0

    Public Sub New()
        InitializeComponent()
        UniqueId = CounterId
        CounterId += 1
    End Sub
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property AppearanceTitle() As AppearanceObject
        Get
            Return txtTitle.AppearanceItemCaption
        End Get
    End Property
    Public Property Client As Entity
        Get
            Return fClient
        End Get
        Set(ByVal Value As Entity)
            ' Teardown runs only when a different entity (or Nothing) replaces the current one. It
            ' detaches Client_Changed and clears bindings and the error provider, so the old
            ' entity is no longer edited or validated through this control.
            If fClient IsNot Nothing AndAlso Value IsNot fClient Then
                RemoveHandler Client.Changed, AddressOf Client_Changed
                Controls.Unbind()
                adrPostal.Unbind()
                Me.adrSite.Unbind()
                Me.errProvider.DataSource = Nothing
            End If
            fClient = Value
            ' When the new value is Nothing, the control is left unbound and IsValidated keeps its
            ' last value.
            If Client IsNot Nothing Then
                ' Pointing the error provider at the entity lets it show the entity's field errors
                ' beside the bound editors.
                Me.errProvider.DataSource = Client
                AddHandler Client.Changed, AddressOf Client_Changed
                With Entity.Fields


                    txtTradingName.Bind(Client, .TradingName, BindType.Normal, Nothing)
                    txtLegalName.Bind(Client, .LegalName, BindType.Normal, Nothing)
                    txtDisplayName.Bind(Client, .DisplayName, BindType.Normal, Nothing)
                    txtACN.Bind(Client, .ACN, BindType.Normal, Nothing)
                    txtABN.Bind(Client, .ABN, BindType.Normal, Nothing)
                    ' Lookup editors bind with BindType.Key, while plain text editors use
                    ' BindType.Normal.
                    luCompanyType.Bind(Client, .CompanyType, BindType.Key, Nothing)
                    txtCIDN.Bind(Client, .CIDN, BindType.Normal, Nothing)
                    luBusinessUnit.Bind(Client, .ElteraBusinessUnit, BindType.Key, Nothing)
                    luIndustry.Bind(Client, .Industry, BindType.Key, Nothing)
                    luDealer.Bind(Client, .Dealer, BindType.Key, Nothing)
                    ' Both address editors bind the same Country field, so a country change in one
                    ' shows in the other.
                    Me.adrSite.BindObject(Client, .Street, .Street2, .Suburb, .State, .PostCode, .Country)
                    Me.adrPostal.BindObject(Client, .PostalAddress1, .PostalAddress2, .PostalSuburb, .PostalState, .PostalPostCode, .Country)
                    txtPrimaryDisplayName.Bind(Client, .Contact1DisplayName, BindType.Normal, Nothing)
                    txtPrimaryFirstName.Bind(Client, .Contact1FirstName, BindType.Normal, Nothing)
                    txtPrimaryLastName.Bind(Client, .Contact1LastName, BindType.Normal, Nothing)
                    txtPrimaryPosition.Bind(Client, .Contact1Position, BindType.Normal, Nothing)
                    txtPrimaryPhone.Bind(Client, .Contact1Phone, BindType.Normal, Nothing)
                    txtPrimaryMobile.Bind(Client, .Contact1AltPhone, BindType.Normal, Nothing)
                    txtPrimaryEmail.Bind(Client, .Contact1Email, BindType.Normal, Nothing)
                    txtSecondaryDisplayName.Bind(Client, .Contact2DisplayName, BindType.Normal, Nothing)
                    txtSecondaryFirstName.Bind(Client, .Contact2FirstName, BindType.Normal, Nothing)
                    txtSecondaryLastName.Bind(Client, .Contact2LastName, BindType.Normal, Nothing)
                    txtSecondaryPosition.Bind(Client, .Contact2Position, BindType.Normal, Nothing)
                    txtSecondaryPhone.Bind(Client, .Contact2Phone, BindType.Normal, Nothing)
                    txtSecondaryMobile.Bind(Client, .Contact2AltPhone, BindType.Normal, Nothing)
                    txtSecondaryEmail.Bind(Client, .Contact2Email, BindType.Normal, Nothing)

                End With
                ' Sets the starting validation state for the newly bound entity; later changes are
                ' tracked through Client_Changed.
                Me.IsValidated = Not Client.HasErrors
            End If
        End Set
    End Property
    ''' <summary>
    ''' Focuses the trading name editor and optionally selects its last characters. For example,
    ''' with text "Acme Pty Ltd" (length 12) and 3, it selects from index 9 for 3 characters, giving
    ''' "Ltd"; a count of 20 is clamped to 12 and selects the whole text.
    ''' </summary>
    Public Sub FocusTradingNameText(Optional ByVal charLengthFromEndToSelect As Integer = 0)
        txtTradingName.Select()
        ' Selection is skipped when the value is DBNull or empty, or when the count is zero or
        ' negative, leaving just the focus.
        If txtTradingName.EditValue IsNot System.DBNull.Value AndAlso Not String.IsNullOrEmpty(CStr(txtTradingName.EditValue)) AndAlso charLengthFromEndToSelect > 0 Then
            If charLengthFromEndToSelect > txtTradingName.Text.Length Then charLengthFromEndToSelect = txtTradingName.Text.Length
            txtTradingName.Select(txtTradingName.Text.Length - charLengthFromEndToSelect, charLengthFromEndToSelect)
        End If
    End Sub
    Public Property IsValidated As Boolean
        Get
            Return fIsValidated
        End Get
        Private Set(ByVal Value As Boolean)
            ' Comparing first keeps repeated entity changes that leave the error state the same
            ' from raising the event again.
            If fIsValidated <> Value Then
                fIsValidated = Value
                RaiseEvent ValidatedStateChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property ShowBusinessUnit As Boolean
        Get
            Return Me.lciBusinessUnit.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.lciBusinessUnit.SetVisible(value)
        End Set
    End Property

    Public Property ShowCompanyType As Boolean
        Get
            Return Me.lciCompanyType.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.lciCompanyType.SetVisible(value)
        End Set
    End Property
    Public Property ShowDealer As Boolean
        Get
            Return Me.lciDealer.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.lciDealer.SetVisible(value)
        End Set
    End Property
    Public Property ShowIndustry As Boolean
        Get
            Return Me.lciIndustry.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.lciIndustry.SetVisible(value)
        End Set
    End Property
    Public Property ShowPostal As Boolean
        Get
            Return lcgAddresses.ShowTabHeader
        End Get
        Set(ByVal value As Boolean)
            lcgAddresses.ShowTabHeader = value
            ' When the tab headers are hidden the user can't switch tabs, so the street page is
            ' forced to be the one shown.
            If Not lcgAddresses.ShowTabHeader Then lcgAddresses.SelectedTabPage = lcgStreet
        End Set
    End Property
    Public Property ShowTitle As Boolean
        Get
            Return txtTitle.Visible
        End Get
        Set(ByVal value As Boolean)
            txtTitle.SetVisible(value)
        End Set
    End Property
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    <System.ComponentModel.Bindable(True)>
    Public Overrides Property Text As String
        Get
            Return txtTitle.Text
        End Get
        Set(ByVal value As String)
            txtTitle.Text = value
        End Set
    End Property
    Private Shared Sub pnlClient_Hidden(sender As Object, e As FlyoutPanelEventArgs)
    End Sub
    ''' <summary>
    ''' Runs on every change to the bound entity and recomputes whether it has errors.
    ''' </summary>
    Private Sub Client_Changed(ByVal sender As Object, ByVal e As ObjectChangeEventArgs)
        IsValidated = Not Client.HasErrors
    End Sub
    ''' <summary>
    ''' Resets both tab groups to their first pages and starts filling the four lookup editors; Load
    ''' does not wait on these calls.
    ''' </summary>
    Private Sub BelnorexClientSimpleEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.lcgAddresses.SelectedTabPage = Me.lcgStreet
        Me.lcgContacts.SelectedTabPage = lcgPrimaryContact
        LookupEditSetupProvider.SetupLookupEditAsync(Of EntityCompanyType)(Me.luCompanyType, Nothing, False, False, False, False)
        LookupEditSetupProvider.SetupLookupEditAsync(Of EntityIndustry)(Me.luIndustry, Nothing, False, False, False, False)
        LookupEditSetupProvider.SetupLookupEditAsync(Of EntityElteraBusinessUnit)(Me.luBusinessUnit, Nothing, False, False, False, False)
        LookupEditSetupProvider.SetupLookupEditAsync(Of Dealer)(Me.luDealer, Nothing, False, False, False, False)
    End Sub

    Private Sub lcgContacts_CustomHeaderButtonClick(sender As Object, e As CustomHeaderButtonEventArgs) Handles lcgContacts.CustomHeaderButtonClick
        ' Only Yes clears; No and Cancel both leave the contact unchanged.
        If XtraMessageBox.Show("Are you sure you want to clear the current displayed contact details?", "Confirm clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The primary tab clears Contact1 fields and any other selected tab clears Contact2
            ' fields. The entity properties are set directly, so the bound editors and validation
            ' are driven from the entity side.
            If lcgContacts.SelectedTabPage Is lcgPrimaryContact Then
                Client.Contact1DisplayName = String.Empty
                Client.Contact1FirstName = String.Empty
                Client.Contact1LastName = String.Empty
                Client.Contact1Position = String.Empty
                Client.Contact1Phone = String.Empty
                Client.Contact1AltPhone = String.Empty
                Client.Contact1Email = String.Empty
            Else
                Client.Contact2DisplayName = String.Empty
                Client.Contact2FirstName = String.Empty
                Client.Contact2LastName = String.Empty
                Client.Contact2Position = String.Empty
                Client.Contact2Phone = String.Empty
                Client.Contact2AltPhone = String.Empty
                Client.Contact2Email = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a flyout panel around a new editor for the given entity, applies the caption and
    ''' visibility options, shows it, and completes once the panel is hidden. It returns OK only
    ''' when the button tagged "save" was clicked; any other way of closing leaves the result at
    ''' Cancel.
    ''' </summary>
    Public Shared Async Function ShowFlyoutAsync(ByVal parentControl As Control, ByVal Client As Entity, Optional ByVal Caption As String = Nothing, Optional ByVal ShowDealer As Boolean = True, Optional ByVal ShowPostal As Boolean = True, Optional ByVal ShowTitle As Boolean = True, Optional ByVal ShowIndustry As Boolean = True, Optional ByVal ShowCompanyType As Boolean = False, Optional ByVal SelectTradingNameFromEnd As Integer = 0) As Task(Of DialogResult)
        Dim pnlClient As New FlyoutPanel

        Dim FlyoutPanelControl1 As New FlyoutPanelControl
        Dim editClient As New BelnorexClientSimpleEdit
        Dim saveImageOptions As New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions
        Dim cancelImageOptions As New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions
        ' Initialization and layout are suspended while the panel, its content control and the
        ' editor are configured, then resumed together after all settings are applied.
        CType(pnlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlClient.SuspendLayout()
        CType(FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        FlyoutPanelControl1.SuspendLayout()

        parentControl.Controls.Add(pnlClient)
        pnlClient.Controls.Add(FlyoutPanelControl1)
        pnlClient.Location = New Point(1057, 5)
        pnlClient.Name = "pnlClient"
        pnlClient.OwnerControl = parentControl
        pnlClient.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight
        pnlClient.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Slide
        pnlClient.OptionsButtonPanel.ButtonPanelLocation = FlyoutPanelButtonPanelLocation.Bottom
        saveImageOptions.SvgImage = Belnorex.Resources.Images.SaveSvg
        saveImageOptions.SvgImageSize = New Size(16, 16)
        cancelImageOptions.SvgImage = Belnorex.Resources.Images.CancelSvg
        cancelImageOptions.SvgImageSize = New Size(16, 16)
        ' A new entity gets a "Create" caption on the save button, an existing one "Save". The
        ' tags "save" and "cancel" are what the ButtonClick handler checks.
        Dim pb1 As New PeekFormButton(If(Client.IsNew, "Create", "Save"), True, saveImageOptions, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, String.Empty, -1, True, Nothing, True, False, True, "save", -1, False)
        Dim pb2 As New PeekFormButton("Cancel", True, cancelImageOptions, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, String.Empty, -1, True, Nothing, True, False, True, "cancel", -1, False)
        pnlClient.OptionsButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {pb1, pb2})
        pnlClient.OptionsButtonPanel.ShowButtonPanel = True
        pnlClient.Padding = New System.Windows.Forms.Padding(0, 0, 0, 30)
        pnlClient.Size = New Size(615, 520)
        pnlClient.TabIndex = 2
        FlyoutPanelControl1.Controls.Add(editClient)
        FlyoutPanelControl1.Dock = DockStyle.Fill
        FlyoutPanelControl1.FlyoutPanel = pnlClient
        FlyoutPanelControl1.Location = New Point(0, 0)
        FlyoutPanelControl1.Name = "FlyoutPanelControl2"
        FlyoutPanelControl1.Size = New Size(615, 490)
        FlyoutPanelControl1.TabIndex = 0
        editClient.AppearanceTitle.FontSizeDelta = 3
        editClient.AppearanceTitle.FontStyleDelta = FontStyle.Bold
        editClient.AppearanceTitle.Options.UseFont = True
        ' These are default settings; the caption, Client and most Show options are overwritten
        ' from the parameters further down, while ShowBusinessUnit stays on.
        editClient.Client = Nothing
        editClient.Dock = DockStyle.Fill
        editClient.Location = New Point(2, 2)
        editClient.Name = "editClient"
        editClient.ShowBusinessUnit = True
        editClient.ShowCompanyType = True
        editClient.ShowDealer = True
        editClient.ShowIndustry = True
        editClient.ShowPostal = False
        editClient.ShowTitle = True
        editClient.Size = New Size(611, 486)
        editClient.TabIndex = 0
        editClient.Text = "New Site"
        CType(pnlClient, System.ComponentModel.ISupportInitialize).EndInit()
        pnlClient.ResumeLayout(False)
        CType(FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        FlyoutPanelControl1.ResumeLayout(False)

        Dim fpClosed As Boolean = False
        Dim result As DialogResult = DialogResult.Cancel

        ' Any button click closes the panel after recording the result; closing raises Hidden,
        ' which ends the wait loop below.
        AddHandler pnlClient.ButtonClick, Sub(o, e)
                                              Dim currentSession = editClient.Client.Session
                                              If e.Button.Tag = "save" Then
                                                  result = DialogResult.OK
                                              ElseIf e.Button.Tag = "close" Then
                                                  result = DialogResult.Cancel
                                              End If
                                              pnlClient.HidePopup()
                                          End Sub
        ' The flag is the only signal the polling loop reads to know the panel has closed.
        AddHandler pnlClient.Hidden, Sub(o, e)
                                         fpClosed = True
                                     End Sub

        ' Without a caption the title keeps the default "New Site".
        If Caption IsNot Nothing Then editClient.Text = Caption
        ' The entity is bound before the visibility options and focus are applied, so the trading
        ' name already holds the entity's value when its end is selected.
        editClient.Client = Client
        editClient.ShowDealer = ShowDealer
        editClient.ShowTitle = ShowTitle
        editClient.ShowPostal = ShowPostal
        editClient.ShowCompanyType = ShowCompanyType
        editClient.ShowIndustry = ShowIndustry
        editClient.FocusTradingNameText(SelectTradingNameFromEnd)

        pnlClient.ShowPopup()

        ' Polls every 500 ms instead of awaiting the Hidden event directly, so the result can
        ' arrive up to half a second after the panel closes.
        While True
            Await Task.Delay(500)
            If fpClosed Then
                ' Setting Client to Nothing first detaches the Changed handler and clears bindings
                ' and the error provider before the editor and panel are disposed.
                editClient.Client = Nothing
                editClient.Dispose()
                editClient = Nothing
                pnlClient.Dispose()
                pnlClient = Nothing

                Return result
            End If
        End While
    End Function

End Class
