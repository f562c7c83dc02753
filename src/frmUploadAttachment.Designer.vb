<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadAttachment
    Inherits Belnorex.xUi.BaseForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUploadAttachment))
        Me.btnBrowse = New DevExpress.XtraEditors.SimpleButton()
        Me.DropPanel = New DevExpress.XtraEditors.LabelControl()
        Me.txtFilename = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnPdfOptions = New DevExpress.XtraEditors.SimpleButton()
        Me.luCategory = New Belnorex.xUi.BelnorexLookupEdit()
        Me.chkCompress = New DevExpress.XtraEditors.CheckEdit()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.FileSizeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.txtDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.txtExtension = New DevExpress.XtraEditors.TextEdit()
        Me.txtTitle = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciPdfOptions = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SelectFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.errMain = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.pnlSelect = New DevExpress.XtraEditors.PanelControl()
        Me.pnlContent = New DevExpress.XtraEditors.PanelControl()
        Me.fileTransfer = New FileTransferControl()
        Me.pnlPdfOptions = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.cboQuality = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblDPI = New DevExpress.XtraEditors.LabelControl()
        Me.txtDPI = New DevExpress.XtraEditors.TextEdit()
        Me.chkDownsampleImages = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPDFGrayscale = New DevExpress.XtraEditors.CheckEdit()
        Me.btnImportDpt = New DevExpress.XtraEditors.SimpleButton()
        Me.lciImportDpt = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.txtFilename.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.luCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCompress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExtension.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPdfOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSelect.SuspendLayout()
        CType(Me.pnlContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContent.SuspendLayout()
        CType(Me.pnlPdfOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPdfOptions.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.cboQuality.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDPI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDownsampleImages.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPDFGrayscale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciImportDpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.ImageOptions.Image = CType(resources.GetObject("btnBrowse.ImageOptions.Image"), System.Drawing.Image)
        Me.btnBrowse.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnBrowse.Location = New System.Drawing.Point(254, 10)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 59)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "Browse..."
        '
        'DropPanel
        '
        Me.DropPanel.Appearance.Options.UseTextOptions = True
        Me.DropPanel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DropPanel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.DropPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.DropPanel.Location = New System.Drawing.Point(8, 25)
        Me.DropPanel.Name = "DropPanel"
        Me.DropPanel.Size = New System.Drawing.Size(240, 44)
        Me.DropPanel.TabIndex = 11
        Me.DropPanel.Text = "DRAG FILE OR EMAIL ONTO THIS TEXT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or click on the browse button"
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(6, 110)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(385, 20)
        Me.txtFilename.StyleController = Me.LayoutControl1
        Me.txtFilename.TabIndex = 1
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.btnImportDpt)
        Me.LayoutControl1.Controls.Add(Me.btnPdfOptions)
        Me.LayoutControl1.Controls.Add(Me.luCategory)
        Me.LayoutControl1.Controls.Add(Me.chkCompress)
        Me.LayoutControl1.Controls.Add(Me.btnCancel)
        Me.LayoutControl1.Controls.Add(Me.FileSizeLabel)
        Me.LayoutControl1.Controls.Add(Me.btnSave)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.txtDescription)
        Me.LayoutControl1.Controls.Add(Me.txtExtension)
        Me.LayoutControl1.Controls.Add(Me.txtFilename)
        Me.LayoutControl1.Controls.Add(Me.txtTitle)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(473, 311)
        Me.LayoutControl1.TabIndex = 19
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btnPdfOptions
        '
        Me.btnPdfOptions.Location = New System.Drawing.Point(220, 283)
        Me.btnPdfOptions.Name = "btnPdfOptions"
        Me.btnPdfOptions.Size = New System.Drawing.Size(72, 22)
        Me.btnPdfOptions.StyleController = Me.LayoutControl1
        Me.btnPdfOptions.TabIndex = 17
        Me.btnPdfOptions.Text = "pdf options"
        '
        'luCategory
        '
        Me.luCategory.Location = New System.Drawing.Point(249, 22)
        Me.luCategory.Name = "luCategory"
        Me.luCategory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luCategory.Size = New System.Drawing.Size(218, 20)
        Me.luCategory.StyleController = Me.LayoutControl1
        Me.luCategory.TabIndex = 16
        '
        'chkCompress
        '
        Me.chkCompress.EditValue = True
        Me.chkCompress.Location = New System.Drawing.Point(123, 283)
        Me.chkCompress.Name = "chkCompress"
        Me.chkCompress.Properties.Caption = "Compress PDF"
        Me.chkCompress.Size = New System.Drawing.Size(93, 19)
        Me.chkCompress.StyleController = Me.LayoutControl1
        Me.chkCompress.TabIndex = 15
        Me.chkCompress.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.ImageOptions.Image = CType(resources.GetObject("btnCancel.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(372, 283)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 22)
        Me.btnCancel.StyleController = Me.LayoutControl1
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'FileSizeLabel
        '
        Me.FileSizeLabel.AllowHtmlString = True
        Me.FileSizeLabel.Appearance.Options.UseTextOptions = True
        Me.FileSizeLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.FileSizeLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.FileSizeLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.FileSizeLabel.Location = New System.Drawing.Point(6, 134)
        Me.FileSizeLabel.Name = "FileSizeLabel"
        Me.FileSizeLabel.Size = New System.Drawing.Size(461, 13)
        Me.FileSizeLabel.StyleController = Me.LayoutControl1
        Me.FileSizeLabel.TabIndex = 6
        Me.FileSizeLabel.Text = "No file selected"
        '
        'btnSave
        '
        Me.btnSave.ImageOptions.Image = CType(resources.GetObject("btnSave.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(6, 283)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(113, 22)
        Me.btnSave.StyleController = Me.LayoutControl1
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Upload"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(6, 6)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(179, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "Change File ..."
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(6, 207)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(461, 72)
        Me.txtDescription.StyleController = Me.LayoutControl1
        Me.txtDescription.TabIndex = 3
        '
        'txtExtension
        '
        Me.txtExtension.Enabled = False
        Me.txtExtension.Location = New System.Drawing.Point(413, 110)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Properties.AllowFocused = False
        Me.txtExtension.Size = New System.Drawing.Size(54, 20)
        Me.txtExtension.StyleController = Me.LayoutControl1
        Me.txtExtension.TabIndex = 14
        Me.txtExtension.TabStop = False
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(6, 167)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(461, 20)
        Me.txtTitle.StyleController = Me.LayoutControl1
        Me.txtTitle.TabIndex = 2
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem2, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.EmptySpaceItem1, Me.lciPdfOptions, Me.EmptySpaceItem4, Me.lciImportDpt})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(473, 311)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButton1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(183, 26)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(183, 26)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(183, 40)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 40)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(465, 14)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtFilename
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 88)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(389, 40)
        Me.LayoutControlItem2.Text = "Filename:"
        Me.LayoutControlItem2.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(218, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtExtension
        Me.LayoutControlItem3.Location = New System.Drawing.Point(407, 88)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(58, 40)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(58, 40)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(58, 40)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Extension:"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(218, 13)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(389, 80)
        Me.EmptySpaceItem3.MaxSize = New System.Drawing.Size(18, 0)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(18, 10)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(18, 40)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.FileSizeLabel
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 128)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(465, 17)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtTitle
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 145)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(465, 40)
        Me.LayoutControlItem5.Text = "Title of the attachment"
        Me.LayoutControlItem5.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(218, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtDescription
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 185)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(465, 92)
        Me.LayoutControlItem6.Text = "Additional Information about the attachment:"
        Me.LayoutControlItem6.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(218, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.btnSave
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 277)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(117, 26)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(117, 26)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(117, 26)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.chkCompress
        Me.LayoutControlItem8.Location = New System.Drawing.Point(117, 277)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(97, 23)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(97, 23)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(97, 26)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.btnCancel
        Me.LayoutControlItem9.Location = New System.Drawing.Point(366, 277)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(99, 26)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(99, 26)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(99, 26)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.luCategory
        Me.LayoutControlItem10.Location = New System.Drawing.Point(243, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(222, 40)
        Me.LayoutControlItem10.Text = "Category:"
        Me.LayoutControlItem10.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(218, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(183, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(60, 40)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciPdfOptions
        '
        Me.lciPdfOptions.Control = Me.btnPdfOptions
        Me.lciPdfOptions.Location = New System.Drawing.Point(214, 277)
        Me.lciPdfOptions.MaxSize = New System.Drawing.Size(76, 26)
        Me.lciPdfOptions.MinSize = New System.Drawing.Size(76, 26)
        Me.lciPdfOptions.Name = "lciPdfOptions"
        Me.lciPdfOptions.Size = New System.Drawing.Size(76, 26)
        Me.lciPdfOptions.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciPdfOptions.TextSize = New System.Drawing.Size(0, 0)
        Me.lciPdfOptions.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(290, 277)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(76, 26)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(6, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(151, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Select file to be uploaded..."
        '
        'SelectFileDialog
        '
        Me.SelectFileDialog.Filter = "Office Files|*.xls,*.xlsx,*.doc,*.docx,*.ppt,*.pptx,*.pdf,*.tif,*.jpg,*.png,*.txt,*" &
    ".msg|All Files|*.*"
        '
        'errMain
        '
        Me.errMain.ContainerControl = Me
        '
        'pnlSelect
        '
        Me.pnlSelect.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlSelect.Controls.Add(Me.LabelControl1)
        Me.pnlSelect.Controls.Add(Me.DropPanel)
        Me.pnlSelect.Controls.Add(Me.btnBrowse)
        Me.pnlSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelect.Location = New System.Drawing.Point(0, 188)
        Me.pnlSelect.Name = "pnlSelect"
        Me.pnlSelect.Size = New System.Drawing.Size(473, 76)
        Me.pnlSelect.TabIndex = 15
        '
        'pnlContent
        '
        Me.pnlContent.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlContent.Controls.Add(Me.LayoutControl1)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContent.Location = New System.Drawing.Point(0, 264)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(473, 311)
        Me.pnlContent.TabIndex = 17
        '
        'fileTransfer
        '
        Me.fileTransfer.BackColor = System.Drawing.Color.Transparent
        Me.fileTransfer.Dock = System.Windows.Forms.DockStyle.Top
        Me.fileTransfer.Location = New System.Drawing.Point(0, 0)
        Me.fileTransfer.Name = "fileTransfer"
        Me.fileTransfer.Size = New System.Drawing.Size(473, 188)
        Me.fileTransfer.TabIndex = 18
        Me.fileTransfer.Transfer = Nothing
        Me.fileTransfer.Visible = False
        '
        'pnlPdfOptions
        '
        Me.pnlPdfOptions.Controls.Add(Me.FlyoutPanelControl1)
        Me.pnlPdfOptions.Location = New System.Drawing.Point(123, 684)
        Me.pnlPdfOptions.Name = "pnlPdfOptions"
        Me.pnlPdfOptions.Options.CloseOnOuterClick = True
        Me.pnlPdfOptions.OwnerControl = Me
        Me.pnlPdfOptions.Size = New System.Drawing.Size(268, 86)
        Me.pnlPdfOptions.TabIndex = 19
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.Controls.Add(Me.btnClose)
        Me.FlyoutPanelControl1.Controls.Add(Me.LabelControl2)
        Me.FlyoutPanelControl1.Controls.Add(Me.cboQuality)
        Me.FlyoutPanelControl1.Controls.Add(Me.lblDPI)
        Me.FlyoutPanelControl1.Controls.Add(Me.txtDPI)
        Me.FlyoutPanelControl1.Controls.Add(Me.chkDownsampleImages)
        Me.FlyoutPanelControl1.Controls.Add(Me.chkPDFGrayscale)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.pnlPdfOptions
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(268, 86)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnClose.ImageOptions.SvgImage = CType(resources.GetObject("btnClose.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnClose.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnClose.Location = New System.Drawing.Point(241, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(22, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.ToolTip = "Close Options"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(5, 59)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(93, 13)
        Me.LabelControl2.TabIndex = 5
        Me.LabelControl2.Text = "Compression Level:"
        '
        'cboQuality
        '
        Me.cboQuality.EditValue = "Medium"
        Me.cboQuality.Location = New System.Drawing.Point(106, 56)
        Me.cboQuality.Name = "cboQuality"
        Me.cboQuality.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboQuality.Properties.Items.AddRange(New Object() {"Low", "Medium", "High"})
        Me.cboQuality.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboQuality.Size = New System.Drawing.Size(100, 20)
        Me.cboQuality.TabIndex = 4
        '
        'lblDPI
        '
        Me.lblDPI.Location = New System.Drawing.Point(188, 33)
        Me.lblDPI.Name = "lblDPI"
        Me.lblDPI.Size = New System.Drawing.Size(17, 13)
        Me.lblDPI.TabIndex = 3
        Me.lblDPI.Text = "DPI"
        Me.lblDPI.Visible = False
        '
        'txtDPI
        '
        Me.txtDPI.EditValue = "144"
        Me.txtDPI.Location = New System.Drawing.Point(146, 30)
        Me.txtDPI.Name = "txtDPI"
        Me.txtDPI.Properties.Mask.EditMask = "n0"
        Me.txtDPI.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtDPI.Size = New System.Drawing.Size(36, 20)
        Me.txtDPI.TabIndex = 2
        Me.txtDPI.Visible = False
        '
        'chkDownsampleImages
        '
        Me.chkDownsampleImages.Location = New System.Drawing.Point(5, 30)
        Me.chkDownsampleImages.Name = "chkDownsampleImages"
        Me.chkDownsampleImages.Properties.Caption = "Downsample Images"
        Me.chkDownsampleImages.Size = New System.Drawing.Size(120, 19)
        Me.chkDownsampleImages.TabIndex = 1
        Me.chkDownsampleImages.ToolTip = "This will compress images further which may lose image quality"
        '
        'chkPDFGrayscale
        '
        Me.chkPDFGrayscale.EditValue = True
        Me.chkPDFGrayscale.Location = New System.Drawing.Point(5, 5)
        Me.chkPDFGrayscale.Name = "chkPDFGrayscale"
        Me.chkPDFGrayscale.Properties.Caption = "Grayscale"
        Me.chkPDFGrayscale.Size = New System.Drawing.Size(75, 19)
        Me.chkPDFGrayscale.TabIndex = 0
        '
        'btnImportDpt
        '
        Me.btnImportDpt.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnImportDpt.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.VendorServiceSvg
        Me.btnImportDpt.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnImportDpt.Location = New System.Drawing.Point(6, 60)
        Me.btnImportDpt.Name = "btnImportDpt"
        Me.btnImportDpt.Size = New System.Drawing.Size(461, 30)
        Me.btnImportDpt.StyleController = Me.LayoutControl1
        Me.btnImportDpt.TabIndex = 18
        Me.btnImportDpt.Text = "Import as a DPT Spreadsheet"
        '
        'lciImportDpt
        '
        Me.lciImportDpt.Control = Me.btnImportDpt
        Me.lciImportDpt.Location = New System.Drawing.Point(0, 54)
        Me.lciImportDpt.Name = "lciImportDpt"
        Me.lciImportDpt.Size = New System.Drawing.Size(465, 34)
        Me.lciImportDpt.TextSize = New System.Drawing.Size(0, 0)
        Me.lciImportDpt.TextVisible = False
        Me.lciImportDpt.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'frmUploadAttachment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 777)
        Me.Controls.Add(Me.pnlPdfOptions)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlSelect)
        Me.Controls.Add(Me.fileTransfer)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUploadAttachment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Upload Attachment..."
        CType(Me.txtFilename.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.luCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCompress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExtension.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPdfOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSelect.ResumeLayout(False)
        Me.pnlSelect.PerformLayout()
        CType(Me.pnlContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContent.ResumeLayout(False)
        CType(Me.pnlPdfOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPdfOptions.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.FlyoutPanelControl1.PerformLayout()
        CType(Me.cboQuality.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDPI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDownsampleImages.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPDFGrayscale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciImportDpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FileSizeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SelectFileDialog As OpenFileDialog
    Friend WithEvents txtFilename As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DropPanel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnBrowse As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtExtension As DevExpress.XtraEditors.TextEdit
    Friend WithEvents errMain As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents pnlContent As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pnlSelect As DevExpress.XtraEditors.PanelControl
    Friend WithEvents fileTransfer As Belnorex.FileTransferControl
    Friend WithEvents chkCompress As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luCategory As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnPdfOptions As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lciPdfOptions As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents pnlPdfOptions As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboQuality As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblDPI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDPI As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkDownsampleImages As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPDFGrayscale As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnImportDpt As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lciImportDpt As DevExpress.XtraLayout.LayoutControlItem
End Class
