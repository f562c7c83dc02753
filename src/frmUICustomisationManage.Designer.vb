<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUICustomisationManage
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUICustomisationManage))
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
        Dim SimpleContextButton1 As DevExpress.Utils.SimpleContextButton = New DevExpress.Utils.SimpleContextButton()
        Dim ItemTemplateBase1 As DevExpress.XtraEditors.TableLayout.ItemTemplateBase = New DevExpress.XtraEditors.TableLayout.ItemTemplateBase()
        Dim TableColumnDefinition1 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition2 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TemplatedItemElement1 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement2 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement3 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement4 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement5 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement6 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement7 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement8 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TemplatedItemElement9 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
        Dim TableRowDefinition1 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition2 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition3 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition4 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition5 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableSpan1 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnNew = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.btnActions = New DevExpress.XtraEditors.ButtonEdit()
        Me.gcShare = New DevExpress.XtraGrid.GridControl()
        Me.gvShare = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSharedWith = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCanWrite = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtTitle = New DevExpress.XtraEditors.TextEdit()
        Me.lstViews = New DevExpress.XtraEditors.ListBoxControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.luUserDefault = New DevExpress.XtraEditors.ButtonEdit()
        Me.luGlobalDefault = New DevExpress.XtraEditors.ButtonEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lcgDetail = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciShare = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciActions = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lcgManage = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciGlobalView = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDefaultView = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.btnActions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstViews, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luUserDefault.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luGlobalDefault.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciActions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgManage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciGlobalView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDefaultView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.btnNew)
        Me.LayoutControl1.Controls.Add(Me.btnSave)
        Me.LayoutControl1.Controls.Add(Me.btnActions)
        Me.LayoutControl1.Controls.Add(Me.gcShare)
        Me.LayoutControl1.Controls.Add(Me.txtTitle)
        Me.LayoutControl1.Controls.Add(Me.lstViews)
        Me.LayoutControl1.Controls.Add(Me.btnCancel)
        Me.LayoutControl1.Controls.Add(Me.luUserDefault)
        Me.LayoutControl1.Controls.Add(Me.luGlobalDefault)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(699, 571)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btnNew
        '
        Me.btnNew.ImageOptions.Image = CType(resources.GetObject("btnNew.ImageOptions.Image"), System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(12, 60)
        Me.btnNew.MaximumSize = New System.Drawing.Size(100, 0)
        Me.btnNew.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 22)
        Me.btnNew.StyleController = Me.LayoutControl1
        Me.btnNew.TabIndex = 15
        Me.btnNew.Text = "New"
        '
        'btnSave
        '
        Me.btnSave.AutoWidthInLayoutControl = True
        Me.btnSave.ImageOptions.SvgImage = CType(resources.GetObject("btnSave.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnSave.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnSave.Location = New System.Drawing.Point(452, 512)
        Me.btnSave.MaximumSize = New System.Drawing.Size(100, 0)
        Me.btnSave.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.StyleController = Me.LayoutControl1
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        '
        'btnActions
        '
        Me.btnActions.Location = New System.Drawing.Point(290, 144)
        Me.btnActions.Name = "btnActions"
        Me.btnActions.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        Me.btnActions.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 32, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 32, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph)})
        Me.btnActions.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.btnActions.Size = New System.Drawing.Size(384, 28)
        Me.btnActions.StyleController = Me.LayoutControl1
        Me.btnActions.TabIndex = 13
        '
        'gcShare
        '
        Me.gcShare.Location = New System.Drawing.Point(290, 176)
        Me.gcShare.MainView = Me.gvShare
        Me.gcShare.MinimumSize = New System.Drawing.Size(300, 300)
        Me.gcShare.Name = "gcShare"
        Me.gcShare.Size = New System.Drawing.Size(384, 308)
        Me.gcShare.TabIndex = 12
        Me.gcShare.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvShare})
        '
        'gvShare
        '
        Me.gvShare.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSharedWith, Me.colCanWrite})
        Me.gvShare.GridControl = Me.gcShare
        Me.gvShare.Name = "gvShare"
        Me.gvShare.OptionsView.ShowGroupPanel = False
        Me.gvShare.OptionsView.ShowIndicator = False
        '
        'colSharedWith
        '
        Me.colSharedWith.Caption = "Shared With"
        Me.colSharedWith.FieldName = "sharewith"
        Me.colSharedWith.Name = "colSharedWith"
        Me.colSharedWith.OptionsColumn.AllowEdit = False
        Me.colSharedWith.OptionsColumn.ReadOnly = True
        Me.colSharedWith.UnboundType = DevExpress.Data.UnboundColumnType.String
        Me.colSharedWith.Visible = True
        Me.colSharedWith.VisibleIndex = 0
        Me.colSharedWith.Width = 251
        '
        'colCanWrite
        '
        Me.colCanWrite.Caption = "Write Access?"
        Me.colCanWrite.MaxWidth = 75
        Me.colCanWrite.MinWidth = 75
        Me.colCanWrite.Name = "colCanWrite"
        Me.colCanWrite.Visible = True
        Me.colCanWrite.VisibleIndex = 1
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(377, 90)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(309, 20)
        Me.txtTitle.StyleController = Me.LayoutControl1
        Me.txtTitle.TabIndex = 9
        '
        'lstViews
        '
        SimpleContextButton1.AlignmentOptions.Panel = DevExpress.Utils.ContextItemPanel.Center
        SimpleContextButton1.AlignmentOptions.Position = DevExpress.Utils.ContextItemPosition.Far
        SimpleContextButton1.Caption = "Delete"
        SimpleContextButton1.Id = New System.Guid("5ae2cb3e-f4fe-4fa5-895f-f3e421cb316a")
        SimpleContextButton1.ImageOptionsCollection.ItemNormal.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        SimpleContextButton1.Name = "btnDeleteUI"
        Me.lstViews.ContextButtons.Add(SimpleContextButton1)
        Me.lstViews.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstViews.HorizontalScrollbar = True
        Me.lstViews.ItemHeight = 88
        Me.lstViews.Location = New System.Drawing.Point(12, 102)
        Me.lstViews.MinimumSize = New System.Drawing.Size(250, 400)
        Me.lstViews.Name = "lstViews"
        Me.lstViews.Size = New System.Drawing.Size(250, 406)
        Me.lstViews.StyleController = Me.LayoutControl1
        Me.lstViews.TabIndex = 8
        TableColumnDefinition1.Length.Type = DevExpress.XtraEditors.TableLayout.TableDefinitionLengthType.Pixel
        TableColumnDefinition1.Length.Value = 117.0R
        TableColumnDefinition2.Length.Value = 198.0R
        ItemTemplateBase1.Columns.Add(TableColumnDefinition1)
        ItemTemplateBase1.Columns.Add(TableColumnDefinition2)
        TemplatedItemElement1.Appearance.Normal.FontSizeDelta = 5
        TemplatedItemElement1.Appearance.Normal.Options.UseFont = True
        TemplatedItemElement1.FieldName = "Title"
        TemplatedItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement1.Text = "Title"
        TemplatedItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.TopLeft
        TemplatedItemElement2.ColumnIndex = 1
        TemplatedItemElement2.FieldName = ""
        TemplatedItemElement2.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement2.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement2.RowIndex = 1
        TemplatedItemElement2.Text = "StartupDefault"
        TemplatedItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement3.FieldName = Nothing
        TemplatedItemElement3.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement3.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement3.RowIndex = 2
        TemplatedItemElement3.Text = "Owner:"
        TemplatedItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement3.TextLocation = New System.Drawing.Point(6, 0)
        TemplatedItemElement4.FieldName = Nothing
        TemplatedItemElement4.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement4.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement4.RowIndex = 1
        TemplatedItemElement4.Text = "Is Default View:"
        TemplatedItemElement4.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement4.TextLocation = New System.Drawing.Point(6, 0)
        TemplatedItemElement5.ColumnIndex = 1
        TemplatedItemElement5.FieldName = "Owner.FullName"
        TemplatedItemElement5.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement5.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement5.RowIndex = 2
        TemplatedItemElement5.Text = "Owner.FullName"
        TemplatedItemElement5.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement6.FieldName = Nothing
        TemplatedItemElement6.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TemplatedItemElement6.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement6.RowIndex = 3
        TemplatedItemElement6.Text = "Shared With Others:"
        TemplatedItemElement6.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement6.TextLocation = New System.Drawing.Point(6, 0)
        TemplatedItemElement7.ColumnIndex = 1
        TemplatedItemElement7.FieldName = ""
        TemplatedItemElement7.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement7.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement7.RowIndex = 3
        TemplatedItemElement7.Text = "SharedWithOthers"
        TemplatedItemElement7.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement8.FieldName = Nothing
        TemplatedItemElement8.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement8.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement8.RowIndex = 4
        TemplatedItemElement8.Text = "Last Modified:"
        TemplatedItemElement8.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TemplatedItemElement8.TextLocation = New System.Drawing.Point(6, 0)
        TemplatedItemElement9.ColumnIndex = 1
        TemplatedItemElement9.FieldName = "LastModifiedOn"
        TemplatedItemElement9.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TemplatedItemElement9.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TemplatedItemElement9.RowIndex = 4
        TemplatedItemElement9.Text = "LastModifiedOn"
        TemplatedItemElement9.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        ItemTemplateBase1.Elements.Add(TemplatedItemElement1)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement2)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement3)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement4)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement5)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement6)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement7)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement8)
        ItemTemplateBase1.Elements.Add(TemplatedItemElement9)
        ItemTemplateBase1.Name = "main"
        TableRowDefinition1.Length.Value = 24.0R
        TableRowDefinition2.Length.Value = 15.0R
        TableRowDefinition3.Length.Value = 15.0R
        TableRowDefinition4.Length.Value = 15.0R
        TableRowDefinition5.Length.Value = 15.0R
        ItemTemplateBase1.Rows.Add(TableRowDefinition1)
        ItemTemplateBase1.Rows.Add(TableRowDefinition2)
        ItemTemplateBase1.Rows.Add(TableRowDefinition3)
        ItemTemplateBase1.Rows.Add(TableRowDefinition4)
        ItemTemplateBase1.Rows.Add(TableRowDefinition5)
        TableSpan1.ColumnSpan = 2
        ItemTemplateBase1.Spans.Add(TableSpan1)
        Me.lstViews.Templates.Add(ItemTemplateBase1)
        '
        'btnCancel
        '
        Me.btnCancel.ImageOptions.SvgImage = CType(resources.GetObject("btnCancel.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnCancel.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnCancel.Location = New System.Drawing.Point(598, 512)
        Me.btnCancel.MaximumSize = New System.Drawing.Size(100, 0)
        Me.btnCancel.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.StyleController = Me.LayoutControl1
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'luUserDefault
        '
        Me.luUserDefault.Location = New System.Drawing.Point(111, 36)
        Me.luUserDefault.Name = "luUserDefault"
        Me.luUserDefault.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.luUserDefault.Properties.NullText = "<none>"
        Me.luUserDefault.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.luUserDefault.Size = New System.Drawing.Size(587, 20)
        Me.luUserDefault.StyleController = Me.LayoutControl1
        Me.luUserDefault.TabIndex = 18
        '
        'luGlobalDefault
        '
        Me.luGlobalDefault.Location = New System.Drawing.Point(111, 12)
        Me.luGlobalDefault.Name = "luGlobalDefault"
        Me.luGlobalDefault.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.luGlobalDefault.Properties.NullText = "<none>"
        Me.luGlobalDefault.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.luGlobalDefault.Size = New System.Drawing.Size(587, 20)
        Me.luGlobalDefault.StyleController = Me.LayoutControl1
        Me.luGlobalDefault.TabIndex = 17
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.EmptySpaceItem1, Me.lcgDetail, Me.LayoutControlItem6, Me.EmptySpaceItem2, Me.lcgManage, Me.LayoutControlGroup3})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(710, 554)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.btnCancel
        Me.LayoutControlItem4.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(586, 500)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(104, 34)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 500)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(440, 34)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'lcgDetail
        '
        Me.lcgDetail.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlGroup2})
        Me.lcgDetail.Location = New System.Drawing.Point(254, 48)
        Me.lcgDetail.Name = "lcgDetail"
        Me.lcgDetail.Size = New System.Drawing.Size(436, 452)
        Me.lcgDetail.Text = "View Details"
        Me.lcgDetail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtTitle
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(412, 24)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(412, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(412, 24)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Title:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(96, 13)
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciShare, Me.lciActions})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(412, 386)
        Me.LayoutControlGroup2.Text = "View Sharing"
        '
        'lciShare
        '
        Me.lciShare.Control = Me.gcShare
        Me.lciShare.Location = New System.Drawing.Point(0, 32)
        Me.lciShare.Name = "lciShare"
        Me.lciShare.Size = New System.Drawing.Size(388, 312)
        Me.lciShare.TextSize = New System.Drawing.Size(0, 0)
        Me.lciShare.TextVisible = False
        '
        'lciActions
        '
        Me.lciActions.Control = Me.btnActions
        Me.lciActions.Location = New System.Drawing.Point(0, 0)
        Me.lciActions.Name = "lciActions"
        Me.lciActions.Size = New System.Drawing.Size(388, 32)
        Me.lciActions.TextSize = New System.Drawing.Size(0, 0)
        Me.lciActions.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.btnSave
        Me.LayoutControlItem6.Location = New System.Drawing.Point(440, 500)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(104, 34)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(544, 500)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(42, 26)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(42, 26)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(42, 34)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'lcgManage
        '
        Me.lcgManage.GroupBordersVisible = False
        Me.lcgManage.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem3, Me.LayoutControlItem3, Me.LayoutControlItem1})
        Me.lcgManage.Location = New System.Drawing.Point(0, 48)
        Me.lcgManage.Name = "lcgManage"
        Me.lcgManage.Size = New System.Drawing.Size(254, 452)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(104, 0)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(150, 26)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnNew
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(104, 26)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lstViews
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(254, 426)
        Me.LayoutControlItem1.Text = "Custom Views"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(96, 13)
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.GroupStyle = DevExpress.Utils.GroupStyle.Group
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciGlobalView, Me.lciDefaultView})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(690, 48)
        Me.LayoutControlGroup3.Text = "Defaults:"
        '
        'lciGlobalView
        '
        Me.lciGlobalView.Control = Me.luGlobalDefault
        Me.lciGlobalView.Location = New System.Drawing.Point(0, 0)
        Me.lciGlobalView.Name = "lciGlobalView"
        Me.lciGlobalView.Size = New System.Drawing.Size(690, 24)
        Me.lciGlobalView.Text = "Global Default View:"
        Me.lciGlobalView.TextSize = New System.Drawing.Size(96, 13)
        '
        'lciDefaultView
        '
        Me.lciDefaultView.Control = Me.luUserDefault
        Me.lciDefaultView.Location = New System.Drawing.Point(0, 24)
        Me.lciDefaultView.Name = "lciDefaultView"
        Me.lciDefaultView.Size = New System.Drawing.Size(690, 24)
        Me.lciDefaultView.Text = "My Default View:"
        Me.lciDefaultView.TextSize = New System.Drawing.Size(96, 13)
        '
        'frmUICustomisationManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 571)
        Me.Controls.Add(Me.LayoutControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmUICustomisationManage.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmUICustomisationManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Custom Views"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.btnActions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstViews, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luUserDefault.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luGlobalDefault.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciActions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgManage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciGlobalView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDefaultView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lstViews As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents gcShare As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvShare As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colSharedWith As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCanWrite As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciShare As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnActions As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents lciActions As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgDetail As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnNew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lcgManage As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciGlobalView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDefaultView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents luUserDefault As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents luGlobalDefault As DevExpress.XtraEditors.ButtonEdit
End Class
