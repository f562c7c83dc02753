' Shows one client entity as a compact card whose labels are bound to its fields, with a
' three-button edit to open the client's detail form, pick another client, or expand and collapse
' a detail group. As an IXtraResizableControl it reports one fixed size taken from the layout
' root's minimum height. It recomputes that size on load and whenever a layout group is collapsed
' or expanded, then raises Changed so a hosting layout can resize it. Ctrl+click on most labels
' copies their text to the clipboard, and a hand cursor hints at this. Session comes from the
' current client, or from the assigned field when there is no client, and the selection dialog is
' built from it.
Imports DevExpress.Utils
Imports DevExpress.Utils.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.HitInfo
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.Xpo
Imports Belnorex.Extensions
Partial Public Class BelnorexClientView : Inherits xUi.BaseControl : Implements IXtraResizableControl
    ''' <summary>
    ''' Written only by the Client setter, which also rebinds the labels.
    ''' </summary>
    Private _client As Data.Objects.Entity

    ''' <summary>
    ''' Raised by UpdateCollapseState after the size is recomputed, so the host reads the new
    ''' MinSize and MaxSize.
    ''' </summary>
    Public Event Changed As EventHandler Implements IXtraResizableControl.Changed
    ''' <summary>
    ''' Raised only when a non-Nothing client is assigned.
    ''' </summary>
    Public Event ClientChanged As EventHandler


    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnLookAndFeelChanged()
        'Not Needed
        MyBase.OnLookAndFeelChanged()
    End Sub
    Protected Overrides Sub OnReadOnlyChanged()
        MyBase.OnReadOnlyChanged()
        ' Index 1 is the "change" button, so a read-only view cannot switch to another client. The
        ' open and belnorex buttons stay usable.
        ButtonEdit1.Properties.Buttons(1).Enabled = Not IsReadOnly
    End Sub
    ''' <summary>
    ''' Buttons are told apart by index: 0 opens, 1 changes the client, 2 toggles the detail group.
    ''' </summary>
    Private Sub ButtonEdit1_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ButtonEdit1.ButtonClick
        If e.Button.Index = 0 Then
            If Client IsNot Nothing Then
                ' Opens the detail form by the client's key. Without a client the button does
                ' nothing.
                xUi.DefaultFormHandler.Handler.OpenDetailForm(Of Data.Objects.Entity)(Client.ID, Nothing)
            End If
        ElseIf e.Button.Index = 1 Then
            ' The dialog gets the view's Session, so the change button needs a session even when
            ' no client is set yet. Using disposes the dialog on either result.
            Using dlg As New frmSelectClient(Session)
                If dlg.ShowDialog() = DialogResult.OK Then
                    ' Looking up the selected key in the same session keeps the new client in the
                    ' unit of work the view already uses. Assigning through the property rebinds
                    ' the labels and raises ClientChanged.
                    Client = Session.GetObjectByKey(Of Data.Objects.Entity)(dlg.SelectedClientID)
                End If
            End Using
        ElseIf e.Button.Index = 2 Then
            ' The third button's Kind doubles as the belnorex state. Combo means the details are
            ' collapsed, and Ellipsis means they are expanded. Only this handler flips it, so
            ' setting Collapsed leaves the glyph as it was.
            If e.Button.Kind = ButtonPredefines.Combo Then
                grpDetail.Expanded = True
                e.Button.Kind = ButtonPredefines.Ellipsis
            Else
                grpDetail.Expanded = False
                e.Button.Kind = ButtonPredefines.Combo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Assigning Nothing only clears the field. The labels keep their previous bindings, Session is
    ''' unchanged and no event is raised.
    ''' </summary>
    Public Property Client As Data.Objects.Entity
        Get
            Return _client
        End Get
        Set(value As Data.Objects.Entity)
            _client = value
            If Client IsNot Nothing Then
                ' Each label is bound to one field of the client through Bind, with an empty final
                ' argument.
                Bind(lblNameData, Client, Data.Objects.Entity.Fields.TradingName, xUtils.BindType.Normal, "")
                Bind(lblAddress1, Client, Data.Objects.Entity.Fields.Street, xUtils.BindType.Normal, "")
                Bind(lblAddress2, Client, Data.Objects.Entity.Fields.Street2, xUtils.BindType.Normal, "")
                Bind(lblSuburb, Client, Data.Objects.Entity.Fields.Suburb, xUtils.BindType.Normal, "")
                Bind(lblState, Client, Data.Objects.Entity.Fields.State, xUtils.BindType.Normal, "")
                Bind(lblPostcode, Client, Data.Objects.Entity.Fields.PostCode, xUtils.BindType.Normal, "")
                Bind(lblPhoneData, Client, Data.Objects.Entity.Fields.MainPhone, xUtils.BindType.Normal, "")
                Bind(lblLegalData, Client, Data.Objects.Entity.Fields.LegalName, xUtils.BindType.Normal, "")
                Bind(lblContactData, Client, Data.Objects.Entity.Fields.Contact1DisplayName, xUtils.BindType.Normal, "")
                Bind(lblID, Client, Data.Objects.Entity.Fields.ID, xUtils.BindType.Normal, "")
                Bind(lblCIDN, Client, Data.Objects.Entity.Fields.CIDN, xUtils.BindType.Normal, "")
                ' fSession is read only when Client is Nothing, so this keeps the last client's
                ' session available after Client is cleared.
                Session = Client.Session
                RaiseEvent ClientChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inverse of grpDetail.Expanded. Setting it does not change the button glyph.
    ''' </summary>
    Public Property Collapsed As Boolean
        Get
            Return Not grpDetail.Expanded
        End Get
        Set(value As Boolean)
            grpDetail.Expanded = Not [value]
        End Set
    End Property

    ''' <summary>
    ''' Shared by MinSize and MaxSize, so the host gets one fixed size.
    ''' </summary>
    Private _CurrentSize As System.Drawing.Size

    Private Sub CalcCurrentHeight()
        ' The height follows the layout's current minimum, which depends on whether the detail
        ' group is expanded.
        _CurrentSize = New System.Drawing.Size(0, lcMain.Root.MinSize.Height)
    End Sub


    Public ReadOnly Property IsCaptionVisible As Boolean Implements IXtraResizableControl.IsCaptionVisible
        Get
            ' False, so the hosting layout item draws no caption of its own.
            Return False
        End Get
    End Property

    Public ReadOnly Property MaxSize As System.Drawing.Size Implements IXtraResizableControl.MaxSize
        Get
            Return _CurrentSize
        End Get
    End Property

    Public ReadOnly Property MinSize As System.Drawing.Size Implements IXtraResizableControl.MinSize
        Get
            Return _CurrentSize
        End Get
    End Property

    ''' <summary>
    ''' The size is computed on load because the designer's initial belnorex state is not reported
    ''' through GroupBelnorexChanged.
    ''' </summary>
    Private Sub ctlMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateCollapseState()
    End Sub
    Private Sub LayoutControl2_GroupBelnorexChanged(sender As Object, e As LayoutGroupEventArgs) Handles lcMain.GroupBelnorexChanged
        UpdateCollapseState()
    End Sub

    Private fSession As DevExpress.Xpo.UnitOfWork

    ''' <summary>
    ''' A set client always wins over the assigned field.
    ''' </summary>
    Public Property Session As UnitOfWork
        Get
            If Client IsNot Nothing Then
                Return Client.Session
            End If
            Return fSession
        End Get
        Set(value As UnitOfWork)
            fSession = value
        End Set
    End Property

    Private Sub lbiTradingName_Click(sender As Object, e As EventArgs) Handles lbiTradingName.Click
        If Not Me.DesignMode Then
            ' Only a Ctrl+click copies. A plain click does nothing here.
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                Try
                    ' Copies the layout item's own Text rather than a label's.
                    Clipboard.SetText(Me.lbiTradingName.Text, TextDataFormat.Text)
                Catch ex As Exception
                    XtraMessageBox.Show($"Unable to access Clipboard error was: {Environment.NewLine}{ex.ToFullMessage}")
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' The size must be recomputed before Changed is raised, because handlers read MinSize and
    ''' MaxSize in response.
    ''' </summary>
    Private Sub UpdateCollapseState()
        CalcCurrentHeight()
        Update()
        RaiseEvent Changed(Me, New EventArgs)
    End Sub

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

    Public Property TextCaption As String
        Get
            Return Me.lblCaption.Text
        End Get
        Set(value As String)
            lblCaption.Text = [value]

        End Set
    End Property

    ''' <summary>
    ''' One handler serves several labels, and the text is taken from the sender, so the clicked
    ''' label is the one copied.
    ''' </summary>
    Private Sub lblLegalData_Click(sender As Object, e As EventArgs) Handles lblNameData.Click, lblPostcode.Click, lblAddress2.Click, lblAddress1.Click, lblPhoneData.Click, lblContactData.Click, lblLegalData.Click, lblState.Click, lblState.Click, lblSuburb.Click
        If Not Me.DesignMode Then
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                Try
                    Dim ctl As Control = CType(sender, Control)
                    Clipboard.SetText(ctl.Text, TextDataFormat.Text)
                Catch ex As Exception
                    XtraMessageBox.Show($"Unable to access Clipboard error was: {Environment.NewLine}{ex.ToFullMessage}")
                End Try
            End If
        End If
    End Sub

    Private Sub lblCIDN_Click(sender As Object, e As EventArgs) Handles lblCIDN.Click
        If Client IsNot Nothing Then
            ' Reloads the client from its session's data store before copying.
            Client.Reload()
        End If
        Try
            ' Unlike the other labels, this copy happens on any click, with or without Ctrl.
            Clipboard.SetText(Me.lblCIDN.Text, TextDataFormat.Text)
        Catch ex As Exception
            XtraMessageBox.Show($"Unable to access Clipboard error was: {Environment.NewLine}{ex.ToFullMessage}")
        End Try
    End Sub

    Private Sub lcMain_MouseMove(sender As Object, e As MouseEventArgs) Handles lcMain.MouseMove
        If Not Me.DesignMode Then
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                ' Hit-testing finds which layout item is under the pointer.
                Dim hi As BaseLayoutItemHitInfo = Me.lcMain.CalcHitInfo(e.Location)
                Dim li As LayoutControlItem = TryCast(hi.Item, LayoutControlItem)
                ' Pointing at no control item, or at any part other than the item itself, restores
                ' the default cursor.
                If li Is Nothing OrElse Not hi.HitType = LayoutItemHitTest.Item Then
                    Me.Cursor = Cursors.Default
                    Return
                End If
                ' The hand cursor appears only over the trading-name item, the one whose click
                ' handler copies.
                If li Is lbiTradingName Then
                    Me.Cursor = Cursors.Hand
                End If
            End If
        End If
    End Sub

    Private Sub lblCIDN_MouseMove(sender As Object, e As MouseEventArgs) Handles lblCIDN.MouseMove
        If Not Me.DesignMode Then
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                ' The hand cursor shows only while Ctrl is held. MouseLeave below restores the
                ' default.
                Me.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub lblCIDN_MouseLeave(sender As Object, e As EventArgs) Handles lblCIDN.MouseLeave
        If Not Me.DesignMode Then
            ' Resets the cursor whether or not Ctrl was held.
            Me.Cursor = Cursors.Default
        End If
    End Sub
End Class
