Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexClientView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.lblLegalData = New DevExpress.XtraEditors.LabelControl()
        Me.lcMain = New DevExpress.XtraLayout.LayoutControl()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.lblPostcode = New DevExpress.XtraEditors.LabelControl()
        Me.lblState = New DevExpress.XtraEditors.LabelControl()
        Me.lblSuburb = New DevExpress.XtraEditors.LabelControl()
        Me.lblContactData = New DevExpress.XtraEditors.LabelControl()
        Me.lblPhoneData = New DevExpress.XtraEditors.LabelControl()
        Me.lblAddress2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAddress1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblNameData = New DevExpress.XtraEditors.LabelControl()
        Me.ButtonEdit1 = New DevExpress.XtraEditors.ButtonEdit()
        Me.lblCIDN = New DevExpress.XtraEditors.LabelControl()
        Me.lblID = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lbiTradingName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.grpDetail = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLegalName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        CType(Me.lcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lcMain.SuspendLayout()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbiTradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLegalName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLegalData
        '
        Me.lblLegalData.AutoEllipsis = True
        Me.lblLegalData.Location = New System.Drawing.Point(65, 43)
        Me.lblLegalData.Name = "lblLegalData"
        Me.lblLegalData.Size = New System.Drawing.Size(67, 13)
        Me.lblLegalData.StyleController = Me.lcMain
        Me.lblLegalData.TabIndex = 14
        Me.lblLegalData.Text = "<legal name>"
        '
        'lcMain
        '
        Me.lcMain.Controls.Add(Me.lblCaption)
        Me.lcMain.Controls.Add(Me.lblPostcode)
        Me.lcMain.Controls.Add(Me.lblState)
        Me.lcMain.Controls.Add(Me.lblSuburb)
        Me.lcMain.Controls.Add(Me.lblContactData)
        Me.lcMain.Controls.Add(Me.lblPhoneData)
        Me.lcMain.Controls.Add(Me.lblAddress2)
        Me.lcMain.Controls.Add(Me.lblAddress1)
        Me.lcMain.Controls.Add(Me.lblNameData)
        Me.lcMain.Controls.Add(Me.lblLegalData)
        Me.lcMain.Controls.Add(Me.ButtonEdit1)
        Me.lcMain.Controls.Add(Me.lblCIDN)
        Me.lcMain.Controls.Add(Me.lblID)
        Me.lcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lcMain.Location = New System.Drawing.Point(0, 0)
        Me.lcMain.Name = "lcMain"
        Me.lcMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(640, 276, 650, 400)
        Me.lcMain.Root = Me.LayoutControlGroup2
        Me.lcMain.Size = New System.Drawing.Size(466, 159)
        Me.lcMain.TabIndex = 23
        Me.lcMain.Text = "LayoutControl2"
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCaption.Appearance.Options.UseFont = True
        Me.lblCaption.AutoEllipsis = True
        Me.lblCaption.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblCaption.Location = New System.Drawing.Point(3, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(25, 13)
        Me.lblCaption.StyleController = Me.lcMain
        Me.lblCaption.TabIndex = 25
        Me.lblCaption.Text = "Site:"
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(126, 94)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(24, 13)
        Me.lblPostcode.StyleController = Me.lcMain
        Me.lblPostcode.TabIndex = 7
        Me.lblPostcode.Text = "0000"
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(103, 94)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(19, 13)
        Me.lblState.StyleController = Me.lcMain
        Me.lblState.TabIndex = 6
        Me.lblState.Text = "STA"
        '
        'lblSuburb
        '
        Me.lblSuburb.Location = New System.Drawing.Point(65, 94)
        Me.lblSuburb.Name = "lblSuburb"
        Me.lblSuburb.Size = New System.Drawing.Size(34, 13)
        Me.lblSuburb.StyleController = Me.lcMain
        Me.lblSuburb.TabIndex = 5
        Me.lblSuburb.Text = "Suburb"
        '
        'lblContactData
        '
        Me.lblContactData.AutoEllipsis = True
        Me.lblContactData.Location = New System.Drawing.Point(65, 111)
        Me.lblContactData.Name = "lblContactData"
        Me.lblContactData.Size = New System.Drawing.Size(81, 13)
        Me.lblContactData.StyleController = Me.lcMain
        Me.lblContactData.TabIndex = 13
        Me.lblContactData.Text = "<contact name>"
        '
        'lblPhoneData
        '
        Me.lblPhoneData.Location = New System.Drawing.Point(65, 128)
        Me.lblPhoneData.Name = "lblPhoneData"
        Me.lblPhoneData.Size = New System.Drawing.Size(46, 13)
        Me.lblPhoneData.StyleController = Me.lcMain
        Me.lblPhoneData.TabIndex = 9
        Me.lblPhoneData.Text = "<phone>"
        '
        'lblAddress2
        '
        Me.lblAddress2.Location = New System.Drawing.Point(65, 77)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(60, 13)
        Me.lblAddress2.StyleController = Me.lcMain
        Me.lblAddress2.TabIndex = 4
        Me.lblAddress2.Text = "<address2>"
        '
        'lblAddress1
        '
        Me.lblAddress1.Location = New System.Drawing.Point(65, 60)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(60, 13)
        Me.lblAddress1.StyleController = Me.lcMain
        Me.lblAddress1.TabIndex = 3
        Me.lblAddress1.Text = "<address1>"
        '
        'lblNameData
        '
        Me.lblNameData.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lblNameData.Appearance.Options.UseFont = True
        Me.lblNameData.AutoEllipsis = True
        Me.lblNameData.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNameData.Location = New System.Drawing.Point(3, 25)
        Me.lblNameData.Name = "lblNameData"
        Me.lblNameData.Size = New System.Drawing.Size(460, 14)
        Me.lblNameData.StyleController = Me.lcMain
        Me.lblNameData.TabIndex = 17
        Me.lblNameData.Text = "<client name>"
        '
        'ButtonEdit1
        '
        Me.ButtonEdit1.Location = New System.Drawing.Point(333, 3)
        Me.ButtonEdit1.MaximumSize = New System.Drawing.Size(130, 0)
        Me.ButtonEdit1.MinimumSize = New System.Drawing.Size(130, 0)
        Me.ButtonEdit1.Name = "ButtonEdit1"
        Me.ButtonEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "open", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "change", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.ButtonEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ButtonEdit1.Size = New System.Drawing.Size(130, 18)
        Me.ButtonEdit1.StyleController = Me.lcMain
        Me.ButtonEdit1.TabIndex = 5
        '
        'lblCIDN
        '
        Me.lblCIDN.AutoEllipsis = True
        Me.lblCIDN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCIDN.Location = New System.Drawing.Point(283, 3)
        Me.lblCIDN.Name = "lblCIDN"
        Me.lblCIDN.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblCIDN.Size = New System.Drawing.Size(46, 13)
        Me.lblCIDN.StyleController = Me.lcMain
        Me.lblCIDN.TabIndex = 22
        Me.lblCIDN.Text = "<CIDN>"
        Me.lblCIDN.ToolTip = "Click to copy to clipboard"
        '
        'lblID
        '
        Me.lblID.AutoEllipsis = True
        Me.lblID.Location = New System.Drawing.Point(213, 3)
        Me.lblID.Name = "lblID"
        Me.lblID.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblID.Size = New System.Drawing.Size(32, 13)
        Me.lblID.StyleController = Me.lcMain
        Me.lblID.TabIndex = 24
        Me.lblID.Text = "<ID>"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem2, Me.lbiTradingName, Me.grpDetail, Me.LayoutControlItem1, Me.EmptySpaceItem2, Me.LayoutControlItem8, Me.lciLegalName, Me.SimpleSeparator1})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(466, 159)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.lblCIDN
        Me.LayoutControlItem3.Location = New System.Drawing.Point(246, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(84, 22)
        Me.LayoutControlItem3.Text = "CIDN:"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(29, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.lblID
        Me.LayoutControlItem2.Location = New System.Drawing.Point(190, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(56, 22)
        Me.LayoutControlItem2.Text = "ID:"
        Me.LayoutControlItem2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(15, 13)
        Me.LayoutControlItem2.TextToControlDistance = 5
        '
        'lbiTradingName
        '
        Me.lbiTradingName.Control = Me.lblNameData
        Me.lbiTradingName.CustomizationFormText = "Trading Name"
        Me.lbiTradingName.Location = New System.Drawing.Point(0, 22)
        Me.lbiTradingName.Name = "lbiTradingName"
        Me.lbiTradingName.Size = New System.Drawing.Size(464, 18)
        Me.lbiTradingName.TextSize = New System.Drawing.Size(0, 0)
        Me.lbiTradingName.TextVisible = False
        '
        'grpDetail
        '
        Me.grpDetail.CustomizationFormText = "Detail Panel"
        Me.grpDetail.GroupBordersVisible = False
        Me.grpDetail.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.EmptySpaceItem1, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem13, Me.LayoutControlItem16})
        Me.grpDetail.Location = New System.Drawing.Point(0, 57)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(464, 85)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.lblAddress1
        Me.LayoutControlItem10.CustomizationFormText = "Address 1"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(464, 17)
        Me.LayoutControlItem10.Text = "Address:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(59, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.lblAddress2
        Me.LayoutControlItem11.CustomizationFormText = "Address 2"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(464, 17)
        Me.LayoutControlItem11.Text = " "
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(59, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.lblSuburb
        Me.LayoutControlItem12.CustomizationFormText = "Suburb"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(100, 17)
        Me.LayoutControlItem12.Text = " "
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(59, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(151, 34)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(313, 17)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.lblPostcode
        Me.LayoutControlItem14.CustomizationFormText = "Postcode"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(123, 34)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(28, 17)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.lblContactData
        Me.LayoutControlItem15.CustomizationFormText = "Contact"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(464, 17)
        Me.LayoutControlItem15.Text = "Contact:"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(59, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.lblState
        Me.LayoutControlItem13.CustomizationFormText = "State"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(100, 34)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(23, 17)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.lblPhoneData
        Me.LayoutControlItem16.CustomizationFormText = "Phone"
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(464, 17)
        Me.LayoutControlItem16.Text = "Phone:"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(59, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lblCaption
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(29, 22)
        Me.LayoutControlItem1.Text = "Caption"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(29, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(161, 22)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.ButtonEdit1
        Me.LayoutControlItem8.CustomizationFormText = "Action Buttons"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(330, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(134, 22)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'lciLegalName
        '
        Me.lciLegalName.Control = Me.lblLegalData
        Me.lciLegalName.CustomizationFormText = "Legal Name"
        Me.lciLegalName.Location = New System.Drawing.Point(0, 40)
        Me.lciLegalName.Name = "lciLegalName"
        Me.lciLegalName.Size = New System.Drawing.Size(464, 17)
        Me.lciLegalName.Text = "Legal Name:"
        Me.lciLegalName.TextSize = New System.Drawing.Size(59, 13)
        '
        'SimpleSeparator1
        '
        Me.SimpleSeparator1.AllowHotTrack = False
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 142)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(464, 15)
        '
        'BelnorexClientView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lcMain)
        Me.Name = "BelnorexClientView"
        Me.Size = New System.Drawing.Size(466, 159)
        CType(Me.lcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lcMain.ResumeLayout(False)
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbiTradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLegalName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAddress1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSuburb As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblState As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPostcode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAddress2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPhoneData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblContactData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLegalData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNameData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCIDN As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lcMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ButtonEdit1 As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lbiTradingName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLegalName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents grpDetail As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lblCaption As LabelControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
End Class
