<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexClientSimpleEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim LabelControlAppearanceObject1 As DevExpress.XtraEditors.LabelControlAppearanceObject = New DevExpress.XtraEditors.LabelControlAppearanceObject()
        Dim LabelControlAppearanceObject2 As DevExpress.XtraEditors.LabelControlAppearanceObject = New DevExpress.XtraEditors.LabelControlAppearanceObject()
        Dim ImageOptions55 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject34 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.luDealer = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luIndustry = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luBusinessUnit = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luCompanyType = New Belnorex.xUi.BelnorexLookupEdit()
        Me.txtPrimaryLastName = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrimaryFirstName = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryLastName = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryFirstName = New DevExpress.XtraEditors.TextEdit()
        Me.txtCIDN = New DevExpress.XtraEditors.TextEdit()
        Me.adrPostal = New Belnorex.BelnorexAddress()
        Me.txtPrimaryPosition = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrimaryMobile = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrimaryPhone = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrimaryEmail = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrimaryDisplayName = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryPosition = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryEmail = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryMobile = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryPhone = New DevExpress.XtraEditors.TextEdit()
        Me.txtSecondaryDisplayName = New DevExpress.XtraEditors.TextEdit()
        Me.adrSite = New Belnorex.BelnorexAddress()
        Me.txtABN = New DevExpress.XtraEditors.TextEdit()
        Me.txtACN = New DevExpress.XtraEditors.TextEdit()
        Me.txtLegalName = New DevExpress.XtraEditors.TextEdit()
        Me.txtTradingName = New DevExpress.XtraEditors.TextEdit()
        Me.txtDisplayName = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup11 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciLegalName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciACN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciABN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtTitle = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.lcgContacts = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.lcgPrimaryContact = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciPrimaryDisplayName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryPhone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryMobile = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryPosition = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryFirstName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPrimaryLastName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgSecondaryContact = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciSecondaryContact = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryPhone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryMobile = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryPosition = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryFirstName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSecondaryLastName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lcgAddresses = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.lcgStreet = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem64 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgPostal = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTradingName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDisplayName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCompanyType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCIDN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciBusinessUnit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciIndustry = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDealer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.errProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.luDealer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luIndustry.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luBusinessUnit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luCompanyType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryLastName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryFirstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryLastName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryFirstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCIDN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryMobile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryPhone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryDisplayName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryMobile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryPhone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecondaryDisplayName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtABN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtACN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLegalName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTradingName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisplayName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLegalName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciACN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciABN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgPrimaryContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryDisplayName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPrimaryLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgSecondaryContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSecondaryLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgStreet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgPostal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDisplayName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCompanyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCIDN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciBusinessUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciIndustry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.luDealer)
        Me.LayoutControl2.Controls.Add(Me.luIndustry)
        Me.LayoutControl2.Controls.Add(Me.luBusinessUnit)
        Me.LayoutControl2.Controls.Add(Me.luCompanyType)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryLastName)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryFirstName)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryLastName)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryFirstName)
        Me.LayoutControl2.Controls.Add(Me.txtCIDN)
        Me.LayoutControl2.Controls.Add(Me.adrPostal)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryPosition)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryMobile)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryPhone)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryEmail)
        Me.LayoutControl2.Controls.Add(Me.txtPrimaryDisplayName)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryPosition)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryEmail)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryMobile)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryPhone)
        Me.LayoutControl2.Controls.Add(Me.txtSecondaryDisplayName)
        Me.LayoutControl2.Controls.Add(Me.adrSite)
        Me.LayoutControl2.Controls.Add(Me.txtABN)
        Me.LayoutControl2.Controls.Add(Me.txtACN)
        Me.LayoutControl2.Controls.Add(Me.txtLegalName)
        Me.LayoutControl2.Controls.Add(Me.txtTradingName)
        Me.LayoutControl2.Controls.Add(Me.txtDisplayName)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup11
        Me.LayoutControl2.Size = New System.Drawing.Size(626, 602)
        Me.LayoutControl2.TabIndex = 1
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'luDealer
        '
        Me.luDealer.Location = New System.Drawing.Point(84, 27)
        Me.luDealer.Name = "luDealer"
        Me.luDealer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.luDealer.Size = New System.Drawing.Size(537, 20)
        Me.luDealer.StyleController = Me.LayoutControl2
        Me.luDealer.TabIndex = 33
        '
        'luIndustry
        '
        Me.luIndustry.Location = New System.Drawing.Point(394, 171)
        Me.luIndustry.Name = "luIndustry"
        Me.luIndustry.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.luIndustry.Size = New System.Drawing.Size(227, 20)
        Me.luIndustry.StyleController = Me.LayoutControl2
        Me.luIndustry.TabIndex = 32
        '
        'luBusinessUnit
        '
        Me.luBusinessUnit.Location = New System.Drawing.Point(84, 171)
        Me.luBusinessUnit.Name = "luBusinessUnit"
        Me.luBusinessUnit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.luBusinessUnit.Size = New System.Drawing.Size(227, 20)
        Me.luBusinessUnit.StyleController = Me.LayoutControl2
        Me.luBusinessUnit.TabIndex = 31
        '
        'luCompanyType
        '
        Me.luCompanyType.Location = New System.Drawing.Point(84, 147)
        Me.luCompanyType.Name = "luCompanyType"
        Me.luCompanyType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.luCompanyType.Size = New System.Drawing.Size(227, 20)
        Me.luCompanyType.StyleController = Me.LayoutControl2
        Me.luCompanyType.TabIndex = 30
        '
        'txtPrimaryLastName
        '
        Me.txtPrimaryLastName.Location = New System.Drawing.Point(394, 357)
        Me.txtPrimaryLastName.Name = "txtPrimaryLastName"
        Me.txtPrimaryLastName.Size = New System.Drawing.Size(221, 20)
        Me.txtPrimaryLastName.StyleController = Me.LayoutControl2
        Me.txtPrimaryLastName.TabIndex = 29
        '
        'txtPrimaryFirstName
        '
        Me.txtPrimaryFirstName.Location = New System.Drawing.Point(90, 357)
        Me.txtPrimaryFirstName.Name = "txtPrimaryFirstName"
        Me.txtPrimaryFirstName.Size = New System.Drawing.Size(221, 20)
        Me.txtPrimaryFirstName.StyleController = Me.LayoutControl2
        Me.txtPrimaryFirstName.TabIndex = 28
        '
        'txtSecondaryLastName
        '
        Me.txtSecondaryLastName.Location = New System.Drawing.Point(394, 357)
        Me.txtSecondaryLastName.Name = "txtSecondaryLastName"
        Me.txtSecondaryLastName.Size = New System.Drawing.Size(221, 20)
        Me.txtSecondaryLastName.StyleController = Me.LayoutControl2
        Me.txtSecondaryLastName.TabIndex = 27
        '
        'txtSecondaryFirstName
        '
        Me.txtSecondaryFirstName.Location = New System.Drawing.Point(90, 357)
        Me.txtSecondaryFirstName.Name = "txtSecondaryFirstName"
        Me.txtSecondaryFirstName.Size = New System.Drawing.Size(221, 20)
        Me.txtSecondaryFirstName.StyleController = Me.LayoutControl2
        Me.txtSecondaryFirstName.TabIndex = 26
        '
        'txtCIDN
        '
        Me.txtCIDN.Location = New System.Drawing.Point(394, 147)
        Me.txtCIDN.Name = "txtCIDN"
        Me.txtCIDN.Size = New System.Drawing.Size(227, 20)
        Me.txtCIDN.StyleController = Me.LayoutControl2
        Me.txtCIDN.TabIndex = 22
        '
        'adrPostal
        '
        Me.adrPostal.IsReadOnly = False
        Me.adrPostal.LabelAppearance = LabelControlAppearanceObject1
        Me.adrPostal.Location = New System.Drawing.Point(8, 220)
        Me.adrPostal.MinimumSize = New System.Drawing.Size(360, 0)
        Me.adrPostal.Name = "adrPostal"
        Me.adrPostal.Size = New System.Drawing.Size(610, 78)
        Me.adrPostal.TabIndex = 21
        Me.adrPostal.Text = "Postal Address:"
        '
        'txtPrimaryPosition
        '
        Me.txtPrimaryPosition.Location = New System.Drawing.Point(90, 381)
        Me.txtPrimaryPosition.Name = "txtPrimaryPosition"
        Me.txtPrimaryPosition.Size = New System.Drawing.Size(525, 20)
        Me.txtPrimaryPosition.StyleController = Me.LayoutControl2
        Me.txtPrimaryPosition.TabIndex = 20
        '
        'txtPrimaryMobile
        '
        Me.txtPrimaryMobile.Location = New System.Drawing.Point(394, 405)
        Me.txtPrimaryMobile.Name = "txtPrimaryMobile"
        Me.txtPrimaryMobile.Size = New System.Drawing.Size(221, 20)
        Me.txtPrimaryMobile.StyleController = Me.LayoutControl2
        Me.txtPrimaryMobile.TabIndex = 19
        '
        'txtPrimaryPhone
        '
        Me.txtPrimaryPhone.Location = New System.Drawing.Point(90, 405)
        Me.txtPrimaryPhone.Name = "txtPrimaryPhone"
        Me.txtPrimaryPhone.Size = New System.Drawing.Size(221, 20)
        Me.txtPrimaryPhone.StyleController = Me.LayoutControl2
        Me.txtPrimaryPhone.TabIndex = 18
        '
        'txtPrimaryEmail
        '
        Me.txtPrimaryEmail.Location = New System.Drawing.Point(90, 429)
        Me.txtPrimaryEmail.Name = "txtPrimaryEmail"
        Me.txtPrimaryEmail.Size = New System.Drawing.Size(525, 20)
        Me.txtPrimaryEmail.StyleController = Me.LayoutControl2
        Me.txtPrimaryEmail.TabIndex = 17
        '
        'txtPrimaryDisplayName
        '
        Me.txtPrimaryDisplayName.Location = New System.Drawing.Point(90, 333)
        Me.txtPrimaryDisplayName.Name = "txtPrimaryDisplayName"
        Me.txtPrimaryDisplayName.Size = New System.Drawing.Size(525, 20)
        Me.txtPrimaryDisplayName.StyleController = Me.LayoutControl2
        Me.txtPrimaryDisplayName.TabIndex = 16
        '
        'txtSecondaryPosition
        '
        Me.txtSecondaryPosition.Location = New System.Drawing.Point(90, 381)
        Me.txtSecondaryPosition.Name = "txtSecondaryPosition"
        Me.txtSecondaryPosition.Size = New System.Drawing.Size(525, 20)
        Me.txtSecondaryPosition.StyleController = Me.LayoutControl2
        Me.txtSecondaryPosition.TabIndex = 15
        '
        'txtSecondaryEmail
        '
        Me.txtSecondaryEmail.Location = New System.Drawing.Point(90, 429)
        Me.txtSecondaryEmail.Name = "txtSecondaryEmail"
        Me.txtSecondaryEmail.Size = New System.Drawing.Size(525, 20)
        Me.txtSecondaryEmail.StyleController = Me.LayoutControl2
        Me.txtSecondaryEmail.TabIndex = 14
        '
        'txtSecondaryMobile
        '
        Me.txtSecondaryMobile.Location = New System.Drawing.Point(394, 405)
        Me.txtSecondaryMobile.Name = "txtSecondaryMobile"
        Me.txtSecondaryMobile.Size = New System.Drawing.Size(221, 20)
        Me.txtSecondaryMobile.StyleController = Me.LayoutControl2
        Me.txtSecondaryMobile.TabIndex = 13
        '
        'txtSecondaryPhone
        '
        Me.txtSecondaryPhone.Location = New System.Drawing.Point(90, 405)
        Me.txtSecondaryPhone.Name = "txtSecondaryPhone"
        Me.txtSecondaryPhone.Size = New System.Drawing.Size(221, 20)
        Me.txtSecondaryPhone.StyleController = Me.LayoutControl2
        Me.txtSecondaryPhone.TabIndex = 12
        '
        'txtSecondaryDisplayName
        '
        Me.txtSecondaryDisplayName.Location = New System.Drawing.Point(90, 333)
        Me.txtSecondaryDisplayName.Name = "txtSecondaryDisplayName"
        Me.txtSecondaryDisplayName.Size = New System.Drawing.Size(525, 20)
        Me.txtSecondaryDisplayName.StyleController = Me.LayoutControl2
        Me.txtSecondaryDisplayName.TabIndex = 11
        '
        'adrSite
        '
        Me.adrSite.IsReadOnly = False
        Me.adrSite.LabelAppearance = LabelControlAppearanceObject2
        Me.adrSite.Location = New System.Drawing.Point(8, 220)
        Me.adrSite.MinimumSize = New System.Drawing.Size(360, 0)
        Me.adrSite.Name = "adrSite"
        Me.adrSite.Size = New System.Drawing.Size(610, 78)
        Me.adrSite.TabIndex = 9
        Me.adrSite.Text = "Site Address:"
        '
        'txtABN
        '
        Me.txtABN.EditValue = ""
        Me.txtABN.Location = New System.Drawing.Point(394, 123)
        Me.txtABN.Name = "txtABN"
        Me.txtABN.Size = New System.Drawing.Size(227, 20)
        Me.txtABN.StyleController = Me.LayoutControl2
        Me.txtABN.TabIndex = 8
        '
        'txtACN
        '
        Me.txtACN.Location = New System.Drawing.Point(84, 123)
        Me.txtACN.Name = "txtACN"
        Me.txtACN.Size = New System.Drawing.Size(227, 20)
        Me.txtACN.StyleController = Me.LayoutControl2
        Me.txtACN.TabIndex = 7
        '
        'txtLegalName
        '
        Me.txtLegalName.Location = New System.Drawing.Point(84, 75)
        Me.txtLegalName.Name = "txtLegalName"
        Me.txtLegalName.Size = New System.Drawing.Size(537, 20)
        Me.txtLegalName.StyleController = Me.LayoutControl2
        Me.txtLegalName.TabIndex = 6
        '
        'txtTradingName
        '
        Me.txtTradingName.Location = New System.Drawing.Point(84, 51)
        Me.txtTradingName.Name = "txtTradingName"
        Me.txtTradingName.Size = New System.Drawing.Size(537, 20)
        Me.txtTradingName.StyleController = Me.LayoutControl2
        Me.txtTradingName.TabIndex = 5
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(84, 99)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(537, 20)
        Me.txtDisplayName.StyleController = Me.LayoutControl2
        Me.txtDisplayName.TabIndex = 4
        '
        'LayoutControlGroup11
        '
        Me.LayoutControlGroup11.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup11.GroupBordersVisible = False
        Me.LayoutControlGroup11.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciLegalName, Me.lciACN, Me.lciABN, Me.txtTitle, Me.lcgContacts, Me.EmptySpaceItem1, Me.lcgAddresses, Me.lciTradingName, Me.lciDisplayName, Me.lciCompanyType, Me.lciCIDN, Me.lciBusinessUnit, Me.lciIndustry, Me.lciDealer})
        Me.LayoutControlGroup11.Name = "LayoutControlGroup11"
        Me.LayoutControlGroup11.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup11.Size = New System.Drawing.Size(626, 602)
        Me.LayoutControlGroup11.TextVisible = False
        '
        'lciLegalName
        '
        Me.lciLegalName.Control = Me.txtLegalName
        Me.lciLegalName.Location = New System.Drawing.Point(0, 70)
        Me.lciLegalName.Name = "lciLegalName"
        Me.lciLegalName.Size = New System.Drawing.Size(620, 24)
        Me.lciLegalName.Text = "Legal Name:"
        Me.lciLegalName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciACN
        '
        Me.lciACN.Control = Me.txtACN
        Me.lciACN.Location = New System.Drawing.Point(0, 118)
        Me.lciACN.Name = "lciACN"
        Me.lciACN.Size = New System.Drawing.Size(310, 24)
        Me.lciACN.Text = "ACN:"
        Me.lciACN.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciABN
        '
        Me.lciABN.Control = Me.txtABN
        Me.lciABN.Location = New System.Drawing.Point(310, 118)
        Me.lciABN.Name = "lciABN"
        Me.lciABN.Size = New System.Drawing.Size(310, 24)
        Me.lciABN.Text = "ABN:"
        Me.lciABN.TextSize = New System.Drawing.Size(76, 13)
        '
        'txtTitle
        '
        Me.txtTitle.AllowHotTrack = False
        Me.txtTitle.AppearanceItemCaption.FontSizeDelta = 3
        Me.txtTitle.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.txtTitle.AppearanceItemCaption.Options.UseFont = True
        Me.txtTitle.Location = New System.Drawing.Point(0, 0)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(620, 22)
        Me.txtTitle.Text = "Client Details"
        Me.txtTitle.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.txtTitle.TextSize = New System.Drawing.Size(101, 18)
        '
        'lcgContacts
        '
        ImageOptions55.Image = Global.Belnorex.Resources.Images.Clean16
        ImageOptions55.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.lcgContacts.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Clear", -1, True, True, ImageOptions55, SerializableAppearanceObject34, "Clear Contact Details", Nothing, Nothing)})
        Me.lcgContacts.Location = New System.Drawing.Point(0, 300)
        Me.lcgContacts.Name = "lcgContacts"
        Me.lcgContacts.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgContacts.SelectedTabPage = Me.lcgPrimaryContact
        Me.lcgContacts.SelectedTabPageIndex = 0
        Me.lcgContacts.Size = New System.Drawing.Size(620, 154)
        Me.lcgContacts.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgPrimaryContact, Me.lcgSecondaryContact})
        '
        'lcgPrimaryContact
        '
        ButtonImageOptions1.Image = Global.Belnorex.Resources.Images.Clean16
        Me.lcgPrimaryContact.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Clear", True, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Clear contact details", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.lcgPrimaryContact.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.lcgPrimaryContact.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciPrimaryDisplayName, Me.lciPrimaryEmail, Me.lciPrimaryPhone, Me.lciPrimaryMobile, Me.lciPrimaryPosition, Me.lciPrimaryFirstName, Me.lciPrimaryLastName})
        Me.lcgPrimaryContact.Location = New System.Drawing.Point(0, 0)
        Me.lcgPrimaryContact.Name = "lcgPrimaryContact"
        Me.lcgPrimaryContact.Size = New System.Drawing.Size(608, 120)
        Me.lcgPrimaryContact.Text = "Primary Contact"
        '
        'lciPrimaryDisplayName
        '
        Me.lciPrimaryDisplayName.Control = Me.txtPrimaryDisplayName
        Me.lciPrimaryDisplayName.Location = New System.Drawing.Point(0, 0)
        Me.lciPrimaryDisplayName.Name = "lciPrimaryDisplayName"
        Me.lciPrimaryDisplayName.Size = New System.Drawing.Size(608, 24)
        Me.lciPrimaryDisplayName.Text = "Display Name:"
        Me.lciPrimaryDisplayName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryEmail
        '
        Me.lciPrimaryEmail.Control = Me.txtPrimaryEmail
        Me.lciPrimaryEmail.Location = New System.Drawing.Point(0, 96)
        Me.lciPrimaryEmail.Name = "lciPrimaryEmail"
        Me.lciPrimaryEmail.Size = New System.Drawing.Size(608, 24)
        Me.lciPrimaryEmail.Text = "Email:"
        Me.lciPrimaryEmail.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryPhone
        '
        Me.lciPrimaryPhone.Control = Me.txtPrimaryPhone
        Me.lciPrimaryPhone.Location = New System.Drawing.Point(0, 72)
        Me.lciPrimaryPhone.Name = "lciPrimaryPhone"
        Me.lciPrimaryPhone.Size = New System.Drawing.Size(304, 24)
        Me.lciPrimaryPhone.Text = "Phone:"
        Me.lciPrimaryPhone.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryMobile
        '
        Me.lciPrimaryMobile.Control = Me.txtPrimaryMobile
        Me.lciPrimaryMobile.Location = New System.Drawing.Point(304, 72)
        Me.lciPrimaryMobile.Name = "lciPrimaryMobile"
        Me.lciPrimaryMobile.Size = New System.Drawing.Size(304, 24)
        Me.lciPrimaryMobile.Text = "Mobile:"
        Me.lciPrimaryMobile.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryPosition
        '
        Me.lciPrimaryPosition.Control = Me.txtPrimaryPosition
        Me.lciPrimaryPosition.Location = New System.Drawing.Point(0, 48)
        Me.lciPrimaryPosition.Name = "lciPrimaryPosition"
        Me.lciPrimaryPosition.Size = New System.Drawing.Size(608, 24)
        Me.lciPrimaryPosition.Text = "Position:"
        Me.lciPrimaryPosition.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryFirstName
        '
        Me.lciPrimaryFirstName.Control = Me.txtPrimaryFirstName
        Me.lciPrimaryFirstName.Location = New System.Drawing.Point(0, 24)
        Me.lciPrimaryFirstName.Name = "lciPrimaryFirstName"
        Me.lciPrimaryFirstName.Size = New System.Drawing.Size(304, 24)
        Me.lciPrimaryFirstName.Text = "First Name:"
        Me.lciPrimaryFirstName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciPrimaryLastName
        '
        Me.lciPrimaryLastName.Control = Me.txtPrimaryLastName
        Me.lciPrimaryLastName.Location = New System.Drawing.Point(304, 24)
        Me.lciPrimaryLastName.Name = "lciPrimaryLastName"
        Me.lciPrimaryLastName.Size = New System.Drawing.Size(304, 24)
        Me.lciPrimaryLastName.Text = "Last Name:"
        Me.lciPrimaryLastName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lcgSecondaryContact
        '
        Me.lcgSecondaryContact.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciSecondaryContact, Me.lciSecondaryPhone, Me.lciSecondaryMobile, Me.lciSecondaryEmail, Me.lciSecondaryPosition, Me.lciSecondaryFirstName, Me.lciSecondaryLastName})
        Me.lcgSecondaryContact.Location = New System.Drawing.Point(0, 0)
        Me.lcgSecondaryContact.Name = "lcgSecondaryContact"
        Me.lcgSecondaryContact.Size = New System.Drawing.Size(608, 120)
        Me.lcgSecondaryContact.Text = "Secondary Contact"
        '
        'lciSecondaryContact
        '
        Me.lciSecondaryContact.Control = Me.txtSecondaryDisplayName
        Me.lciSecondaryContact.Location = New System.Drawing.Point(0, 0)
        Me.lciSecondaryContact.Name = "lciSecondaryContact"
        Me.lciSecondaryContact.Size = New System.Drawing.Size(608, 24)
        Me.lciSecondaryContact.Text = "Display Name:"
        Me.lciSecondaryContact.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryPhone
        '
        Me.lciSecondaryPhone.Control = Me.txtSecondaryPhone
        Me.lciSecondaryPhone.Location = New System.Drawing.Point(0, 72)
        Me.lciSecondaryPhone.Name = "lciSecondaryPhone"
        Me.lciSecondaryPhone.Size = New System.Drawing.Size(304, 24)
        Me.lciSecondaryPhone.Text = "Phone:"
        Me.lciSecondaryPhone.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryMobile
        '
        Me.lciSecondaryMobile.Control = Me.txtSecondaryMobile
        Me.lciSecondaryMobile.Location = New System.Drawing.Point(304, 72)
        Me.lciSecondaryMobile.Name = "lciSecondaryMobile"
        Me.lciSecondaryMobile.Size = New System.Drawing.Size(304, 24)
        Me.lciSecondaryMobile.Text = "Mobile:"
        Me.lciSecondaryMobile.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryEmail
        '
        Me.lciSecondaryEmail.Control = Me.txtSecondaryEmail
        Me.lciSecondaryEmail.Location = New System.Drawing.Point(0, 96)
        Me.lciSecondaryEmail.Name = "lciSecondaryEmail"
        Me.lciSecondaryEmail.Size = New System.Drawing.Size(608, 24)
        Me.lciSecondaryEmail.Text = "Email:"
        Me.lciSecondaryEmail.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryPosition
        '
        Me.lciSecondaryPosition.Control = Me.txtSecondaryPosition
        Me.lciSecondaryPosition.Location = New System.Drawing.Point(0, 48)
        Me.lciSecondaryPosition.Name = "lciSecondaryPosition"
        Me.lciSecondaryPosition.Size = New System.Drawing.Size(608, 24)
        Me.lciSecondaryPosition.Text = "Position:"
        Me.lciSecondaryPosition.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryFirstName
        '
        Me.lciSecondaryFirstName.Control = Me.txtSecondaryFirstName
        Me.lciSecondaryFirstName.Location = New System.Drawing.Point(0, 24)
        Me.lciSecondaryFirstName.Name = "lciSecondaryFirstName"
        Me.lciSecondaryFirstName.Size = New System.Drawing.Size(304, 24)
        Me.lciSecondaryFirstName.Text = "First Name:"
        Me.lciSecondaryFirstName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciSecondaryLastName
        '
        Me.lciSecondaryLastName.Control = Me.txtSecondaryLastName
        Me.lciSecondaryLastName.Location = New System.Drawing.Point(304, 24)
        Me.lciSecondaryLastName.Name = "lciSecondaryLastName"
        Me.lciSecondaryLastName.Size = New System.Drawing.Size(304, 24)
        Me.lciSecondaryLastName.Text = "Last Name:"
        Me.lciSecondaryLastName.TextSize = New System.Drawing.Size(76, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 454)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(620, 142)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'lcgAddresses
        '
        Me.lcgAddresses.Location = New System.Drawing.Point(0, 190)
        Me.lcgAddresses.Name = "lcgAddresses"
        Me.lcgAddresses.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgAddresses.SelectedTabPage = Me.lcgStreet
        Me.lcgAddresses.SelectedTabPageIndex = 0
        Me.lcgAddresses.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgAddresses.Size = New System.Drawing.Size(620, 110)
        Me.lcgAddresses.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgStreet, Me.lcgPostal})
        Me.lcgAddresses.Text = "Street Address"
        '
        'lcgStreet
        '
        Me.lcgStreet.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem64})
        Me.lcgStreet.Location = New System.Drawing.Point(0, 0)
        Me.lcgStreet.Name = "lcgStreet"
        Me.lcgStreet.Size = New System.Drawing.Size(614, 82)
        Me.lcgStreet.Text = "Street"
        '
        'LayoutControlItem64
        '
        Me.LayoutControlItem64.Control = Me.adrSite
        Me.LayoutControlItem64.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem64.Name = "LayoutControlItem64"
        Me.LayoutControlItem64.Size = New System.Drawing.Size(614, 82)
        Me.LayoutControlItem64.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem64.TextVisible = False
        '
        'lcgPostal
        '
        Me.lcgPostal.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.lcgPostal.Location = New System.Drawing.Point(0, 0)
        Me.lcgPostal.Name = "lcgPostal"
        Me.lcgPostal.Size = New System.Drawing.Size(614, 82)
        Me.lcgPostal.Text = "Postal"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.adrPostal
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(614, 82)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'lciTradingName
        '
        Me.lciTradingName.Control = Me.txtTradingName
        Me.lciTradingName.Location = New System.Drawing.Point(0, 46)
        Me.lciTradingName.Name = "lciTradingName"
        Me.lciTradingName.Size = New System.Drawing.Size(620, 24)
        Me.lciTradingName.Text = "Trading Name:"
        Me.lciTradingName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciDisplayName
        '
        Me.lciDisplayName.Control = Me.txtDisplayName
        Me.lciDisplayName.Location = New System.Drawing.Point(0, 94)
        Me.lciDisplayName.Name = "lciDisplayName"
        Me.lciDisplayName.Size = New System.Drawing.Size(620, 24)
        Me.lciDisplayName.Text = "Display Name:"
        Me.lciDisplayName.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciCompanyType
        '
        Me.lciCompanyType.Control = Me.luCompanyType
        Me.lciCompanyType.Location = New System.Drawing.Point(0, 142)
        Me.lciCompanyType.Name = "lciCompanyType"
        Me.lciCompanyType.Size = New System.Drawing.Size(310, 24)
        Me.lciCompanyType.Text = "Company Type:"
        Me.lciCompanyType.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciCIDN
        '
        Me.lciCIDN.Control = Me.txtCIDN
        Me.lciCIDN.Location = New System.Drawing.Point(310, 142)
        Me.lciCIDN.Name = "lciCIDN"
        Me.lciCIDN.Size = New System.Drawing.Size(310, 24)
        Me.lciCIDN.Text = "CIDN:"
        Me.lciCIDN.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciBusinessUnit
        '
        Me.lciBusinessUnit.Control = Me.luBusinessUnit
        Me.lciBusinessUnit.CustomizationFormText = "Business Unit"
        Me.lciBusinessUnit.Location = New System.Drawing.Point(0, 166)
        Me.lciBusinessUnit.Name = "lciBusinessUnit"
        Me.lciBusinessUnit.Size = New System.Drawing.Size(310, 24)
        Me.lciBusinessUnit.Text = "Business Unit:"
        Me.lciBusinessUnit.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciIndustry
        '
        Me.lciIndustry.Control = Me.luIndustry
        Me.lciIndustry.Location = New System.Drawing.Point(310, 166)
        Me.lciIndustry.Name = "lciIndustry"
        Me.lciIndustry.Size = New System.Drawing.Size(310, 24)
        Me.lciIndustry.Text = "Industry:"
        Me.lciIndustry.TextSize = New System.Drawing.Size(76, 13)
        '
        'lciDealer
        '
        Me.lciDealer.Control = Me.luDealer
        Me.lciDealer.Location = New System.Drawing.Point(0, 22)
        Me.lciDealer.Name = "lciDealer"
        Me.lciDealer.Size = New System.Drawing.Size(620, 24)
        Me.lciDealer.Text = "Dealer:"
        Me.lciDealer.TextSize = New System.Drawing.Size(76, 13)
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'BelnorexClientSimpleEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Name = "BelnorexClientSimpleEdit"
        Me.Size = New System.Drawing.Size(626, 602)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.luDealer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luIndustry.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luBusinessUnit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luCompanyType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryLastName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryFirstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryLastName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryFirstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCIDN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryMobile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryPhone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryDisplayName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryMobile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryPhone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecondaryDisplayName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtABN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtACN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLegalName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTradingName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisplayName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLegalName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciACN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciABN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgPrimaryContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryDisplayName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryMobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPrimaryLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgSecondaryContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryMobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSecondaryLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgStreet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgPostal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDisplayName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCompanyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCIDN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciBusinessUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciIndustry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDealer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents txtPrimaryPosition As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrimaryMobile As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrimaryPhone As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrimaryEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrimaryDisplayName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryPosition As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryMobile As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryPhone As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryDisplayName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents adrSite As BelnorexAddress
    Friend WithEvents txtABN As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtACN As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtLegalName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTradingName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtDisplayName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup11 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciDisplayName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTradingName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLegalName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciACN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciABN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtTitle As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents lcgContacts As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents lcgSecondaryContact As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciSecondaryContact As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSecondaryPhone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSecondaryMobile As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSecondaryEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSecondaryPosition As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents adrPostal As BelnorexAddress
    Friend WithEvents lcgAddresses As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents lcgStreet As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem64 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgPostal As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtCIDN As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciCIDN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtPrimaryLastName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrimaryFirstName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryLastName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSecondaryFirstName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciSecondaryFirstName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSecondaryLastName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgPrimaryContact As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciPrimaryDisplayName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryPhone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryMobile As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryPosition As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryFirstName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPrimaryLastName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luIndustry As xUi.BelnorexLookupEdit
    Friend WithEvents luBusinessUnit As xUi.BelnorexLookupEdit
    Friend WithEvents luCompanyType As xUi.BelnorexLookupEdit
    Friend WithEvents lciCompanyType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciBusinessUnit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciIndustry As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luDealer As xUi.BelnorexLookupEdit
    Friend WithEvents lciDealer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents errProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
End Class
