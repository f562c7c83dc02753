Namespace xUi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceAddBase
    Inherits Belnorex.xUi.BaseControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If

            If disposing AndAlso Not CurrentDisplayForm Is Nothing Then
                Dim displayForm As System.Windows.Forms.Form = CurrentDisplayForm
                displayForm.Close()
                displayForm.Dispose()
                CurrentDisplayForm = Nothing
            End If

            If disposing AndAlso Not CurrentParentForm Is Nothing Then
                CurrentParentForm = Nothing
            End If

            If disposing AndAlso fSession IsNot Nothing Then
                fSession.Dispose()
                fSession = Nothing
            End If

            fVendorServices = Nothing

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.basepnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.basebtnSaveAndNew = New DevExpress.XtraEditors.SimpleButton()
        Me.baselblAddSeperator = New DevExpress.XtraEditors.LabelControl()
        Me.basebtnSaveAndClose = New DevExpress.XtraEditors.SimpleButton()
        Me.baselblAddClose = New DevExpress.XtraEditors.LabelControl()
        Me.basebtnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.baseErrorProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.basepnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.basepnlMain.SuspendLayout()
        CType(Me.baseErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'basepnlMain
        '
        Me.basepnlMain.Controls.Add(Me.basebtnSaveAndNew)
        Me.basepnlMain.Controls.Add(Me.baselblAddSeperator)
        Me.basepnlMain.Controls.Add(Me.basebtnSaveAndClose)
        Me.basepnlMain.Controls.Add(Me.baselblAddClose)
        Me.basepnlMain.Controls.Add(Me.basebtnClose)
        Me.basepnlMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.basepnlMain.Location = New System.Drawing.Point(0, 303)
        Me.basepnlMain.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.basepnlMain.Name = "basepnlMain"
        Me.basepnlMain.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.basepnlMain.Size = New System.Drawing.Size(599, 47)
        Me.basepnlMain.TabIndex = 0
        '
        'basebtnSaveAndNew
        '
        Me.basebtnSaveAndNew.AutoSize = True
        Me.basebtnSaveAndNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.basebtnSaveAndNew.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.basebtnSaveAndNew.Location = New System.Drawing.Point(287, 8)
        Me.basebtnSaveAndNew.Name = "basebtnSaveAndNew"
        Me.basebtnSaveAndNew.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.basebtnSaveAndNew.Size = New System.Drawing.Size(144, 31)
        Me.basebtnSaveAndNew.TabIndex = 0
        Me.basebtnSaveAndNew.Text = "Save and Create Another"
        '
        'baselblAddSeperator
        '
        Me.baselblAddSeperator.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.baselblAddSeperator.Dock = System.Windows.Forms.DockStyle.Right
        Me.baselblAddSeperator.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Vertical
        Me.baselblAddSeperator.LineVisible = True
        Me.baselblAddSeperator.Location = New System.Drawing.Point(431, 8)
        Me.baselblAddSeperator.Margin = New System.Windows.Forms.Padding(0)
        Me.baselblAddSeperator.Name = "baselblAddSeperator"
        Me.baselblAddSeperator.Size = New System.Drawing.Size(12, 31)
        Me.baselblAddSeperator.TabIndex = 4
        '
        'basebtnSaveAndClose
        '
        Me.basebtnSaveAndClose.AutoSize = True
        Me.basebtnSaveAndClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.basebtnSaveAndClose.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.basebtnSaveAndClose.Location = New System.Drawing.Point(443, 8)
        Me.basebtnSaveAndClose.Name = "basebtnSaveAndClose"
        Me.basebtnSaveAndClose.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.basebtnSaveAndClose.Size = New System.Drawing.Size(45, 31)
        Me.basebtnSaveAndClose.TabIndex = 2
        Me.basebtnSaveAndClose.Text = "Save"
        '
        'baselblAddClose
        '
        Me.baselblAddClose.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.baselblAddClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.baselblAddClose.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Vertical
        Me.baselblAddClose.LineVisible = True
        Me.baselblAddClose.Location = New System.Drawing.Point(488, 8)
        Me.baselblAddClose.Name = "baselblAddClose"
        Me.baselblAddClose.Size = New System.Drawing.Size(29, 31)
        Me.baselblAddClose.TabIndex = 3
        '
        'basebtnClose
        '
        Me.basebtnClose.AutoSize = True
        Me.basebtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.basebtnClose.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.CancelSvg
        Me.basebtnClose.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.basebtnClose.Location = New System.Drawing.Point(517, 8)
        Me.basebtnClose.Name = "basebtnClose"
        Me.basebtnClose.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.basebtnClose.Size = New System.Drawing.Size(80, 31)
        Me.basebtnClose.TabIndex = 1
        Me.basebtnClose.Text = "Cancel"
        '
        'baseErrorProvider
        '
        Me.baseErrorProvider.ContainerControl = Me
        '
        'BelnorexGridVendorServiceAddBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.basepnlMain)
        Me.Name = "BelnorexGridVendorServiceAddBase"
        Me.Size = New System.Drawing.Size(599, 350)
        CType(Me.basepnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.basepnlMain.ResumeLayout(False)
        Me.basepnlMain.PerformLayout()
        CType(Me.baseErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents basepnlMain As DevExpress.XtraEditors.PanelControl
    Friend WithEvents basebtnSaveAndNew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents baselblAddSeperator As DevExpress.XtraEditors.LabelControl
    Friend WithEvents basebtnSaveAndClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents baselblAddClose As DevExpress.XtraEditors.LabelControl
    Friend WithEvents basebtnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents baseErrorProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
End Class
End Namespace
