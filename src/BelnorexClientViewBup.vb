' Shows one client entity's trading name, address, phone, legal name, contact, ID and CIDN in a
' panel that switches between a header-only collapsed view and an expanded detail view. Assigning
' Client binds the labels and editors to that entity and raises ClientChanged, and the change link
' picks a new client through a dialog on the same unit of work and assigns it back through that
' property. Each collapse update recomputes a fixed height, reports it to the hosting layout
' through MinSize and MaxSize, and raises Changed so the layout reads the new size. Link-styled
' labels take their colour from the active skin.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils.Controls
Imports Belnorex.Extensions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports Belnorex.xUtils
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports DevExpress.XtraEditors

Public Class BelnorexClientViewBup
    Inherits xUi.BaseControl
    Implements IXtraResizableControl

    Event ClientChanged As EventHandler
    ''' <summary>
    ''' Holds Nothing until a client is assigned, and Session falls back to fSession only while it
    ''' is Nothing.
    ''' </summary>
    Private _client As Data.Objects.Entity
    Private _collapsed As Boolean = True
    ''' <summary>
    ''' Width stays 0; only the height changes, set by CalcCurrentHeight and read back by MinSize
    ''' and MaxSize.
    ''' </summary>
    Private _CurrentSize As Size
    ''' <summary>
    ''' Used only while no client is set, since Session prefers the client's own session.
    ''' </summary>
    Private fSession As DevExpress.Xpo.UnitOfWork

    Public Sub New()
        InitializeComponent()
        ' Link labels use the skin's hyperlink colour, falling back to blue when the skin defines
        ' none.
        Me.lblOpen.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
        Me.lblChange.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
        Me.lblBelnorex.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
    End Sub

    Protected Overrides Sub OnLookAndFeelChanged()
        MyBase.OnLookAndFeelChanged()

        ' Reapplies the link colours so they follow a skin change made after construction.
        Me.lblOpen.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
        Me.lblChange.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
        Me.lblBelnorex.ForeColor = EditorsSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.SkinHyperlinkTextColor, Color.Blue)
    End Sub

    Protected Overrides Sub OnReadOnlyChanged()
        MyBase.OnReadOnlyChanged()

        ' Same rule as in UpdateCollapseState: the change link appears only when the control is
        ' editable and expanded.
        Me.lblChange.Visible = Not Me.IsReadOnly And Not Me.Collapsed
    End Sub

    ''' <summary>
    ''' Adds the panel's vertical margin and padding to the visible content height, e.g. header 24,
    ''' table 80, margin 6 and padding 4 gives 34 collapsed and 114 expanded.
    ''' </summary>
    Private Sub CalcCurrentHeight()
        Dim lHigh As Integer
        If Collapsed Then
            lHigh = Me.tblHeader.PreferredSize.Height
        Else
            lHigh = Me.tblHeader.PreferredSize.Height + Me.pnlTableBackground.PreferredSize.Height
        End If
        _CurrentSize = New Size(0, lHigh + Me.pnlDetail.Margin.Size.Height + Me.pnlDetail.Padding.Size.Height)
    End Sub

    Private Sub ctlMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs the first collapse update once the control is loaded, so the size and link states
        ' match the starting collapsed state.
        UpdateCollapseState()
    End Sub

    Private Sub lblChange_Click(sender As Object, e As EventArgs) Handles lblChange.Click
        ' The dialog and the lookup share this session, so the chosen entity belongs to the same
        ' unit of work as the current client.
        Using frm As New frmSelectClient(Me.Session)
            If frm.ShowDialog() = DialogResult.OK Then
                Dim ent As Data.Objects.Entity = Me.Session.GetObjectByKey(Of Data.Objects.Entity)(frm.SelectedClientID)
                Me.Client = ent
            End If
        End Using
    End Sub

    Private Sub lblCIDN_Click(sender As Object, e As EventArgs) Handles lblCIDN.Click
        'Some odd behaviour with refreshing Client.UserStateCIDN being null
        If Me.Client IsNot Nothing Then Me.Client.Reload()
        Try
            ' Copies the label's displayed text; clipboard failures are shown to the user instead
            ' of being thrown.
            System.Windows.Forms.Clipboard.SetText(Me.lblCIDN.Text, TextDataFormat.Text)
        Catch ex As Exception
            XtraMessageBox.Show($"Unable to access Clipboard error was: {System.Environment.NewLine}{ex.ToFullMessage}")
        End Try
    End Sub

    Private Sub lblBelnorex_Click(sender As Object, e As EventArgs) Handles lblBelnorex.Click
        ' The Collapsed setter already refreshes the layout.
        Me.Collapsed = Not Me.Collapsed
        UpdateCollapseState()
    End Sub

    Private Sub lblOpen_Click(sender As Object, e As EventArgs) Handles lblOpen.Click
        If Me.Client Is Nothing Then Exit Sub
        ' Opens the entity's detail form by ID and does nothing while no client is set.
        DefaultFormHandler.Handler.OpenDetailForm(Of Data.Objects.Entity)(Me.Client.ID, Nothing)
    End Sub

    Private Sub UpdateCollapseState()
        Dim mSkin As Skin = CommonSkins.GetSkin(LookAndFeel)
        ' Layout is suspended on the control and its panels so the many property changes below
        ' cause a single relayout.
        Me.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.pnlTableBackground.SuspendLayout()
        Me.tblDetails.SuspendLayout()
        Me.tblHeader.SuspendLayout()
        Try
            ' The height is worked out before the visibility changes below and is exposed through
            ' MinSize and MaxSize.
            Me.CalcCurrentHeight()
            If Me.Collapsed Then
                Me.lblBelnorex.Text = "more"
                Me.lblBelnorex.Appearance.Image = Resources.Images.Enlarge16
                Me.tblHeader.BackColor = Color.Transparent
                Me.tblHeader.ForeColor = mSkin.TranslateColor(SystemColors.ControlText)
                Me.tblHeader.CellBorderStyle = TableLayoutPanelCellBorderStyle.None
            Else
                Me.lblBelnorex.Text = "hide"
                Me.lblBelnorex.Appearance.Image = Resources.Images.Compress16
                ' Expanded header colours come from the editor skin's range-control element
                ' colours, with transparent and ControlText as fallbacks.
                Me.tblHeader.BackColor = EditorsSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.OptRangeControlElementBaseColor, Color.Transparent)
                Me.tblHeader.ForeColor = EditorsSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel).Colors.GetColor(EditorsSkins.OptRangeControlElementForeColor, SystemColors.ControlText)
                Me.tblDetails.BackColor = Me.tblHeader.BackColor
                Me.tblDetails.ForeColor = Me.tblHeader.ForeColor
                Me.tblHeader.CellBorderStyle = TableLayoutPanelCellBorderStyle.None
            End If
            ' The detail table is hidden when collapsed. Its colours are set only on belnorex.
            Me.pnlTableBackground.Visible = Not Me.Collapsed
            Me.lblOpen.Visible = True
            Me.lblChange.Visible = Not Me.IsReadOnly And Not Me.Collapsed
        Finally
            Me.ResumeLayout()
            Me.tblDetails.ResumeLayout()
            Me.tblHeader.ResumeLayout()
            Me.pnlDetail.ResumeLayout()
            Me.pnlTableBackground.ResumeLayout()
        End Try
        ' Repaints at once, before Changed makes the hosting layout ask for the new size.
        Me.Update()

        ' Raising Changed tells the IXtraResizableControl host to read MinSize and MaxSize again.
        RaiseEvent Changed(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' Lets callers style the caption label without reaching into the control.
    ''' </summary>
    Public ReadOnly Property AppearanceCaption As AppearanceObject
        Get
            Return Me.lblCaption.Appearance
        End Get
    End Property

    Public ReadOnly Property AppearanceClientName As AppearanceObject
        Get
            Return Me.lblNameData.Appearance
        End Get
    End Property

    Public Property Client As Data.Objects.Entity
        Get
            Return Me._client
        End Get
        Set(value As Data.Objects.Entity)
            ' Assigning Nothing stores it but leaves the earlier bindings in place and raises no
            ' ClientChanged.
            Me._client = value
            If Not Me.Client Is Nothing Then
                ' Each label or editor is bound to one entity field, so changes to the entity show
                ' in the panel.
                Me.Bind(Me.lblNameData, Me.Client, Data.Objects.Entity.Fields.TradingName, BindType.Normal, "")
                Me.Bind(Me.Address1Edit, Me.Client, Data.Objects.Entity.Fields.Street, BindType.Normal, "")
                Me.Bind(Me.Address2Edit, Me.Client, Data.Objects.Entity.Fields.Street2, BindType.Normal, "")
                Me.Bind(Me.SuburbEdit, Me.Client, Data.Objects.Entity.Fields.Suburb, BindType.Normal, "")
                Me.Bind(Me.StateEdit, Me.Client, Data.Objects.Entity.Fields.State, BindType.Normal, "")
                Me.Bind(Me.PostCodeEdit, Me.Client, Data.Objects.Entity.Fields.PostCode, BindType.Normal, "")
                Me.Bind(Me.lblPhoneData, Me.Client, Data.Objects.Entity.Fields.MainPhone, BindType.Normal, "")
                Me.Bind(Me.lblLegalData, Me.Client, Data.Objects.Entity.Fields.LegalName, BindType.Normal, "")
                Me.Bind(Me.lblContactData, Me.Client, Data.Objects.Entity.Fields.Contact1DisplayName, BindType.Normal, "")
                Me.Bind(Me.lblID, Me.Client, Data.Objects.Entity.Fields.ID, BindType.Normal, "")
                Me.Bind(Me.lblCIDN, Me.Client, Data.Objects.Entity.Fields.CIDN, BindType.Normal, "")
                RaiseEvent ClientChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Collapsed As Boolean
        Get
            Return _collapsed
        End Get
        Set(value As Boolean)
            ' Every assignment reruns the layout update and raises Changed, even when the value
            ' does not change.
            _collapsed = value
            UpdateCollapseState()
        End Set
    End Property

    Public ReadOnly Property IsCaptionVisible As Boolean Implements IXtraResizableControl.IsCaptionVisible
        Get
            ' The hosting layout item shows no caption of its own; lblCaption provides the caption
            ' instead.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Equal to MinSize, so the layout cannot stretch the height beyond the computed value.
    ''' </summary>
    Public ReadOnly Property MaxSize As Size Implements IXtraResizableControl.MaxSize
        Get
            Return _CurrentSize
        End Get
    End Property

    Public ReadOnly Property MinSize As Size Implements IXtraResizableControl.MinSize
        Get
            Return _CurrentSize
        End Get
    End Property

    Public Event Changed As EventHandler Implements IXtraResizableControl.Changed

    Public Property Session As DevExpress.Xpo.UnitOfWork
        Get
            ' A bound client's session takes priority over any session set here.
            If Not Client Is Nothing Then Return Client.Session
            Return fSession
        End Get
        Set(value As DevExpress.Xpo.UnitOfWork)
            fSession = value
        End Set
    End Property

    ''' <summary>
    ''' True matches lblBelnorex being visible by default.
    ''' </summary>
    <DefaultValue(True)>
    Public Property ShowCollapseButton As Boolean
        Get
            ' Reads the label's Visible flag directly, so it reports False while the control is
            ' hidden even if the button was enabled.
            Return lblBelnorex.Visible
        End Get
        Set(value As Boolean)
            lblBelnorex.Visible = value
        End Set
    End Property

    Public Property TextCaption As String
        Get
            Return Me.lblCaption.Text
        End Get
        Set(value As String)
            ' Sets the caption text shown in the header.
            Me.lblCaption.Text = value
        End Set
    End Property

End Class
