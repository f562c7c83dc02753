' A composite address editor binds text editors for two street lines, suburb, state, postcode and
' country to properties of a business object, and offers weather, suburb lookup, map and route
' buttons. BindObject stores the object, binds each editor to its given property, then calls
' UpdateUI to set which buttons are visible. Edits to five of the editors rerun UpdateUI while an
' object is bound. The read-only value properties turn Nothing or DBNull into empty strings, and
' ToAddress joins them into one line for the map handler. The control also reports size limits to
' a DevExpress layout through IXtraResizableControl.
Imports DevExpress.XtraEditors.Controls
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Security
Imports Belnorex.xUi
Imports Belnorex.xUtils
Imports DevExpress.Data.Filtering

Public Class BelnorexAddress
    Inherits xUi.BaseControl
    Implements DevExpress.Utils.Controls.IXtraResizableControl


    ''' <summary>
    ''' Joins the street lines and suburb with ", " separators, then adds state and postcode after
    ''' single spaces with no comma. For example, "1 Main St", "", "Springfield", "QLD", "400" gives
    ''' "1 Main St, Springfield QLD 0400". Returns an empty string when every part is empty.
    ''' </summary>
    Public Function ToAddress() As String
        Dim Value As String = String.Empty
        If Not String.IsNullOrEmpty(Address1) Then
            Value &= Address1
        End If
        If Not String.IsNullOrEmpty(Address2) Then
            If Not String.IsNullOrEmpty(Value) Then
                Value &= ", "
            End If
            Value &= Address2
        End If
        If Not String.IsNullOrEmpty(Suburb) Then
            If Not String.IsNullOrEmpty(Value) Then
                Value &= ", "
            End If
            Value &= Suburb
        End If

        ' State and postcode get a leading space even when nothing comes before them, so an
        ' address with only a state yields " QLD".
        If Not String.IsNullOrEmpty(State) Then
            Value &= String.Format(" {0}", State)
        End If
        If Not String.IsNullOrEmpty(PostCode) Then
            ' PadLeft fills a short postcode to four digits with leading zeros, so "400" becomes
            ' "0400". Longer postcodes are left as they are.
            Value &= String.Format(" {0}", PostCode.ToString.PadLeft(4, "0"c))
        End If
        Return Value
    End Function

    ''' <summary>
    ''' Clearing the field first means later editor changes no longer trigger UpdateUI, then the
    ''' child editors are unbound.
    ''' </summary>
    Public Sub Unbind()
        fBoundObject = Nothing
        Me.Controls.Unbind
    End Sub

    ''' <summary>
    ''' Raised once on Load through OnChanged, so a hosting layout reads MinSize and MaxSize after
    ''' the control is loaded.
    ''' </summary>
    Public Event Changed As EventHandler Implements DevExpress.Utils.Controls.IXtraResizableControl.Changed

    ''' <summary>
    ''' Holds the one open weather window. While it is set, the weather button does nothing;
    ''' Weather_FormClosing clears it.
    ''' </summary>
    Private WeatherForm As frmWeather
    ''' <summary>
    ''' Button 0 opens a weather window for the current postcode, but only when a postcode exists
    ''' and no window is already open. Button 1 passes the raw suburb, state and postcode editor
    ''' values to SuburbHelper.SelectSuburb.
    ''' </summary>
    Private Sub btnAction_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles btnAction.ButtonClick
        If e.Button.Index = 0 Then
            If Not String.IsNullOrEmpty(PostCode) Then
                If WeatherForm Is Nothing Then
                    WeatherForm = New frmWeather(PostCode, False)
                    AddHandler WeatherForm.FormClosing, AddressOf Weather_FormClosing
                    WeatherForm.StartPosition = FormStartPosition.CenterParent
                    ' Show(Me) makes this control the window's owner, and CenterParent places the
                    ' window over it.
                    WeatherForm.Show(Me)
                    WeatherForm.Activate()
                    WeatherForm.Focus()
                    WeatherForm.BringToFront()
                End If
            End If
        ElseIf e.Button.Index = 1 Then
            SuburbHelper.SelectSuburb(txtSuburb.EditValue, txtState.EditValue, txtPostCode.EditValue)
        End If
    End Sub

    Private Sub btnAction_EditValueChanged(sender As Object, e As EventArgs) Handles btnAction.EditValueChanged
    End Sub

    ''' <summary>
    ''' When no map handler is registered, only a message is shown. Button 0 shows the object on the
    ''' map: supported objects are added directly, while others are plotted from the ToAddress text
    ''' labelled with the object's ToString. Button 1 routes from the current user's dealer. Button
    ''' 2 routes from the bound object's own dealer and runs only when that dealer is set;
    ''' BindObject shows this button only for IDealerObject instances.
    ''' </summary>
    Private Sub ButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles btnMap.ButtonClick
        If DefaultFormHandler.Handler Is Nothing OrElse DefaultFormHandler.Handler.Map Is Nothing Then
            DevExpress.XtraEditors.XtraMessageBox.Show("No Map Controller has been registered, please report this Northwind Labs", "Invalid Operation")
        ElseIf e.Button.Index = 0 Then
            If DefaultFormHandler.Handler.Map.IsSupportedObject(BoundObject) Then
                DefaultFormHandler.Handler.Map.AddObject(BoundObject, True)
            Else
                DefaultFormHandler.Handler.Map.ShowGeneral(ToAddress, BoundObject.ToString)
            End If
        ElseIf e.Button.Index = 1 Then
            If DefaultFormHandler.Handler.Map.IsSupportedObject(BoundObject) Then
                DefaultFormHandler.Handler.Map.ShowRoute(BoundObject.ISession.GetCurrentUser.Dealer, BoundObject)
            Else
                DefaultFormHandler.Handler.Map.ShowRoute(BoundObject.ISession.GetCurrentUser.Dealer, ToAddress, BoundObject.ToString)
            End If
        ElseIf e.Button.Index = 2 AndAlso CType(BoundObject, IDealerObject).Dealer IsNot Nothing Then
            If DefaultFormHandler.Handler.Map.IsSupportedObject(BoundObject) Then
                DefaultFormHandler.Handler.Map.ShowRoute(CType(BoundObject, IDealerObject).Dealer, BoundObject)
            Else
                DefaultFormHandler.Handler.Map.ShowRoute(CType(BoundObject, IDealerObject).Dealer, ToAddress, BoundObject.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This and the other editor-backed properties return the EditValue, or an empty string for
    ''' Nothing or DBNull. That lets ToAddress and UpdateUI test every part with
    ''' String.IsNullOrEmpty alone.
    ''' </summary>
    ReadOnly Property Address1 As String
        Get
            If txtAddress1.EditValue IsNot Nothing AndAlso txtAddress1.EditValue IsNot DBNull.Value Then
                Return txtAddress1.EditValue
            End If
            Return String.Empty
        End Get
    End Property

    ReadOnly Property Address2 As String
        Get
            If txtAddress2.EditValue IsNot Nothing AndAlso txtAddress2.EditValue IsNot DBNull.Value Then
                Return txtAddress2.EditValue
            End If
            Return String.Empty
        End Get
    End Property

    Public Overloads ReadOnly Property IsCaptionVisible As Boolean Implements DevExpress.Utils.Controls.IXtraResizableControl.IsCaptionVisible
        Get
            Return False
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Property LabelAppearance As DevExpress.XtraEditors.LabelControlAppearanceObject
        Set(value As DevExpress.XtraEditors.LabelControlAppearanceObject)
            LabelControl1.Appearance.Assign(value)
        End Set
        Get
            Return LabelControl1.Appearance
        End Get
    End Property

    ''' <summary>
    ''' A width of 0 leaves the width unlimited in a DevExpress layout. Both limits fix the height
    ''' to the table layout's preferred height, so the control cannot stretch vertically and is at
    ''' least 300 wide.
    ''' </summary>
    Public Overloads ReadOnly Property MaxSize As System.Drawing.Size Implements DevExpress.Utils.Controls.IXtraResizableControl.MaxSize
        Get
            Return New Size(0, TableLayoutPanel1.PreferredSize.Height)
        End Get
    End Property

    Public Overloads ReadOnly Property MinSize As System.Drawing.Size Implements DevExpress.Utils.Controls.IXtraResizableControl.MinSize
        Get
            Return New Size(300, TableLayoutPanel1.PreferredSize.Height)
        End Get
    End Property

    ReadOnly Property PostCode As String
        Get
            If txtPostCode.EditValue IsNot Nothing AndAlso txtPostCode.EditValue IsNot DBNull.Value Then
                Return txtPostCode.EditValue
            End If
            Return String.Empty
        End Get
    End Property

    ReadOnly Property State As String
        Get
            If txtState.EditValue IsNot Nothing AndAlso txtState.EditValue IsNot DBNull.Value Then
                Return txtState.EditValue
            End If
            Return String.Empty
        End Get
    End Property

    ReadOnly Property Suburb As String
        Get
            If txtSuburb.EditValue IsNot Nothing AndAlso txtSuburb.EditValue IsNot DBNull.Value Then
                Return txtSuburb.EditValue
            End If
            Return String.Empty
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return LabelControl1.Text
        End Get
        Set(ByVal value As String)
            LabelControl1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The object the editors are bound to. While it is Nothing, the EditValueChanged handler skips
    ''' UpdateUI.
    ''' </summary>
    Private fBoundObject As BaseObject
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Private ReadOnly Property BoundObject As BaseObject
        Get
            Return fBoundObject
        End Get
    End Property

    ''' <summary>
    ''' Passing Nothing unbinds every editor. Otherwise each editor is bound to its given property.
    ''' Map button 2 is shown only for IDealerObject instances, and button 1 only when the session
    ''' user's security info has a DealerId above zero. An exception during binding unbinds the
    ''' editors, although fBoundObject stays set because it is assigned first. Finally always runs
    ''' UpdateUI, so the buttons match whatever ended up bound.
    ''' </summary>
    Public Async Sub BindObject(ByVal Obj As BaseObject, ByVal Address1Field As DevExpress.Data.Filtering.OperandProperty, ByVal Address2Field As DevExpress.Data.Filtering.OperandProperty, ByVal SuburbField As OperandProperty, ByVal StateField As OperandProperty, ByVal PostCodeField As OperandProperty, ByVal CountryField As OperandProperty)
        Try
            fBoundObject = Obj
            If Obj Is Nothing Then
                Me.Controls.Unbind
            Else
                txtAddress1.Bind(fBoundObject, Address1Field, BindType.Normal, Nothing)
                txtAddress2.Bind(fBoundObject, Address2Field, BindType.Normal, Nothing)
                txtSuburb.Bind(fBoundObject, SuburbField, BindType.Normal, Nothing)
                txtState.Bind(fBoundObject, StateField, BindType.Normal, Nothing)
                txtPostCode.Bind(fBoundObject, PostCodeField, BindType.Normal, Nothing)
                txtCountry.Bind(fBoundObject, CountryField, BindType.Normal, Nothing)
                btnMap.Properties.Buttons(2).Visible = fBoundObject IsNot Nothing AndAlso TypeOf fBoundObject Is IDealerObject
                btnMap.Properties.Buttons(1).Visible = Obj.ISession IsNot Nothing AndAlso SecuritySystem.GetInfo(Obj.ISession.UserId, False).DealerId > 0
            End If
        Catch ex As Exception
            Me.Controls.Unbind
        Finally
            UpdateUI
        End Try
    End Sub

    Private Sub BelnorexAddress_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        OnChanged()
    End Sub

    Private Sub OnChanged()
        RaiseEvent Changed(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' One handler covers both street lines, suburb, state and postcode, but not country. It
    ''' refreshes the buttons as the user types.
    ''' </summary>
    Private Sub txtAddress1_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddress1.EditValueChanged, txtAddress2.EditValueChanged, _
        txtSuburb.EditValueChanged, txtState.EditValueChanged, txtPostCode.EditValueChanged
        If BoundObject IsNot Nothing Then
            UpdateUI()
        End If
    End Sub

    Private Sub txtSuburb_CloseUp(ByVal sender As Object, ByVal e As CloseUpEventArgs)
        If e.CloseMode = DevExpress.XtraEditors.PopupCloseMode.Immediate Then

        End If
    End Sub

    ''' <summary>
    ''' Without a communication client, the map button is disabled and its visibility is left
    ''' unchanged. With a client, it is enabled and shown only when ToAddress has non-whitespace
    ''' text. The weather button is shown only when a postcode exists.
    ''' </summary>
    Private Sub UpdateUI()
        If CommunicationModule.CurrentBmsClient Is Nothing Then
            btnMap.Enabled = False
        Else
            btnMap.Enabled = True
            btnMap.Visible = Not String.IsNullOrEmpty(ToAddress) AndAlso ToAddress.Trim <> String.Empty
        End If

        btnAction.Properties.Buttons(0).Visible = Not String.IsNullOrEmpty(PostCode) AndAlso PostCode.Length > 0


    End Sub

    ''' <summary>
    ''' Detaching the handler and clearing the reference lets the next weather button press open a
    ''' new window.
    ''' </summary>
    Private Sub Weather_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        RemoveHandler WeatherForm.FormClosing, AddressOf Weather_FormClosing
        WeatherForm = Nothing
    End Sub

    ''' <summary>
    ''' Read-only mode disables the two street-line editors and the suburb lookup button. Suburb,
    ''' state, postcode and country editors are not changed here.
    ''' </summary>
    Private Sub BelnorexAddress_ReadOnlyChanged() Handles MyBase.ReadOnlyChanged
        txtAddress1.Enabled = Not IsReadOnly
        txtAddress2.Enabled = Not IsReadOnly
        btnAction.Properties.Buttons(1).Enabled = Not IsReadOnly
    End Sub

End Class
