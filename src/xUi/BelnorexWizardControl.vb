' A WizardControl subclass that supplies its own view info, and that view info swaps in
' BelnorexWizardAeroModel for the Aero style. After the command buttons are customized, the
' control records whether the back button ended up visible.
Imports System.ComponentModel
Imports System.Drawing.Design


Imports System.Windows.Forms

Imports System.ComponentModel.Design

Imports System.Drawing.Printing

Imports System.Drawing.Drawing2D




Imports DevExpress.Utils

Imports DevExpress.Utils.Zoom

Imports DevExpress.XtraEditors

Imports DevExpress.Utils.Frames

Imports DevExpress.Utils.Popup

Imports DevExpress.XtraWizard.Base

Imports DevExpress.XtraWizard.ViewInfo

Imports DevExpress.XtraWizard.Controls

Imports DevExpress.XtraWizard

Imports DevExpress.Utils.Serializing

Imports DevExpress.Utils.Controls
Namespace xUi
<ToolboxItem(True)>
Public Class BelnorexWizardControl
    Inherits WizardControl

    Protected Overrides Function CreateViewInfo() As WizardViewInfo
        Return New BelnorexWizardViewInfo(Me)
    End Function

    Protected Overrides Sub RaiseCustomizeCommandButtons(ByVal e As CustomizeCommandButtonsEventArgs)
        MyBase.RaiseCustomizeCommandButtons(e)
        ' Read after the base raise, so the value reflects changes made by CustomizeCommandButtons
        ' handlers; it holds whatever the last customized page produced.
        ThisPageShowBackButton = e.PrevButton.Visible
    End Sub


    Friend Property ThisPageShowBackButton As Boolean
End Class
End Namespace
Namespace xUi
Public Class BelnorexWizardViewInfo
    Inherits WizardViewInfo

    Public Sub New(ByVal control As WizardControl)
        MyBase.New(control)
    End Sub

    Protected Overrides Function CreateWizardModelCore(ByVal style As WizardStyle) As WizardViewInfo.WizardModelBase
        ' Only the Aero style gets the custom model; every other style falls through to the base
        ' model.
        If style = WizardStyle.WizardAero Then
            Return New BelnorexWizardAeroModel(Me)
        End If
        Return MyBase.CreateWizardModelCore(style)
    End Function

End Class
End Namespace
