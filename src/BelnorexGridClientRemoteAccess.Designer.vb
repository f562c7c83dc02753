<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridClientRemoteAccess
    Inherits Belnorex.xUi.BaseDetailCollectionControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridClientRemoteAccess))
        Me.grdRemoteAccess = New DevExpress.XtraGrid.GridControl()
        Me.grdvRemoteAccess = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUsername = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPassword = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVersion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colConnectionDetails = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rluProduct = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colLastDownload = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAttachments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.imgcolGrid = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.grdRemoteAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvRemoteAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgcolGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdRemoteAccess
        '
        Me.grdRemoteAccess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRemoteAccess.Location = New System.Drawing.Point(0, 0)
        Me.grdRemoteAccess.MainView = Me.grdvRemoteAccess
        Me.grdRemoteAccess.Name = "grdRemoteAccess"
        Me.grdRemoteAccess.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rluProduct})
        Me.grdRemoteAccess.Size = New System.Drawing.Size(792, 481)
        Me.grdRemoteAccess.TabIndex = 0
        Me.grdRemoteAccess.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvRemoteAccess})
        '
        'grdvRemoteAccess
        '
        Me.grdvRemoteAccess.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvRemoteAccess.Appearance.FocusedRow.Options.UseBackColor = True
        Me.grdvRemoteAccess.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvRemoteAccess.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.grdvRemoteAccess.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvRemoteAccess.Appearance.SelectedRow.Options.UseBackColor = True
        Me.grdvRemoteAccess.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAddress, Me.colUsername, Me.colPassword, Me.colVersion, Me.colConnectionDetails, Me.colProduct, Me.colLastDownload, Me.colAttachments})
        Me.grdvRemoteAccess.GridControl = Me.grdRemoteAccess
        Me.grdvRemoteAccess.Name = "grdvRemoteAccess"
        Me.grdvRemoteAccess.OptionsDetail.EnableMasterViewMode = False
        Me.grdvRemoteAccess.OptionsView.ColumnAutoWidth = False
        Me.grdvRemoteAccess.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.grdvRemoteAccess.OptionsView.ShowGroupPanel = False
        '
        'colAddress
        '
        Me.colAddress.Caption = "RDA/IP"
        Me.colAddress.Name = "colAddress"
        Me.colAddress.Visible = True
        Me.colAddress.VisibleIndex = 0
        Me.colAddress.Width = 95
        '
        'colUsername
        '
        Me.colUsername.Caption = "Username"
        Me.colUsername.Name = "colUsername"
        Me.colUsername.Visible = True
        Me.colUsername.VisibleIndex = 1
        Me.colUsername.Width = 95
        '
        'colPassword
        '
        Me.colPassword.Caption = "Password"
        Me.colPassword.Name = "colPassword"
        Me.colPassword.Visible = True
        Me.colPassword.VisibleIndex = 2
        Me.colPassword.Width = 95
        '
        'colVersion
        '
        Me.colVersion.Caption = "Version"
        Me.colVersion.Name = "colVersion"
        Me.colVersion.Visible = True
        Me.colVersion.VisibleIndex = 3
        Me.colVersion.Width = 95
        '
        'colConnectionDetails
        '
        Me.colConnectionDetails.Caption = "Connection Details"
        Me.colConnectionDetails.Name = "colConnectionDetails"
        Me.colConnectionDetails.Visible = True
        Me.colConnectionDetails.VisibleIndex = 4
        Me.colConnectionDetails.Width = 131
        '
        'colProduct
        '
        Me.colProduct.Caption = "Product"
        Me.colProduct.ColumnEdit = Me.rluProduct
        Me.colProduct.Name = "colProduct"
        Me.colProduct.Visible = True
        Me.colProduct.VisibleIndex = 5
        Me.colProduct.Width = 95
        '
        'rluProduct
        '
        Me.rluProduct.AutoHeight = False
        Me.rluProduct.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluProduct.Name = "rluProduct"
        '
        'colLastDownload
        '
        Me.colLastDownload.Caption = "Last Downloaded"
        Me.colLastDownload.Name = "colLastDownload"
        Me.colLastDownload.Visible = True
        Me.colLastDownload.VisibleIndex = 6
        Me.colLastDownload.Width = 114
        '
        'colAttachments
        '
        Me.colAttachments.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colAttachments.Name = "colAttachments"
        Me.colAttachments.OptionsColumn.FixedWidth = True
        Me.colAttachments.Visible = True
        Me.colAttachments.VisibleIndex = 7
        Me.colAttachments.Width = 30
        '
        'imgcolGrid
        '
        Me.imgcolGrid.ImageStream = CType(resources.GetObject("imgcolGrid.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'BelnorexGridClientRemoteAccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdRemoteAccess)
        Me.Name = "BelnorexGridClientRemoteAccess"
        Me.Size = New System.Drawing.Size(792, 481)
        CType(Me.grdRemoteAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvRemoteAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgcolGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdRemoteAccess As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvRemoteAccess As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUsername As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPassword As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVersion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colConnectionDetails As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rluProduct As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colLastDownload As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAttachments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents imgcolGrid As DevExpress.Utils.ImageCollection
End Class
