Namespace xUi.Chat
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChatContainerTab
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Me.lblNoActiveChat = New DevExpress.XtraEditors.LabelControl()
        Me.tabs = New DevExpress.XtraTab.XtraTabControl()
        CType(Me.tabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNoActiveChat
        '
        Me.lblNoActiveChat.Appearance.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNoActiveChat.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblNoActiveChat.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNoActiveChat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoActiveChat.Location = New System.Drawing.Point(0, 0)
        Me.lblNoActiveChat.Name = "lblNoActiveChat"
        Me.lblNoActiveChat.Size = New System.Drawing.Size(958, 720)
        Me.lblNoActiveChat.TabIndex = 0
        Me.lblNoActiveChat.Text = "No Active Chats"
        '
        'tabs
        '
        Me.tabs.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.tabs.BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.tabs.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPageHeaders
        Me.tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabs.Location = New System.Drawing.Point(0, 0)
        Me.tabs.LookAndFeel.SkinMaskColor = System.Drawing.Color.Blue
        Me.tabs.LookAndFeel.SkinMaskColor2 = System.Drawing.Color.Red
        Me.tabs.Name = "tabs"
        Me.tabs.Size = New System.Drawing.Size(958, 720)
        Me.tabs.TabIndex = 1
        '
        'ChatContainerTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.lblNoActiveChat)
        Me.Name = "ChatContainerTab"
        Me.Size = New System.Drawing.Size(958, 720)
        CType(Me.tabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNoActiveChat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabs As DevExpress.XtraTab.XtraTabControl

End Class
End Namespace
