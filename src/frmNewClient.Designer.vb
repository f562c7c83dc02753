<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewClient
    Inherits Belnorex.xUi.BaseForm

    'Form overrides dispose to clean up the component list.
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
        Dim TemplatedItemTemplate1 As DevExpress.XtraEditors.TableLayout.ItemTemplateBase = New DevExpress.XtraEditors.TableLayout.ItemTemplateBase()
        Dim TemplatedItemElement1 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement2 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TableRowDefinition1 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition2 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Me.BelnorexClientSimpleEdit1 = New BelnorexClientSimpleEdit()
        Me.BelnorexWizardControl1 = New Belnorex.xUi.BelnorexWizardControl()
        Me.pageDealer = New DevExpress.XtraWizard.WizardPage()
        Me.lstDealer = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.txtSearchDealer = New DevExpress.XtraEditors.TextEdit()
        Me.pageSearch = New DevExpress.XtraWizard.WizardPage()
        Me.BelnorexClientSelect1 = New Belnorex.BelnorexClientSelect()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btnNewClient = New DevExpress.XtraEditors.SimpleButton()
        Me.WizardPage1 = New DevExpress.XtraWizard.WizardPage()
        CType(Me.BelnorexWizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BelnorexWizardControl1.SuspendLayout()
        Me.pageDealer.SuspendLayout()
        CType(Me.lstDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSearchDealer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageSearch.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BelnorexClientSimpleEdit1
        '
        Me.BelnorexClientSimpleEdit1.AppearanceTitle.FontSizeDelta = 3
        Me.BelnorexClientSimpleEdit1.AppearanceTitle.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.BelnorexClientSimpleEdit1.AppearanceTitle.Options.UseFont = True
        Me.BelnorexClientSimpleEdit1.Client = Nothing
        Me.BelnorexClientSimpleEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelnorexClientSimpleEdit1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexClientSimpleEdit1.Name = "BelnorexClientSimpleEdit1"
        Me.BelnorexClientSimpleEdit1.ShowBusinessUnit = True
        Me.BelnorexClientSimpleEdit1.ShowCompanyType = True
        Me.BelnorexClientSimpleEdit1.ShowDealer = False
        Me.BelnorexClientSimpleEdit1.ShowIndustry = True
        Me.BelnorexClientSimpleEdit1.ShowPostal = False
        Me.BelnorexClientSimpleEdit1.ShowTitle = False
        Me.BelnorexClientSimpleEdit1.Size = New System.Drawing.Size(740, 491)
        Me.BelnorexClientSimpleEdit1.TabIndex = 0
        Me.BelnorexClientSimpleEdit1.Text = "New Client"
        '
        'BelnorexWizardControl1
        '
        Me.BelnorexWizardControl1.Controls.Add(Me.pageDealer)
        Me.BelnorexWizardControl1.Controls.Add(Me.pageSearch)
        Me.BelnorexWizardControl1.Controls.Add(Me.WizardPage1)
        Me.BelnorexWizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelnorexWizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexWizardControl1.Name = "BelnorexWizardControl1"
        Me.BelnorexWizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.pageDealer, Me.pageSearch, Me.WizardPage1})
        Me.BelnorexWizardControl1.Size = New System.Drawing.Size(800, 659)
        Me.BelnorexWizardControl1.Text = "New Client"
        Me.BelnorexWizardControl1.TitleImage = Global.Belnorex.Resources.Images.Client16
        Me.BelnorexWizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'pageDealer
        '
        Me.pageDealer.Controls.Add(Me.lstDealer)
        Me.pageDealer.Controls.Add(Me.txtSearchDealer)
        Me.pageDealer.DescriptionText = ""
        Me.pageDealer.Name = "pageDealer"
        Me.pageDealer.Size = New System.Drawing.Size(740, 491)
        Me.pageDealer.Text = "Dealer for new client"
        '
        'lstDealer
        '
        Me.lstDealer.CheckMode = DevExpress.XtraEditors.CheckMode.Single
        Me.lstDealer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDealer.ItemHeight = 38
        Me.lstDealer.Location = New System.Drawing.Point(0, 20)
        Me.lstDealer.Name = "lstDealer"
        Me.lstDealer.Size = New System.Drawing.Size(740, 471)
        Me.lstDealer.TabIndex = 4
        TemplatedItemElement1.AnchorAlignment = DevExpress.Utils.AnchorAlignment.Bottom
        TemplatedItemElement1.Appearance.Normal.FontSizeDelta = 2
        TemplatedItemElement1.Appearance.Normal.Options.UseFont = True
        TemplatedItemElement1.FieldName = "TradingName"
        TemplatedItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomOutside
        TemplatedItemElement1.Text = "TradingName"
        TemplatedItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement2.FieldName = "Address"
        TemplatedItemElement2.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement2.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomOutside
        TemplatedItemElement2.RowIndex = 1
        TemplatedItemElement2.Text = "Address"
        TemplatedItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement2.TextLocation = New System.Drawing.Point(5, 0)
        TemplatedItemTemplate1.Elements.Add(TemplatedItemElement1)
        TemplatedItemTemplate1.Elements.Add(TemplatedItemElement2)
        TemplatedItemTemplate1.Name = "main"
        TableRowDefinition1.Length.Value = 19.0R
        TableRowDefinition2.Length.Value = 15.0R
        TemplatedItemTemplate1.Rows.Add(TableRowDefinition1)
        TemplatedItemTemplate1.Rows.Add(TableRowDefinition2)
        Me.lstDealer.Templates.Add(TemplatedItemTemplate1)
        '
        'txtSearchDealer
        '
        Me.txtSearchDealer.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSearchDealer.Location = New System.Drawing.Point(0, 0)
        Me.txtSearchDealer.Name = "txtSearchDealer"
        Me.txtSearchDealer.Properties.EditValueChangedDelay = 500
        Me.txtSearchDealer.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtSearchDealer.Properties.NullValuePrompt = "search"
        Me.txtSearchDealer.Properties.NullValuePromptShowForEmptyValue = True
        Me.txtSearchDealer.Size = New System.Drawing.Size(740, 20)
        Me.txtSearchDealer.TabIndex = 5
        '
        'pageSearch
        '
        Me.pageSearch.Controls.Add(Me.BelnorexClientSelect1)
        Me.pageSearch.Controls.Add(Me.PanelControl1)
        Me.pageSearch.Name = "pageSearch"
        Me.pageSearch.Size = New System.Drawing.Size(740, 491)
        Me.pageSearch.Text = "Search to see if existing first"
        '
        'BelnorexClientSelect1
        '
        Me.BelnorexClientSelect1.AdditionalCriteria = Nothing
        Me.BelnorexClientSelect1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelnorexClientSelect1.HideSites = False
        Me.BelnorexClientSelect1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexClientSelect1.Name = "BelnorexClientSelect1"
        Me.BelnorexClientSelect1.Size = New System.Drawing.Size(740, 453)
        Me.BelnorexClientSelect1.TabIndex = 2
        '
        'PanelControl1
        '
        Me.PanelControl1.AutoSize = True
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.btnNewClient)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 453)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(740, 38)
        Me.PanelControl1.TabIndex = 1
        '
        'btnNewClient
        '
        Me.btnNewClient.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewClient.AutoSize = True
        Me.btnNewClient.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnNewClient.ImageOptions.ImageToTextIndent = 10
        Me.btnNewClient.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.EntitySvg
        Me.btnNewClient.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnNewClient.Location = New System.Drawing.Point(607, 5)
        Me.btnNewClient.Name = "btnNewClient"
        Me.btnNewClient.Size = New System.Drawing.Size(130, 30)
        Me.btnNewClient.TabIndex = 0
        Me.btnNewClient.Text = "Create New Client"
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.BelnorexClientSimpleEdit1)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Size = New System.Drawing.Size(740, 491)
        Me.WizardPage1.Text = "New Client Details"
        '
        'frmNewClient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 659)
        Me.Controls.Add(Me.BelnorexWizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNewClient"
        Me.Text = "New Client"
        CType(Me.BelnorexWizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BelnorexWizardControl1.ResumeLayout(False)
        Me.pageDealer.ResumeLayout(False)
        CType(Me.lstDealer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSearchDealer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageSearch.ResumeLayout(False)
        Me.pageSearch.PerformLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BelnorexClientSimpleEdit1 As BelnorexClientSimpleEdit
    Friend WithEvents BelnorexWizardControl1 As xUi.BelnorexWizardControl
    Friend WithEvents pageDealer As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lstDealer As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents txtSearchDealer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents pageSearch As DevExpress.XtraWizard.WizardPage
    Friend WithEvents BelnorexClientSelect1 As Belnorex.BelnorexClientSelect
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnNewClient As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents WizardPage1 As DevExpress.XtraWizard.WizardPage
End Class
