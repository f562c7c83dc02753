''' <summary>
''' Prompts for a password in a modal form and reports the outcome as a PasswordBoxResult. The
''' shared Show method builds the form, sets its title, description and whether a second
''' confirmation field appears, then shows it. Result is true only when OK was pressed and, with
''' confirmation on, both entries match. Setting Description or ShowConfirmation resizes the form to
''' fit the flow layout panel's preferred size.
''' </summary>
Public Class PasswordBox

    Public Class PasswordBoxResult
        Private fPassword As String
        Private fResult As Boolean

        ''' <summary>
        ''' The failure outcome: Result is false and Password is empty.
        ''' </summary>
        Public Sub New()
            fResult = False
            fPassword = String.Empty
        End Sub

        ''' <summary>
        ''' The success outcome, which keeps the entered password.
        ''' </summary>
        Public Sub New(ByVal Password As String)
            fResult = True
            fPassword = Password
        End Sub

        Public ReadOnly Property Password() As String
            Get
                Return fPassword
            End Get
        End Property

        Public ReadOnly Property Result() As Boolean
            Get
                Return fResult
            End Get
        End Property

    End Class


    Public Shared Function Show(ByVal Description As String, ByVal Title As String, ByVal ShowConfirmation As Boolean) As PasswordBoxResult
        Using pwd As New PasswordBox
            pwd.Title = Title
            pwd.Description = Description
            pwd.ShowConfirmation = ShowConfirmation
            ' The two entries are compared ordinally, so the match is case-sensitive and ignores
            ' culture. A non-string EditValue counts as empty, so two blank fields match.
            If pwd.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso (Not pwd.ShowConfirmation OrElse String.Equals(pwd.Password, If(TypeOf pwd.txtPass2.EditValue Is String, CType(pwd.txtPass2.EditValue, String), String.Empty), StringComparison.Ordinal)) Then
                Return New PasswordBoxResult(pwd.Password)
            Else
                Return New PasswordBoxResult
            End If
        End Using
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CheckBounds()
        ' Makes the client area equal the panel's preferred size, so the window grows or shrinks
        ' with the description text and the visibility of the second field.
        Me.Size = Me.SizeFromClientSize(FlowLayoutPanel1.PreferredSize)
    End Sub

    Public Property Description() As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal Value As String)
            lblDescription.Text = Value
            CheckBounds()
        End Set
    End Property

    Public Property Password() As String
        Get
            ' A non-string EditValue, such as Nothing, reads as an empty string.
            Return If(TypeOf txtPass1.EditValue Is String, CType(txtPass1.EditValue, String), String.Empty)
        End Get
        Set(ByVal Value As String)
            txtPass1.EditValue = Value
        End Set
    End Property

    Private fShowConfirmation As Boolean
    Public Property ShowConfirmation() As Boolean
        Get
            Return fShowConfirmation
        End Get
        Set(ByVal value As Boolean)
            fShowConfirmation = value
            ' The label and the second field are shown or hidden together.
            lblPass2.Visible = fShowConfirmation
            txtPass2.Visible = fShowConfirmation
            CheckBounds()
        End Set
    End Property

    Public Property Title() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
End Class
