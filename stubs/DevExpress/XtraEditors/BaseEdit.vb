' Stand-in for DevExpress.XtraEditors editors: real WinForms controls that show and edit EditValue.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls

    Public Class ChangingEventArgs
        Inherits CancelEventArgs

        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>An editor: holds EditValue, raises EditValueChanging (cancelable) and EditValueChanged.</summary>
    Public Class BaseEdit
        Inherits BaseControl

        Private fEditValue As Object
        Private fProperties As RepositoryItem

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Sub New()
            fProperties = CreateRepositoryItem()
            fProperties.SetOwnerEdit(Me)
        End Sub

        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem
        End Function

        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return fProperties
            End Get
        End Property

        <Bindable(True)>
        Public Overridable Property EditValue As Object
            Get
                Return fEditValue
            End Get
            Set(value As Object)
                If Object.Equals(fEditValue, value) Then Return
                Dim e As New ChangingEventArgs(fEditValue, value)
                OnEditValueChanging(e)
                If e.Cancel Then
                    OnEditValueRejected(fEditValue)
                    Return
                End If
                fEditValue = e.NewValue
                OnEditValueChanged()
            End Set
        End Property

        Protected Overridable Sub OnEditValueChanging(e As ChangingEventArgs)
            RaiseEvent EditValueChanging(Me, e)
        End Sub

        ''' <summary>Called when EditValueChanging cancels a change, so the control shows the kept value again.</summary>
        Protected Overridable Sub OnEditValueRejected(kept As Object)
        End Sub

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Property [ReadOnly] As Boolean
            Get
                Return fProperties.ReadOnly
            End Get
            Set(value As Boolean)
                fProperties.ReadOnly = value
            End Set
        End Property

        ''' <summary>Called by the repository item when a setting that the control shows changes.</summary>
        Protected Friend Overridable Sub OnPropertiesChanged()
        End Sub
    End Class

    ''' <summary>A single-line text editor hosting a TextBox.</summary>
    Public Class TextEdit
        Inherits BaseEdit

        Protected ReadOnly fBox As New TextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
        Private fUpdating As Boolean

        Public Sub New()
            MyBase.New()
            Controls.Add(fBox)
            Height = 20
            AddHandler fBox.TextChanged, AddressOf Box_TextChanged
            AddHandler fBox.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler fBox.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler fBox.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler fBox.Validating, Sub(s, e) OnValidating(e)
            AddHandler fBox.GotFocus, Sub(s, e) OnGotFocus(e)
            AddHandler fBox.LostFocus, Sub(s, e) OnLostFocus(e)
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If fUpdating Then Return
            Dim typed As Object = If(fBox.Text = String.Empty AndAlso EditValue Is Nothing, Nothing, fBox.Text)
            EditValue = typed
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            ShowValue(EditValue)
            MyBase.OnEditValueChanged()
        End Sub

        Protected Overrides Sub OnEditValueRejected(kept As Object)
            ShowValue(kept)
        End Sub

        Private Sub ShowValue(value As Object)
            Dim shown = If(value Is Nothing OrElse TypeOf value Is DBNull, String.Empty, value.ToString())
            If fBox.Text = shown Then Return
            fUpdating = True
            Try
                fBox.Text = shown
            Finally
                fUpdating = False
            End Try
        End Sub

        Public Overrides Property Text As String
            Get
                Return fBox.Text
            End Get
            Set(value As String)
                fBox.Text = value
            End Set
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            fBox.UseSystemPasswordChar = Properties.UseSystemPasswordChar
            fBox.ReadOnly = Properties.ReadOnly
            If Properties.MaxLength > 0 Then fBox.MaxLength = Properties.MaxLength
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not fBox.Focused Then fBox.Focus()
        End Sub

        Public Sub SelectAll()
            fBox.SelectAll()
        End Sub
    End Class

End Namespace
