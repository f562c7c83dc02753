<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexListEdit
    Inherits Belnorex.xUi.BaseControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lstBase = New DevExpress.XtraEditors.ListBoxControl()
        Me.lstSelected = New DevExpress.XtraEditors.ListBoxControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btnAddAll = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRemoveAll = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAddOne = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRemoveOne = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelected = New DevExpress.XtraEditors.LabelControl()
        CType(Me.lstBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstBase
        '
        Me.lstBase.Location = New System.Drawing.Point(0, 15)
        Me.lstBase.Name = "lstBase"
        Me.lstBase.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstBase.Size = New System.Drawing.Size(142, 133)
        Me.lstBase.TabIndex = 0
        '
        'lstSelected
        '
        Me.lstSelected.Location = New System.Drawing.Point(178, 15)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelected.Size = New System.Drawing.Size(154, 133)
        Me.lstSelected.TabIndex = 1
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.btnAddAll)
        Me.PanelControl1.Controls.Add(Me.btnRemoveAll)
        Me.PanelControl1.Controls.Add(Me.btnAddOne)
        Me.PanelControl1.Controls.Add(Me.btnRemoveOne)
        Me.PanelControl1.Location = New System.Drawing.Point(141, 15)
        Me.PanelControl1.MaximumSize = New System.Drawing.Size(38, 0)
        Me.PanelControl1.MinimumSize = New System.Drawing.Size(38, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(38, 0)
        Me.PanelControl1.TabIndex = 6
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(5, 5)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(28, 23)
        Me.btnAddAll.TabIndex = 2
        Me.btnAddAll.Text = ">>"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(5, 92)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(28, 23)
        Me.btnRemoveAll.TabIndex = 5
        Me.btnRemoveAll.Text = "<<"
        '
        'btnAddOne
        '
        Me.btnAddOne.Location = New System.Drawing.Point(5, 34)
        Me.btnAddOne.Name = "btnAddOne"
        Me.btnAddOne.Size = New System.Drawing.Size(28, 23)
        Me.btnAddOne.TabIndex = 3
        Me.btnAddOne.Text = ">"
        '
        'btnRemoveOne
        '
        Me.btnRemoveOne.Location = New System.Drawing.Point(5, 63)
        Me.btnRemoveOne.Name = "btnRemoveOne"
        Me.btnRemoveOne.Size = New System.Drawing.Size(28, 23)
        Me.btnRemoveOne.TabIndex = 4
        Me.btnRemoveOne.Text = "<"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Available"
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(178, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(41, 13)
        Me.lblSelected.TabIndex = 8
        Me.lblSelected.Text = "Selected"
        '
        'BelnorexListEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.lstBase)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.lstSelected)
        Me.Name = "BelnorexListEdit"
        Me.Size = New System.Drawing.Size(334, 150)
        CType(Me.lstBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstBase As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents lstSelected As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents btnAddAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAddOne As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRemoveOne As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRemoveAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelected As DevExpress.XtraEditors.LabelControl

End Class
