<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileTransferControl
    Inherits System.Windows.Forms.UserControl

    'FileTransferControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileTransferControl))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnResume = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.TransferFileLabel = New DevExpress.XtraEditors.LabelControl()
        Me.TitleLabel = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.ProgressLabel = New DevExpress.XtraEditors.LabelControl()
        Me.UploadProgress = New DevExpress.XtraEditors.ProgressBarControl()
        Me.btnPause = New DevExpress.XtraEditors.SimpleButton()
        Me.lblError = New DevExpress.XtraEditors.LabelControl()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UploadProgress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblError, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(445, 285)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnResume)
        Me.Panel1.Controls.Add(Me.PictureEdit1)
        Me.Panel1.Controls.Add(Me.TransferFileLabel)
        Me.Panel1.Controls.Add(Me.TitleLabel)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.ProgressLabel)
        Me.Panel1.Controls.Add(Me.UploadProgress)
        Me.Panel1.Controls.Add(Me.btnPause)
        Me.Panel1.Location = New System.Drawing.Point(52, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(339, 167)
        Me.Panel1.TabIndex = 0
        '
        'btnResume
        '
        Me.btnResume.Image = CType(resources.GetObject("btnResume.Image"), System.Drawing.Image)
        Me.btnResume.Location = New System.Drawing.Point(179, 141)
        Me.btnResume.Name = "btnResume"
        Me.btnResume.Size = New System.Drawing.Size(75, 23)
        Me.btnResume.TabIndex = 20
        Me.btnResume.Text = "Resume"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = CType(resources.GetObject("PictureEdit1.EditValue"), Object)
        Me.PictureEdit1.Location = New System.Drawing.Point(271, 3)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Size = New System.Drawing.Size(64, 65)
        Me.PictureEdit1.TabIndex = 19
        '
        'TransferFileLabel
        '
        Me.TransferFileLabel.AllowHtmlString = True
        Me.TransferFileLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.TransferFileLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.TransferFileLabel.Location = New System.Drawing.Point(3, 34)
        Me.TransferFileLabel.Name = "TransferFileLabel"
        Me.TransferFileLabel.Size = New System.Drawing.Size(305, 46)
        Me.TransferFileLabel.TabIndex = 18
        Me.TransferFileLabel.Text = " "
        '
        'TitleLabel
        '
        Me.TitleLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.TitleLabel.Location = New System.Drawing.Point(3, 3)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(194, 25)
        Me.TitleLabel.TabIndex = 17
        Me.TitleLabel.Text = "Preparing Transfer..."
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(260, 141)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'ProgressLabel
        '
        Me.ProgressLabel.AllowHtmlString = True
        Me.ProgressLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ProgressLabel.Location = New System.Drawing.Point(9, 116)
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(0, 13)
        Me.ProgressLabel.TabIndex = 15
        Me.ProgressLabel.Text = " "
        '
        'UploadProgress
        '
        Me.UploadProgress.Location = New System.Drawing.Point(3, 86)
        Me.UploadProgress.Name = "UploadProgress"
        Me.UploadProgress.Properties.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.UploadProgress.Properties.ShowTitle = True
        Me.UploadProgress.Size = New System.Drawing.Size(333, 24)
        Me.UploadProgress.TabIndex = 14
        '
        'btnPause
        '
        Me.btnPause.Image = CType(resources.GetObject("btnPause.Image"), System.Drawing.Image)
        Me.btnPause.Location = New System.Drawing.Point(179, 141)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(75, 23)
        Me.btnPause.TabIndex = 21
        Me.btnPause.Text = "Pause"
        '
        'lblError
        '
        Me.lblError.AllowHtmlString = True
        Me.lblError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblError.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblError.Location = New System.Drawing.Point(52, 222)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(339, 13)
        Me.lblError.TabIndex = 16
        Me.lblError.Text = " Error Occurred: "
        Me.lblError.Visible = False
        '
        'FileTransferControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FileTransferControl"
        Me.Size = New System.Drawing.Size(445, 285)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UploadProgress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents TransferFileLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TitleLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ProgressLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents UploadProgress As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents btnResume As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnPause As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblError As DevExpress.XtraEditors.LabelControl

End Class
