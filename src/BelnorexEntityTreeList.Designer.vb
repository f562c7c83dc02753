<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexEntityTreeList
    Inherits xUi.BaseFilterControl

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            DataHandler?.Dispose()
            DataHandler = Nothing
            CheckHandler?.Dispose()
            CheckHandler = Nothing
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexEntityTreeList))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.TreeListControl = New Global.Belnorex.BelnorexTreeList()
        Me.colTitle = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colReminders = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SelectImageList = New DevExpress.Utils.ImageCollection(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ButtonEdit1 = New DevExpress.XtraEditors.ButtonEdit()
        Me.prgReminder = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        CType(Me.TreeListControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectImageList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prgReminder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeListControl
        '
        Me.TreeListControl.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colTitle, Me.colReminders})
        Me.TreeListControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeListControl.Location = New System.Drawing.Point(0, 26)
        Me.TreeListControl.Name = "TreeListControl"
        Me.TreeListControl.OptionsBehavior.AllowBelnorexOnDblClick = False
        Me.TreeListControl.OptionsView.ShowButtons = False
        Me.TreeListControl.OptionsView.ShowCheckBoxes = True
        Me.TreeListControl.OptionsView.ShowIndicator = False
        Me.TreeListControl.SelectImageList = Me.SelectImageList
        Me.TreeListControl.Size = New System.Drawing.Size(204, 541)
        Me.TreeListControl.TabIndex = 0
        '
        'colTitle
        '
        Me.colTitle.FieldName = "Title"
        Me.colTitle.MinWidth = 52
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 0
        Me.colTitle.Width = 495
        '
        'colReminders
        '
        Me.colReminders.Caption = "Reminders"
        Me.colReminders.FieldName = "Reminders"
        Me.colReminders.Name = "colReminders"
        Me.colReminders.OptionsColumn.FixedWidth = True
        Me.colReminders.Width = 66
        '
        'SelectImageList
        '
        Me.SelectImageList.ImageStream = CType(resources.GetObject("SelectImageList.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SelectImageList.Images.SetKeyName(5, "bank_16.png")
        Me.SelectImageList.Images.SetKeyName(6, "bank_16.png")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonEdit1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(204, 26)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl1.Location = New System.Drawing.Point(3, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Look for:"
        '
        'ButtonEdit1
        '
        Me.ButtonEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonEdit1.Location = New System.Drawing.Point(52, 3)
        Me.ButtonEdit1.Name = "ButtonEdit1"
        Me.ButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "", -1, True, False, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, True)})
        Me.ButtonEdit1.Size = New System.Drawing.Size(149, 20)
        Me.ButtonEdit1.TabIndex = 1
        '
        'prgReminder
        '
        Me.prgReminder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.prgReminder.EditValue = "loading reminders ..."
        Me.prgReminder.Location = New System.Drawing.Point(0, 549)
        Me.prgReminder.Name = "prgReminder"
        Me.prgReminder.Properties.ShowTitle = True
        Me.prgReminder.Size = New System.Drawing.Size(204, 18)
        Me.prgReminder.TabIndex = 2
        Me.prgReminder.Visible = False
        '
        'BelnorexEntityTreeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.prgReminder)
        Me.Controls.Add(Me.TreeListControl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "BelnorexEntityTreeList"
        Me.Size = New System.Drawing.Size(204, 567)
        CType(Me.TreeListControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectImageList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prgReminder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectImageList As DevExpress.Utils.ImageCollection
    Friend WithEvents TreeListControl As BelnorexTreeList
    Friend WithEvents colTitle As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colReminders As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ButtonEdit1 As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents prgReminder As DevExpress.XtraEditors.MarqueeProgressBarControl
End Class
