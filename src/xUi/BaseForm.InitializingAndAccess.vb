Imports Belnorex.Security

Namespace xUi
    Partial Class BaseForm

        Private fIsInitializing As Boolean = True

        ''' <summary>True until the form has first been shown, while its controls are still being set up.</summary>
        Protected ReadOnly Property IsInitializing As Boolean
            Get
                Return fIsInitializing
            End Get
        End Property

        Private Sub BaseForm_ShownInitialized(sender As Object, e As EventArgs) Handles Me.Shown
            fIsInitializing = False
        End Sub

        ''' <summary>
        ''' Whether the signed-in user may open this form: the form's security item, when it has one,
        ''' must allow them (super users pass). The constructor shows "No Access" and closes otherwise.
        ''' </summary>
        Protected Overridable Function IsAllowed() As Boolean
            If ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime Then Return True
            Dim item = FormSecurityItem
            Return item Is Nothing OrElse item.Allowed
        End Function

    End Class
End Namespace
