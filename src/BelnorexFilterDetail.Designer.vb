<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexFilterDetail
    Inherits Belnorex.xUi.BaseControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.lstFilters = New DevExpress.XtraEditors.ListBoxControl()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.txtValue = New DevExpress.XtraEditors.TextEdit()
        Me.luValue = New DevExpress.XtraEditors.LookUpEdit()
        Me.luOperator = New DevExpress.XtraEditors.LookUpEdit()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.luFilter = New DevExpress.XtraEditors.LookUpEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnAddCriteria = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.mnuDelete = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.lstFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.txtValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luOperator.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.btnAddCriteria.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFilters
        '
        Me.lstFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFilters.Location = New System.Drawing.Point(0, 33)
        Me.lstFilters.Name = "lstFilters"
        Me.BarManager1.SetPopupContextMenu(Me.lstFilters, Me.mnuDelete)
        Me.lstFilters.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFilters.Size = New System.Drawing.Size(505, 354)
        Me.lstFilters.TabIndex = 1
        Me.lstFilters.ToolTip = "To remove filter, either select filter and press Delete or Right Click > Delete"
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.txtValue)
        Me.PopupContainerControl1.Controls.Add(Me.luValue)
        Me.PopupContainerControl1.Controls.Add(Me.luOperator)
        Me.PopupContainerControl1.Controls.Add(Me.btnCancel)
        Me.PopupContainerControl1.Controls.Add(Me.btnAdd)
        Me.PopupContainerControl1.Controls.Add(Me.luFilter)
        Me.PopupContainerControl1.Controls.Add(Me.PanelControl1)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(3, 53)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(258, 100)
        Me.PopupContainerControl1.TabIndex = 2
        '
        'txtValue
        '
        Me.txtValue.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtValue.Location = New System.Drawing.Point(66, 60)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(192, 20)
        Me.txtValue.TabIndex = 7
        '
        'luValue
        '
        Me.luValue.Dock = System.Windows.Forms.DockStyle.Top
        Me.luValue.EditValue = ""
        Me.luValue.Location = New System.Drawing.Point(66, 40)
        Me.luValue.Name = "luValue"
        Me.luValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luValue.Properties.NullText = ""
        Me.luValue.Size = New System.Drawing.Size(192, 20)
        Me.luValue.TabIndex = 6
        '
        'luOperator
        '
        Me.luOperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.luOperator.Location = New System.Drawing.Point(66, 20)
        Me.luOperator.Name = "luOperator"
        Me.luOperator.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luOperator.Properties.NullText = ""
        Me.luOperator.Properties.PopupSizeable = False
        Me.luOperator.Size = New System.Drawing.Size(192, 20)
        Me.luOperator.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(175, 67)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(72, 67)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        '
        'luFilter
        '
        Me.luFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.luFilter.Location = New System.Drawing.Point(66, 0)
        Me.luFilter.Name = "luFilter"
        Me.luFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luFilter.Properties.NullText = ""
        Me.luFilter.Size = New System.Drawing.Size(192, 20)
        Me.luFilter.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.LabelControl4)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(66, 100)
        Me.PanelControl1.TabIndex = 1
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(3, 23)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl4.TabIndex = 2
        Me.LabelControl4.Text = "Operator:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(3, 43)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Value:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(3, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Filter by:"
        '
        'btnAddCriteria
        '
        Me.btnAddCriteria.Location = New System.Drawing.Point(3, 3)
        Me.btnAddCriteria.Name = "btnAddCriteria"
        Me.btnAddCriteria.Properties.AutoHeight = False
        Me.btnAddCriteria.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.btnAddCriteria.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Add Filter", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.btnAddCriteria.Properties.CloseOnOuterMouseClick = False
        Me.btnAddCriteria.Properties.PopupControl = Me.PopupContainerControl1
        Me.btnAddCriteria.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.btnAddCriteria.Size = New System.Drawing.Size(105, 27)
        Me.btnAddCriteria.TabIndex = 3
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnDelete})
        Me.BarManager1.MaxItemId = 1
        '
        'mnuDelete
        '
        Me.mnuDelete.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnDelete)})
        Me.mnuDelete.Manager = Me.BarManager1
        Me.mnuDelete.Name = "mnuDelete"
        '
        'btnDelete
        '
        Me.btnDelete.Caption = "Delete"
        Me.btnDelete.Glyph = Global.Belnorex.Resources.Images.Delete16
        Me.btnDelete.Id = 0
        Me.btnDelete.Name = "btnDelete"
        '
        'PanelControl2
        '
        Me.PanelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl2.Controls.Add(Me.btnAddCriteria)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(505, 33)
        Me.PanelControl2.TabIndex = 4
        '
        'BMSFilterControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.PopupContainerControl1)
        Me.Controls.Add(Me.lstFilters)
        Me.Controls.Add(Me.PanelControl2)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BMSFilterControl"
        Me.Size = New System.Drawing.Size(505, 387)
        CType(Me.lstFilters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        CType(Me.txtValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luOperator.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.btnAddCriteria.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstFilters As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents luFilter As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAddCriteria As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtValue As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents luOperator As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents luValue As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuDelete As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl

End Class
