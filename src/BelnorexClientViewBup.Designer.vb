<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexClientViewBup
    Inherits xUi.BaseControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexClientView))
        Me.lblLegalData = New DevExpress.XtraEditors.LabelControl()
        Me.PostCodeEdit = New DevExpress.XtraEditors.LabelControl()
        Me.lblContactData = New DevExpress.XtraEditors.LabelControl()
        Me.StateEdit = New DevExpress.XtraEditors.LabelControl()
        Me.lblPhoneData = New DevExpress.XtraEditors.LabelControl()
        Me.SuburbEdit = New DevExpress.XtraEditors.LabelControl()
        Me.Address2Edit = New DevExpress.XtraEditors.LabelControl()
        Me.Address1Edit = New DevExpress.XtraEditors.LabelControl()
        Me.lblAddress = New DevExpress.XtraEditors.LabelControl()
        Me.tblDetails = New Belnorex.BelnorexTableLayoutPanel()
        Me.lblLegal = New DevExpress.XtraEditors.LabelControl()
        Me.lblPhone = New DevExpress.XtraEditors.LabelControl()
        Me.lblContact = New DevExpress.XtraEditors.LabelControl()
        Me.tblAddress = New Belnorex.BelnorexTableLayoutPanel()
        Me.tblAction = New Belnorex.BelnorexTableLayoutPanel()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblBelnorex = New DevExpress.XtraEditors.LabelControl()
        Me.lblChange = New DevExpress.XtraEditors.LabelControl()
        Me.lblOpen = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.lblID = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblCIDN = New DevExpress.XtraEditors.LabelControl()
        Me.lblNameData = New DevExpress.XtraEditors.LabelControl()
        Me.tblHeader = New Belnorex.BelnorexTableLayoutPanel()
        Me.pnlDetail = New DevExpress.XtraEditors.PanelControl()
        Me.pnlTableBackground = New DevExpress.XtraEditors.PanelControl()
        Me.tblDetails.SuspendLayout()
        Me.tblAddress.SuspendLayout()
        Me.tblAction.SuspendLayout()
        Me.tblHeader.SuspendLayout()
        CType(Me.pnlDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetail.SuspendLayout()
        CType(Me.pnlTableBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTableBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLegalData
        '
        Me.lblLegalData.AutoEllipsis = True
        Me.lblLegalData.Location = New System.Drawing.Point(72, 4)
        Me.lblLegalData.Name = "lblLegalData"
        Me.lblLegalData.Size = New System.Drawing.Size(67, 13)
        Me.lblLegalData.TabIndex = 14
        Me.lblLegalData.Text = "<legal name>"
        '
        'PostCodeEdit
        '
        Me.PostCodeEdit.Location = New System.Drawing.Point(68, 41)
        Me.PostCodeEdit.Name = "PostCodeEdit"
        Me.PostCodeEdit.Size = New System.Drawing.Size(24, 13)
        Me.PostCodeEdit.TabIndex = 7
        Me.PostCodeEdit.Text = "0000"
        '
        'lblContactData
        '
        Me.lblContactData.AutoEllipsis = True
        Me.lblContactData.Location = New System.Drawing.Point(72, 88)
        Me.lblContactData.Name = "lblContactData"
        Me.lblContactData.Size = New System.Drawing.Size(81, 13)
        Me.lblContactData.TabIndex = 13
        Me.lblContactData.Text = "<contact name>"
        '
        'StateEdit
        '
        Me.StateEdit.Location = New System.Drawing.Point(43, 41)
        Me.StateEdit.Name = "StateEdit"
        Me.StateEdit.Size = New System.Drawing.Size(19, 13)
        Me.StateEdit.TabIndex = 6
        Me.StateEdit.Text = "STA"
        '
        'lblPhoneData
        '
        Me.lblPhoneData.Location = New System.Drawing.Point(72, 108)
        Me.lblPhoneData.Name = "lblPhoneData"
        Me.lblPhoneData.Size = New System.Drawing.Size(46, 13)
        Me.lblPhoneData.TabIndex = 9
        Me.lblPhoneData.Text = "<phone>"
        '
        'SuburbEdit
        '
        Me.SuburbEdit.Location = New System.Drawing.Point(3, 41)
        Me.SuburbEdit.Name = "SuburbEdit"
        Me.SuburbEdit.Size = New System.Drawing.Size(34, 13)
        Me.SuburbEdit.TabIndex = 5
        Me.SuburbEdit.Text = "Suburb"
        '
        'Address2Edit
        '
        Me.tblAddress.SetColumnSpan(Me.Address2Edit, 3)
        Me.Address2Edit.Location = New System.Drawing.Point(3, 22)
        Me.Address2Edit.Name = "Address2Edit"
        Me.Address2Edit.Size = New System.Drawing.Size(60, 13)
        Me.Address2Edit.TabIndex = 4
        Me.Address2Edit.Text = "<address2>"
        '
        'Address1Edit
        '
        Me.tblAddress.SetColumnSpan(Me.Address1Edit, 3)
        Me.Address1Edit.Location = New System.Drawing.Point(3, 3)
        Me.Address1Edit.Name = "Address1Edit"
        Me.Address1Edit.Size = New System.Drawing.Size(60, 13)
        Me.Address1Edit.TabIndex = 3
        Me.Address1Edit.Text = "<address1>"
        '
        'lblAddress
        '
        Me.lblAddress.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblAddress.Appearance.Options.UseFont = True
        Me.lblAddress.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblAddress.Location = New System.Drawing.Point(21, 24)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(44, 11)
        Me.lblAddress.TabIndex = 2
        Me.lblAddress.Text = "Address:"
        '
        'tblDetails
        '
        Me.tblDetails.AutoSize = True
        Me.tblDetails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDetails.BackColor = System.Drawing.Color.Transparent
        Me.tblDetails.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblDetails.ColumnCount = 2
        Me.tblDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDetails.Controls.Add(Me.lblLegal, 0, 0)
        Me.tblDetails.Controls.Add(Me.lblPhone, 0, 3)
        Me.tblDetails.Controls.Add(Me.lblContact, 0, 2)
        Me.tblDetails.Controls.Add(Me.lblLegalData, 1, 0)
        Me.tblDetails.Controls.Add(Me.lblAddress, 0, 1)
        Me.tblDetails.Controls.Add(Me.lblContactData, 1, 2)
        Me.tblDetails.Controls.Add(Me.lblPhoneData, 1, 3)
        Me.tblDetails.Controls.Add(Me.tblAddress, 1, 1)
        Me.tblDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tblDetails.Location = New System.Drawing.Point(0, 0)
        Me.tblDetails.Name = "tblDetails"
        Me.tblDetails.RowCount = 4
        Me.tblDetails.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDetails.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDetails.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDetails.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDetails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDetails.Size = New System.Drawing.Size(507, 129)
        Me.tblDetails.TabIndex = 16
        '
        'lblLegal
        '
        Me.lblLegal.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblLegal.Appearance.Options.UseFont = True
        Me.lblLegal.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLegal.Location = New System.Drawing.Point(4, 4)
        Me.lblLegal.Name = "lblLegal"
        Me.lblLegal.Size = New System.Drawing.Size(61, 11)
        Me.lblLegal.TabIndex = 17
        Me.lblLegal.Text = "Legal Name:"
        '
        'lblPhone
        '
        Me.lblPhone.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Appearance.Options.UseFont = True
        Me.lblPhone.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblPhone.Location = New System.Drawing.Point(31, 108)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(34, 11)
        Me.lblPhone.TabIndex = 17
        Me.lblPhone.Text = "Phone:"
        '
        'lblContact
        '
        Me.lblContact.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblContact.Appearance.Options.UseFont = True
        Me.lblContact.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblContact.Location = New System.Drawing.Point(24, 88)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(41, 11)
        Me.lblContact.TabIndex = 17
        Me.lblContact.Text = "Contact:"
        '
        'tblAddress
        '
        Me.tblAddress.AutoSize = True
        Me.tblAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAddress.ColumnCount = 3
        Me.tblAddress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAddress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAddress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAddress.Controls.Add(Me.Address1Edit, 0, 0)
        Me.tblAddress.Controls.Add(Me.Address2Edit, 0, 1)
        Me.tblAddress.Controls.Add(Me.SuburbEdit, 0, 2)
        Me.tblAddress.Controls.Add(Me.StateEdit, 1, 2)
        Me.tblAddress.Controls.Add(Me.PostCodeEdit, 2, 2)
        Me.tblAddress.Location = New System.Drawing.Point(72, 24)
        Me.tblAddress.Name = "tblAddress"
        Me.tblAddress.RowCount = 3
        Me.tblAddress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAddress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAddress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAddress.Size = New System.Drawing.Size(95, 57)
        Me.tblAddress.TabIndex = 18
        '
        'tblAction
        '
        Me.tblAction.AutoSize = True
        Me.tblAction.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAction.ColumnCount = 9
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAction.Controls.Add(Me.LabelControl2, 0, 0)
        Me.tblAction.Controls.Add(Me.lblBelnorex, 8, 0)
        Me.tblAction.Controls.Add(Me.lblChange, 7, 0)
        Me.tblAction.Controls.Add(Me.lblOpen, 6, 0)
        Me.tblAction.Controls.Add(Me.lblCaption, 0, 0)
        Me.tblAction.Controls.Add(Me.lblID, 2, 0)
        Me.tblAction.Controls.Add(Me.LabelControl3, 3, 0)
        Me.tblAction.Controls.Add(Me.lblCIDN, 4, 0)
        Me.tblAction.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tblAction.Location = New System.Drawing.Point(0, 0)
        Me.tblAction.Margin = New System.Windows.Forms.Padding(0)
        Me.tblAction.Name = "tblAction"
        Me.tblAction.RowCount = 1
        Me.tblAction.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAction.Size = New System.Drawing.Size(507, 26)
        Me.tblAction.TabIndex = 19
        '
        'LabelControl2
        '
        Me.LabelControl2.AutoEllipsis = True
        Me.LabelControl2.Location = New System.Drawing.Point(34, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LabelControl2.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl2.TabIndex = 25
        Me.LabelControl2.Text = "ID:"
        '
        'lblBelnorex
        '
        Me.lblBelnorex.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.lblBelnorex.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.lblBelnorex.Appearance.Image = CType(resources.GetObject("lblBelnorex.Appearance.Image"), System.Drawing.Image)
        Me.lblBelnorex.Appearance.Options.UseFont = True
        Me.lblBelnorex.Appearance.Options.UseForeColor = True
        Me.lblBelnorex.Appearance.Options.UseImage = True
        Me.lblBelnorex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBelnorex.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter
        Me.lblBelnorex.Location = New System.Drawing.Point(415, 3)
        Me.lblBelnorex.Name = "lblBelnorex"
        Me.lblBelnorex.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblBelnorex.Size = New System.Drawing.Size(89, 20)
        Me.lblBelnorex.TabIndex = 19
        Me.lblBelnorex.Text = "more details"
        '
        'lblChange
        '
        Me.lblChange.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.lblChange.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.lblChange.Appearance.Options.UseFont = True
        Me.lblChange.Appearance.Options.UseForeColor = True
        Me.lblChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblChange.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblChange.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.lblChange.Location = New System.Drawing.Point(336, 6)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Padding = New System.Windows.Forms.Padding(10, 0, 0, 4)
        Me.lblChange.Size = New System.Drawing.Size(73, 17)
        Me.lblChange.TabIndex = 20
        Me.lblChange.Text = "change client"
        '
        'lblOpen
        '
        Me.lblOpen.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.lblOpen.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.lblOpen.Appearance.Options.UseFont = True
        Me.lblOpen.Appearance.Options.UseForeColor = True
        Me.lblOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblOpen.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.lblOpen.Location = New System.Drawing.Point(278, 6)
        Me.lblOpen.Name = "lblOpen"
        Me.lblOpen.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.lblOpen.Size = New System.Drawing.Size(52, 17)
        Me.lblOpen.TabIndex = 21
        Me.lblOpen.Text = "open client"
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCaption.Appearance.Options.UseFont = True
        Me.lblCaption.Appearance.Options.UseTextOptions = True
        Me.lblCaption.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblCaption.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblCaption.Location = New System.Drawing.Point(3, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(25, 13)
        Me.lblCaption.TabIndex = 19
        Me.lblCaption.Text = "Site:"
        '
        'lblID
        '
        Me.lblID.AutoEllipsis = True
        Me.lblID.Location = New System.Drawing.Point(60, 3)
        Me.lblID.Name = "lblID"
        Me.lblID.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblID.Size = New System.Drawing.Size(32, 13)
        Me.lblID.TabIndex = 24
        Me.lblID.Text = "<ID>"
        '
        'LabelControl3
        '
        Me.LabelControl3.AutoEllipsis = True
        Me.LabelControl3.Location = New System.Drawing.Point(98, 3)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LabelControl3.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl3.TabIndex = 26
        Me.LabelControl3.Text = "    CIDN:"
        '
        'lblCIDN
        '
        Me.lblCIDN.AutoEllipsis = True
        Me.lblCIDN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCIDN.Location = New System.Drawing.Point(150, 3)
        Me.lblCIDN.Name = "lblCIDN"
        Me.lblCIDN.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblCIDN.Size = New System.Drawing.Size(46, 13)
        Me.lblCIDN.TabIndex = 22
        Me.lblCIDN.Text = "<CIDN>"
        Me.lblCIDN.ToolTip = "Click to copy to clipboard"
        '
        'lblNameData
        '
        Me.lblNameData.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lblNameData.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameData.Appearance.Options.UseFont = True
        Me.lblNameData.Appearance.Options.UseForeColor = True
        Me.lblNameData.AutoEllipsis = True
        Me.lblNameData.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNameData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNameData.Location = New System.Drawing.Point(3, 29)
        Me.lblNameData.Name = "lblNameData"
        Me.lblNameData.Size = New System.Drawing.Size(501, 14)
        Me.lblNameData.TabIndex = 17
        Me.lblNameData.Text = "<client name>"
        '
        'tblHeader
        '
        Me.tblHeader.AutoSize = True
        Me.tblHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblHeader.BackColor = System.Drawing.Color.Transparent
        Me.tblHeader.ColumnCount = 1
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHeader.Controls.Add(Me.lblNameData, 0, 1)
        Me.tblHeader.Controls.Add(Me.tblAction, 0, 0)
        Me.tblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblHeader.Location = New System.Drawing.Point(3, 3)
        Me.tblHeader.Name = "tblHeader"
        Me.tblHeader.RowCount = 2
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHeader.Size = New System.Drawing.Size(507, 46)
        Me.tblHeader.TabIndex = 20
        '
        'pnlDetail
        '
        Me.pnlDetail.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Appearance.Options.UseBackColor = True
        Me.pnlDetail.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlDetail.Controls.Add(Me.pnlTableBackground)
        Me.pnlDetail.Controls.Add(Me.tblHeader)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlDetail.Size = New System.Drawing.Size(513, 181)
        Me.pnlDetail.TabIndex = 21
        '
        'pnlTableBackground
        '
        Me.pnlTableBackground.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnlTableBackground.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.pnlTableBackground.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlTableBackground.Appearance.Options.UseBackColor = True
        Me.pnlTableBackground.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlTableBackground.Controls.Add(Me.tblDetails)
        Me.pnlTableBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTableBackground.Location = New System.Drawing.Point(3, 49)
        Me.pnlTableBackground.Name = "pnlTableBackground"
        Me.pnlTableBackground.Size = New System.Drawing.Size(507, 129)
        Me.pnlTableBackground.TabIndex = 17
        '
        'BelnorexClientView
        '
        Me.Appearance.BackColor = System.Drawing.Color.White
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlDetail)
        Me.LookAndFeel.SkinName = "Office 2016 Dark"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "BelnorexClientView"
        Me.Size = New System.Drawing.Size(513, 181)
        Me.tblDetails.ResumeLayout(False)
        Me.tblDetails.PerformLayout()
        Me.tblAddress.ResumeLayout(False)
        Me.tblAddress.PerformLayout()
        Me.tblAction.ResumeLayout(False)
        Me.tblAction.PerformLayout()
        Me.tblHeader.ResumeLayout(False)
        Me.tblHeader.PerformLayout()
        CType(Me.pnlDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetail.PerformLayout()
        CType(Me.pnlTableBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTableBackground.ResumeLayout(False)
        Me.pnlTableBackground.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblAddress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Address1Edit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SuburbEdit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StateEdit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PostCodeEdit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Address2Edit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPhoneData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblContactData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLegalData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tblDetails As BelnorexTableLayoutPanel
    Friend WithEvents lblLegal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPhone As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblContact As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tblAddress As BelnorexTableLayoutPanel
    Friend WithEvents lblNameData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBelnorex As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tblHeader As BelnorexTableLayoutPanel
    Friend WithEvents tblAction As BelnorexTableLayoutPanel
    Friend WithEvents lblChange As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOpen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlDetail As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlTableBackground As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCIDN As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
End Class
