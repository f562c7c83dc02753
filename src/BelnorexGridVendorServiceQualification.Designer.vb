<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceQualification
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionsSpelling1 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling2 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling3 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling4 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling5 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling6 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceQualification))
        Me.NoteMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuColumnsAutoWidth = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.txtInternalNote = New DevExpress.XtraBars.BarStaticItem()
        Me.txtManagementNote = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.SpellChecker1 = New DevExpress.XtraSpellChecker.SpellChecker(Me.components)
        Me.txtResultDetails = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.luCostApproval = New Belnorex.xUi.BelnorexLookupEdit()
        Me.chkIsPartnerAcknowledged = New DevExpress.XtraEditors.CheckEdit()
        Me.luStatus = New Belnorex.xUi.BelnorexLookupEdit()
        Me.chkIsCompleted = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIsSubmitted = New DevExpress.XtraEditors.CheckEdit()
        Me.txtFinalisedCosts = New DevExpress.XtraEditors.TextEdit()
        Me.txtEstimatedCosts = New DevExpress.XtraEditors.TextEdit()
        Me.txtSubmissionRef = New DevExpress.XtraEditors.TextEdit()
        Me.luSite = New Belnorex.xUi.BelnorexLookupEdit()
        Me.txtConnectionDetails = New DevExpress.XtraEditors.TextEdit()
        Me.cboCategory = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtComments = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.tgNote = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.lcgComments = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciMemoEdit1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgResultDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTxtNote = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCboCategory = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTxtConnectionDetails = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLuSite = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciChkIsSubmitted = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLuStatus = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLuCostApproval = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTxtSubmissionRef = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciChkIsPartnerAcknowledged = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTxtEstimatedCosts = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTxtFinalisedCosts = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciChkIsCompleted = New DevExpress.XtraLayout.LayoutControlItem()
        Me.scMain = New DevExpress.XtraEditors.SplitContainerControl()
        Me.BelnorexGrid1 = New Belnorex.BelnorexGrid()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.DxErrorProvider2 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.NoteMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResultDetails.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.luCostApproval.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsPartnerAcknowledged.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsCompleted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsSubmitted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFinalisedCosts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEstimatedCosts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubmissionRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luSite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtConnectionDetails.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgResultDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTxtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCboCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTxtConnectionDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLuSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciChkIsSubmitted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLuStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLuCostApproval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTxtSubmissionRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciChkIsPartnerAcknowledged, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTxtEstimatedCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTxtFinalisedCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciChkIsCompleted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.SuspendLayout()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NoteMenu
        '
        Me.NoteMenu.Manager = Me.BarManager1
        Me.NoteMenu.Name = "NoteMenu"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem4, Me.BarButtonItem5, Me.mnuColumnsAutoWidth, Me.BarCheckItem1, Me.BarEditItem1, Me.txtInternalNote, Me.txtManagementNote})
        Me.BarManager1.MaxItemId = 13
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit1})
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1104, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 726)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1104, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 726)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1104, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 726)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Add New Note"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Group By Task"
        Me.BarButtonItem4.Id = 4
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Show Only Outstanding Notes"
        Me.BarButtonItem5.Id = 5
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'mnuColumnsAutoWidth
        '
        Me.mnuColumnsAutoWidth.Caption = "Columns Auto Width"
        Me.mnuColumnsAutoWidth.Id = 7
        Me.mnuColumnsAutoWidth.Name = "mnuColumnsAutoWidth"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Show Discussion View"
        Me.BarCheckItem1.Id = 8
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Show Discussion View"
        Me.BarEditItem1.Edit = Me.RepositoryItemCheckEdit1
        Me.BarEditItem1.Id = 10
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'txtInternalNote
        '
        Me.txtInternalNote.Caption = "Internal Note"
        Me.txtInternalNote.Id = 11
        Me.txtInternalNote.Name = "txtInternalNote"
        Me.txtInternalNote.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'txtManagementNote
        '
        Me.txtManagementNote.Caption = "Management Note"
        Me.txtManagementNote.Id = 12
        Me.txtManagementNote.Name = "txtManagementNote"
        Me.txtManagementNote.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'SpellChecker1
        '
        Me.SpellChecker1.CheckAsYouTypeOptions.CheckControlsInParentContainer = True
        Me.SpellChecker1.Culture = New System.Globalization.CultureInfo("en-AU")
        Me.SpellChecker1.ParentContainer = Me
        Me.SpellChecker1.SpellingFormType = DevExpress.XtraSpellChecker.SpellingFormType.Word
        Me.SpellChecker1.UseSharedDictionaries = False
        '
        'txtResultDetails
        '
        Me.txtResultDetails.Location = New System.Drawing.Point(24, 238)
        Me.txtResultDetails.MenuManager = Me.BarManager1
        Me.txtResultDetails.Name = "txtResultDetails"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtResultDetails, True)
        Me.txtResultDetails.Size = New System.Drawing.Size(338, 144)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtResultDetails, OptionsSpelling1)
        Me.txtResultDetails.StyleController = Me.LayoutControl1
        Me.txtResultDetails.TabIndex = 11
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.luCostApproval)
        Me.LayoutControl1.Controls.Add(Me.chkIsPartnerAcknowledged)
        Me.LayoutControl1.Controls.Add(Me.luStatus)
        Me.LayoutControl1.Controls.Add(Me.chkIsCompleted)
        Me.LayoutControl1.Controls.Add(Me.chkIsSubmitted)
        Me.LayoutControl1.Controls.Add(Me.txtFinalisedCosts)
        Me.LayoutControl1.Controls.Add(Me.txtEstimatedCosts)
        Me.LayoutControl1.Controls.Add(Me.txtSubmissionRef)
        Me.LayoutControl1.Controls.Add(Me.luSite)
        Me.LayoutControl1.Controls.Add(Me.txtConnectionDetails)
        Me.LayoutControl1.Controls.Add(Me.cboCategory)
        Me.LayoutControl1.Controls.Add(Me.txtComments)
        Me.LayoutControl1.Controls.Add(Me.txtResultDetails)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1264, 236, 650, 400)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(386, 432)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'luCostApproval
        '
        Me.luCostApproval.Location = New System.Drawing.Point(108, 180)
        Me.luCostApproval.MenuManager = Me.BarManager1
        Me.luCostApproval.Name = "luCostApproval"
        Me.luCostApproval.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luCostApproval.Size = New System.Drawing.Size(266, 20)
        Me.luCostApproval.StyleController = Me.LayoutControl1
        Me.luCostApproval.TabIndex = 28
        '
        'chkIsPartnerAcknowledged
        '
        Me.chkIsPartnerAcknowledged.AutoSizeInLayoutControl = True
        Me.chkIsPartnerAcknowledged.Location = New System.Drawing.Point(12, 108)
        Me.chkIsPartnerAcknowledged.MenuManager = Me.BarManager1
        Me.chkIsPartnerAcknowledged.Name = "chkIsPartnerAcknowledged"
        Me.chkIsPartnerAcknowledged.Properties.Caption = "Parter Acknowledged"
        Me.chkIsPartnerAcknowledged.Size = New System.Drawing.Size(124, 19)
        Me.chkIsPartnerAcknowledged.StyleController = Me.LayoutControl1
        Me.chkIsPartnerAcknowledged.TabIndex = 27
        '
        'luStatus
        '
        Me.luStatus.Location = New System.Drawing.Point(108, 84)
        Me.luStatus.MenuManager = Me.BarManager1
        Me.luStatus.Name = "luStatus"
        Me.luStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luStatus.Size = New System.Drawing.Size(266, 20)
        Me.luStatus.StyleController = Me.LayoutControl1
        Me.luStatus.TabIndex = 26
        '
        'chkIsCompleted
        '
        Me.chkIsCompleted.Location = New System.Drawing.Point(12, 156)
        Me.chkIsCompleted.MenuManager = Me.BarManager1
        Me.chkIsCompleted.Name = "chkIsCompleted"
        Me.chkIsCompleted.Properties.Caption = "Is Completed"
        Me.chkIsCompleted.Size = New System.Drawing.Size(124, 19)
        Me.chkIsCompleted.StyleController = Me.LayoutControl1
        Me.chkIsCompleted.TabIndex = 25
        '
        'chkIsSubmitted
        '
        Me.chkIsSubmitted.AutoSizeInLayoutControl = True
        Me.chkIsSubmitted.Location = New System.Drawing.Point(12, 132)
        Me.chkIsSubmitted.MenuManager = Me.BarManager1
        Me.chkIsSubmitted.Name = "chkIsSubmitted"
        Me.chkIsSubmitted.Properties.Caption = "Is Submitted"
        Me.chkIsSubmitted.Size = New System.Drawing.Size(82, 19)
        Me.chkIsSubmitted.StyleController = Me.LayoutControl1
        Me.chkIsSubmitted.TabIndex = 24
        '
        'txtFinalisedCosts
        '
        Me.txtFinalisedCosts.Location = New System.Drawing.Point(236, 156)
        Me.txtFinalisedCosts.MenuManager = Me.BarManager1
        Me.txtFinalisedCosts.Name = "txtFinalisedCosts"
        Me.txtFinalisedCosts.Properties.Mask.EditMask = "c2"
        Me.txtFinalisedCosts.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtFinalisedCosts, True)
        Me.txtFinalisedCosts.Size = New System.Drawing.Size(138, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtFinalisedCosts, OptionsSpelling2)
        Me.txtFinalisedCosts.StyleController = Me.LayoutControl1
        Me.txtFinalisedCosts.TabIndex = 23
        '
        'txtEstimatedCosts
        '
        Me.txtEstimatedCosts.Location = New System.Drawing.Point(236, 132)
        Me.txtEstimatedCosts.MenuManager = Me.BarManager1
        Me.txtEstimatedCosts.Name = "txtEstimatedCosts"
        Me.txtEstimatedCosts.Properties.Mask.EditMask = "c2"
        Me.txtEstimatedCosts.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtEstimatedCosts, True)
        Me.txtEstimatedCosts.Size = New System.Drawing.Size(138, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtEstimatedCosts, OptionsSpelling3)
        Me.txtEstimatedCosts.StyleController = Me.LayoutControl1
        Me.txtEstimatedCosts.TabIndex = 22
        '
        'txtSubmissionRef
        '
        Me.txtSubmissionRef.Location = New System.Drawing.Point(236, 108)
        Me.txtSubmissionRef.MenuManager = Me.BarManager1
        Me.txtSubmissionRef.Name = "txtSubmissionRef"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtSubmissionRef, True)
        Me.txtSubmissionRef.Size = New System.Drawing.Size(138, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtSubmissionRef, OptionsSpelling4)
        Me.txtSubmissionRef.StyleController = Me.LayoutControl1
        Me.txtSubmissionRef.TabIndex = 21
        '
        'luSite
        '
        Me.luSite.Location = New System.Drawing.Point(108, 60)
        Me.luSite.MenuManager = Me.BarManager1
        Me.luSite.Name = "luSite"
        Me.luSite.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luSite.Size = New System.Drawing.Size(266, 20)
        Me.luSite.StyleController = Me.LayoutControl1
        Me.luSite.TabIndex = 20
        '
        'txtConnectionDetails
        '
        Me.txtConnectionDetails.Location = New System.Drawing.Point(108, 36)
        Me.txtConnectionDetails.MenuManager = Me.BarManager1
        Me.txtConnectionDetails.Name = "txtConnectionDetails"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtConnectionDetails, True)
        Me.txtConnectionDetails.Size = New System.Drawing.Size(266, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtConnectionDetails, OptionsSpelling5)
        Me.txtConnectionDetails.StyleController = Me.LayoutControl1
        Me.txtConnectionDetails.TabIndex = 19
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(108, 12)
        Me.cboCategory.MenuManager = Me.BarManager1
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboCategory.Size = New System.Drawing.Size(266, 20)
        Me.cboCategory.StyleController = Me.LayoutControl1
        Me.cboCategory.TabIndex = 18
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(24, 238)
        Me.txtComments.MenuManager = Me.BarManager1
        Me.txtComments.Name = "txtComments"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtComments, True)
        Me.txtComments.Size = New System.Drawing.Size(338, 144)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtComments, OptionsSpelling6)
        Me.txtComments.StyleController = Me.LayoutControl1
        Me.txtComments.TabIndex = 17
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tgNote, Me.lciCboCategory, Me.lciTxtConnectionDetails, Me.lciLuSite, Me.lciChkIsSubmitted, Me.lciLuStatus, Me.lciLuCostApproval, Me.lciTxtSubmissionRef, Me.lciChkIsPartnerAcknowledged, Me.lciTxtEstimatedCosts, Me.lciTxtFinalisedCosts, Me.lciChkIsCompleted, Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(386, 432)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'tgNote
        '
        Me.tgNote.Location = New System.Drawing.Point(0, 192)
        Me.tgNote.Name = "tgNote"
        Me.tgNote.SelectedTabPage = Me.lcgComments
        Me.tgNote.Size = New System.Drawing.Size(366, 194)
        Me.tgNote.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgResultDetails, Me.lcgComments})
        '
        'lcgComments
        '
        Me.lcgComments.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgComments.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.lcgComments.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciMemoEdit1})
        Me.lcgComments.Location = New System.Drawing.Point(0, 0)
        Me.lcgComments.Name = "lcgComments"
        Me.lcgComments.Size = New System.Drawing.Size(342, 148)
        Me.lcgComments.Text = "Comments:"
        '
        'lciMemoEdit1
        '
        Me.lciMemoEdit1.Control = Me.txtComments
        Me.lciMemoEdit1.Location = New System.Drawing.Point(0, 0)
        Me.lciMemoEdit1.Name = "lciMemoEdit1"
        Me.lciMemoEdit1.Size = New System.Drawing.Size(342, 148)
        Me.lciMemoEdit1.TextSize = New System.Drawing.Size(0, 0)
        Me.lciMemoEdit1.TextVisible = False
        '
        'lcgResultDetails
        '
        Me.lcgResultDetails.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgResultDetails.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTxtNote})
        Me.lcgResultDetails.Location = New System.Drawing.Point(0, 0)
        Me.lcgResultDetails.Name = "lcgResultDetails"
        Me.lcgResultDetails.Size = New System.Drawing.Size(342, 148)
        Me.lcgResultDetails.Text = "Result Details:"
        '
        'lciTxtNote
        '
        Me.lciTxtNote.Control = Me.txtResultDetails
        Me.lciTxtNote.Location = New System.Drawing.Point(0, 0)
        Me.lciTxtNote.Name = "lciTxtNote"
        Me.lciTxtNote.Size = New System.Drawing.Size(342, 148)
        Me.lciTxtNote.Text = "Note:"
        Me.lciTxtNote.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.lciTxtNote.TextSize = New System.Drawing.Size(0, 0)
        Me.lciTxtNote.TextVisible = False
        '
        'lciCboCategory
        '
        Me.lciCboCategory.Control = Me.cboCategory
        Me.lciCboCategory.Location = New System.Drawing.Point(0, 0)
        Me.lciCboCategory.Name = "lciCboCategory"
        Me.lciCboCategory.Size = New System.Drawing.Size(366, 24)
        Me.lciCboCategory.Text = "Category:"
        Me.lciCboCategory.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciTxtConnectionDetails
        '
        Me.lciTxtConnectionDetails.Control = Me.txtConnectionDetails
        Me.lciTxtConnectionDetails.Location = New System.Drawing.Point(0, 24)
        Me.lciTxtConnectionDetails.Name = "lciTxtConnectionDetails"
        Me.lciTxtConnectionDetails.Size = New System.Drawing.Size(366, 24)
        Me.lciTxtConnectionDetails.Text = "Connection Details:"
        Me.lciTxtConnectionDetails.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciLuSite
        '
        Me.lciLuSite.Control = Me.luSite
        Me.lciLuSite.Location = New System.Drawing.Point(0, 48)
        Me.lciLuSite.Name = "lciLuSite"
        Me.lciLuSite.Size = New System.Drawing.Size(366, 24)
        Me.lciLuSite.Text = "Site:"
        Me.lciLuSite.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciChkIsSubmitted
        '
        Me.lciChkIsSubmitted.Control = Me.chkIsSubmitted
        Me.lciChkIsSubmitted.Location = New System.Drawing.Point(0, 120)
        Me.lciChkIsSubmitted.Name = "lciChkIsSubmitted"
        Me.lciChkIsSubmitted.Size = New System.Drawing.Size(128, 24)
        Me.lciChkIsSubmitted.TextSize = New System.Drawing.Size(0, 0)
        Me.lciChkIsSubmitted.TextVisible = False
        '
        'lciLuStatus
        '
        Me.lciLuStatus.Control = Me.luStatus
        Me.lciLuStatus.Location = New System.Drawing.Point(0, 72)
        Me.lciLuStatus.Name = "lciLuStatus"
        Me.lciLuStatus.Size = New System.Drawing.Size(366, 24)
        Me.lciLuStatus.Text = "Status:"
        Me.lciLuStatus.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciLuCostApproval
        '
        Me.lciLuCostApproval.Control = Me.luCostApproval
        Me.lciLuCostApproval.Location = New System.Drawing.Point(0, 168)
        Me.lciLuCostApproval.Name = "lciLuCostApproval"
        Me.lciLuCostApproval.Size = New System.Drawing.Size(366, 24)
        Me.lciLuCostApproval.Text = "Cost Approval:"
        Me.lciLuCostApproval.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciTxtSubmissionRef
        '
        Me.lciTxtSubmissionRef.Control = Me.txtSubmissionRef
        Me.lciTxtSubmissionRef.Location = New System.Drawing.Point(128, 96)
        Me.lciTxtSubmissionRef.Name = "lciTxtSubmissionRef"
        Me.lciTxtSubmissionRef.Size = New System.Drawing.Size(238, 24)
        Me.lciTxtSubmissionRef.Text = "Submission Ref:"
        Me.lciTxtSubmissionRef.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciChkIsPartnerAcknowledged
        '
        Me.lciChkIsPartnerAcknowledged.Control = Me.chkIsPartnerAcknowledged
        Me.lciChkIsPartnerAcknowledged.Location = New System.Drawing.Point(0, 96)
        Me.lciChkIsPartnerAcknowledged.Name = "lciChkIsPartnerAcknowledged"
        Me.lciChkIsPartnerAcknowledged.Size = New System.Drawing.Size(128, 24)
        Me.lciChkIsPartnerAcknowledged.TextSize = New System.Drawing.Size(0, 0)
        Me.lciChkIsPartnerAcknowledged.TextVisible = False
        '
        'lciTxtEstimatedCosts
        '
        Me.lciTxtEstimatedCosts.Control = Me.txtEstimatedCosts
        Me.lciTxtEstimatedCosts.Location = New System.Drawing.Point(128, 120)
        Me.lciTxtEstimatedCosts.Name = "lciTxtEstimatedCosts"
        Me.lciTxtEstimatedCosts.Size = New System.Drawing.Size(238, 24)
        Me.lciTxtEstimatedCosts.Text = "Upfront Costs:"
        Me.lciTxtEstimatedCosts.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciTxtFinalisedCosts
        '
        Me.lciTxtFinalisedCosts.Control = Me.txtFinalisedCosts
        Me.lciTxtFinalisedCosts.Location = New System.Drawing.Point(128, 144)
        Me.lciTxtFinalisedCosts.Name = "lciTxtFinalisedCosts"
        Me.lciTxtFinalisedCosts.Size = New System.Drawing.Size(238, 24)
        Me.lciTxtFinalisedCosts.Text = "EP Costs:"
        Me.lciTxtFinalisedCosts.TextSize = New System.Drawing.Size(93, 13)
        '
        'lciChkIsCompleted
        '
        Me.lciChkIsCompleted.Control = Me.chkIsCompleted
        Me.lciChkIsCompleted.Location = New System.Drawing.Point(0, 144)
        Me.lciChkIsCompleted.Name = "lciChkIsCompleted"
        Me.lciChkIsCompleted.Size = New System.Drawing.Size(128, 24)
        Me.lciChkIsCompleted.TextSize = New System.Drawing.Size(0, 0)
        Me.lciChkIsCompleted.TextVisible = False
        '
        'scMain
        '
        Me.scMain.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.scMain.Location = New System.Drawing.Point(0, 31)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.BelnorexGrid1)
        Me.scMain.Panel1.Text = "Grid"
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.LayoutControl1)
        Me.scMain.Panel2.Text = "Detail"
        Me.scMain.Size = New System.Drawing.Size(1101, 432)
        Me.scMain.SplitterPosition = 710
        Me.scMain.TabIndex = 5
        Me.scMain.Text = "SplitContainerControl1"
        '
        'BelnorexGrid1
        '
        Me.BelnorexGrid1.BarManager = Nothing
        Me.BelnorexGrid1.Collection = Nothing
        Me.BelnorexGrid1.CustomisationKey = "-BelnorexGrid"
        Me.BelnorexGrid1.DataType = Nothing
        Me.BelnorexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelnorexGrid1.IsReadOnly = False
        Me.BelnorexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexGrid1.Name = "BelnorexGrid1"
        Me.BelnorexGrid1.ShowEmptyGridText = DevExpress.Utils.DefaultBoolean.[True]
        Me.BelnorexGrid1.ShowRefreshButton = False
        Me.BelnorexGrid1.Size = New System.Drawing.Size(710, 432)
        Me.BelnorexGrid1.TabIndex = 0
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'DxErrorProvider2
        '
        Me.DxErrorProvider2.ContainerControl = Me
        '
        'SimpleButton1
        '
        Me.SimpleButton1.AutoWidthInLayoutControl = True
        Me.SimpleButton1.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton1.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 398)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(136, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 17
        Me.SimpleButton1.Text = "Send Email Notification"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButton1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 386)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(366, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'BelnorexGridVendorServiceQualification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MinimumSize = New System.Drawing.Size(430, 0)
        Me.Name = "BelnorexGridVendorServiceQualification"
        Me.Size = New System.Drawing.Size(1104, 726)
        CType(Me.NoteMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResultDetails.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.luCostApproval.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsPartnerAcknowledged.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsCompleted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsSubmitted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFinalisedCosts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEstimatedCosts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubmissionRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luSite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtConnectionDetails.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgResultDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTxtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCboCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTxtConnectionDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLuSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciChkIsSubmitted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLuStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLuCostApproval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTxtSubmissionRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciChkIsPartnerAcknowledged, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTxtEstimatedCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTxtFinalisedCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciChkIsCompleted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NoteMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents SpellChecker1 As DevExpress.XtraSpellChecker.SpellChecker
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents scMain As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtResultDetails As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents tgNote As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents lcgResultDetails As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciTxtNote As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgComments As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuColumnsAutoWidth As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents DxErrorProvider2 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents txtInternalNote As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents txtManagementNote As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BelnorexGrid1 As Belnorex.BelnorexGrid
    Friend WithEvents txtComments As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lciMemoEdit1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luCostApproval As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents chkIsPartnerAcknowledged As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents luStatus As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents chkIsCompleted As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsSubmitted As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtFinalisedCosts As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtEstimatedCosts As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSubmissionRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents luSite As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents txtConnectionDetails As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cboCategory As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lciCboCategory As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTxtConnectionDetails As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLuSite As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTxtSubmissionRef As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTxtEstimatedCosts As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTxtFinalisedCosts As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciChkIsSubmitted As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciChkIsCompleted As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLuStatus As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciChkIsPartnerAcknowledged As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLuCostApproval As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
