Imports Microsoft.VisualBasic
Imports DevExpress.XtraWizard
Imports System.Drawing


Namespace xUi
''' <summary>
''' Aero layout model used by BelnorexWizardViewInfo; the back button keeps the base bounds.
''' </summary>
Public Class BelnorexWizardAeroModel
    Inherits DevExpress.XtraWizard.WizardViewInfo.WizardAeroModel

    Public Sub New(ByVal viewInfo As WizardViewInfo)
        MyBase.New(viewInfo)
    End Sub
    Public Overrides Function GetBackButtonBounds() As Rectangle
        Dim rt = MyBase.GetBackButtonBounds()
        Return rt
    End Function


End Class
End Namespace
