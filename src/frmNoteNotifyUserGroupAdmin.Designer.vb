<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteNotifyUserGroupAdmin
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
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoteNotifyUserGroupAdmin))
        Me.UserGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFullname = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RemoveUserEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmailAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupGrid = New DevExpress.XtraGrid.GridControl()
        Me.NotificationGroupBS = New DevExpress.Xpo.XPCollection()
        Me.GroupGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AddUserEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colIsModified = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.DisabledEditor = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.UserGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveUserEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotificationGroupBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddUserEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DisabledEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UserGridView
        '
        Me.UserGridView.ChildGridLevelName = "Users"
        Me.UserGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFullname, Me.colPosition, Me.colEmailAddress})
        Me.UserGridView.GridControl = Me.GroupGrid
        Me.UserGridView.Name = "UserGridView"
        Me.UserGridView.OptionsDetail.EnableMasterViewMode = False
        Me.UserGridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.UserGridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.UserGridView.OptionsView.ShowGroupPanel = False
        Me.UserGridView.OptionsView.ShowIndicator = False
        '
        'colFullname
        '
        Me.colFullname.ColumnEdit = Me.RemoveUserEdit
        Me.colFullname.FieldName = "Fullname"
        Me.colFullname.Name = "colFullname"
        Me.colFullname.OptionsColumn.ReadOnly = True
        Me.colFullname.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colFullname.Visible = True
        Me.colFullname.VisibleIndex = 0
        '
        'RemoveUserEdit
        '
        Me.RemoveUserEdit.AutoHeight = False
        Me.RemoveUserEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete, "", -1, True, True, True, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, False)})
        Me.RemoveUserEdit.Name = "RemoveUserEdit"
        Me.RemoveUserEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colPosition
        '
        Me.colPosition.FieldName = "Position"
        Me.colPosition.Name = "colPosition"
        Me.colPosition.OptionsColumn.AllowEdit = False
        Me.colPosition.OptionsColumn.ReadOnly = True
        Me.colPosition.Visible = True
        Me.colPosition.VisibleIndex = 1
        '
        'colEmailAddress
        '
        Me.colEmailAddress.FieldName = "EmailAddress"
        Me.colEmailAddress.Name = "colEmailAddress"
        Me.colEmailAddress.OptionsColumn.AllowEdit = False
        Me.colEmailAddress.OptionsColumn.ReadOnly = True
        Me.colEmailAddress.Visible = True
        Me.colEmailAddress.VisibleIndex = 2
        '
        'GroupGrid
        '
        Me.GroupGrid.DataSource = Me.NotificationGroupBS
        GridLevelNode1.LevelTemplate = Me.UserGridView
        GridLevelNode1.RelationName = "Users"
        Me.GroupGrid.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GroupGrid.Location = New System.Drawing.Point(12, 28)
        Me.GroupGrid.MainView = Me.GroupGridView
        Me.GroupGrid.Name = "GroupGrid"
        Me.GroupGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RemoveUserEdit, Me.AddUserEdit, Me.RepositoryItemTextEdit1, Me.DisabledEditor})
        Me.GroupGrid.ShowOnlyPredefinedDetails = True
        Me.GroupGrid.Size = New System.Drawing.Size(952, 552)
        Me.GroupGrid.TabIndex = 4
        Me.GroupGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GroupGridView, Me.UserGridView})
        '
        'NotificationGroupBS
        '
        Me.NotificationGroupBS.DisplayableProperties = "This;IsModified;Users;Title;Owner!;Owner!Key;Owner;ID"
        Me.NotificationGroupBS.ObjectType = GetType(Belnorex.Data.Objects.UserNotificationGroup)
        '
        'GroupGridView
        '
        Me.GroupGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn3, Me.colIsModified, Me.colTitle, Me.GridColumn1, Me.GridColumn2, Me.colID})
        Me.GroupGridView.DetailTabHeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top
        Me.GroupGridView.GridControl = Me.GroupGrid
        Me.GroupGridView.Name = "GroupGridView"
        Me.GroupGridView.OptionsDetail.ShowDetailTabs = False
        Me.GroupGridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.GroupGridView.OptionsView.ShowDetailButtons = False
        Me.GroupGridView.OptionsView.ShowGroupPanel = False
        Me.GroupGridView.OptionsView.ShowIndicator = False
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = "GridColumn3"
        Me.GridColumn3.ColumnEdit = Me.AddUserEdit
        Me.GridColumn3.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn3.OptionsColumn.AllowIncrementalSearch = False
        Me.GridColumn3.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn3.OptionsColumn.AllowMove = False
        Me.GridColumn3.OptionsColumn.AllowShowHide = False
        Me.GridColumn3.OptionsColumn.AllowSize = False
        Me.GridColumn3.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.OptionsColumn.ShowCaption = False
        Me.GridColumn3.OptionsColumn.ShowInCustomizationForm = False
        Me.GridColumn3.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn3.OptionsFilter.AllowFilter = False
        Me.GridColumn3.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 0
        Me.GridColumn3.Width = 209
        '
        'AddUserEdit
        '
        Me.AddUserEdit.AutoHeight = False
        Me.AddUserEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Add User", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "", Nothing, Nothing, False), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Show Users", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, "", Nothing, Nothing, False)})
        Me.AddUserEdit.Name = "AddUserEdit"
        Me.AddUserEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colIsModified
        '
        Me.colIsModified.FieldName = "IsModified"
        Me.colIsModified.Name = "colIsModified"
        Me.colIsModified.OptionsColumn.ReadOnly = True
        '
        'colTitle
        '
        Me.colTitle.FieldName = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 1
        Me.colTitle.Width = 739
        '
        'GridColumn1
        '
        Me.GridColumn1.FieldName = "Owner!"
        Me.GridColumn1.Name = "GridColumn1"
        '
        'GridColumn2
        '
        Me.GridColumn2.FieldName = "Owner!Key"
        Me.GridColumn2.Name = "GridColumn2"
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'DisabledEditor
        '
        Me.DisabledEditor.AutoHeight = False
        Me.DisabledEditor.Name = "DisabledEditor"
        Me.DisabledEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GroupGrid)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(976, 592)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(976, 592)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GroupGrid
        Me.LayoutControlItem1.CustomizationFormText = "Your notification groups"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(956, 572)
        Me.LayoutControlItem1.Text = "Your notification groups"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(114, 13)
        '
        'frmNoteNotifyUserGroupAdmin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 592)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNoteNotifyUserGroupAdmin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notification Group Editor"
        CType(Me.UserGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveUserEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotificationGroupBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddUserEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DisabledEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents UserGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GroupGridView As DevExpress.XtraGrid.Views.Grid.GridView

    Friend WithEvents colIsModified As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colFullname As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPosition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmailAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RemoveUserEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents AddUserEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents DisabledEditor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents NotificationGroupBS As DevExpress.Xpo.XPCollection

End Class
