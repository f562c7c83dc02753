' Declares the detail form's toolbar docking areas, error provider and bar manager as WithEvents
' fields, so Handles clauses can bind their events, and exposes three public events about item
' creation, modified state and property changes.
Namespace xUi
Partial Public Class BaseDetailForm
    Inherits BaseForm
    Implements IDetailForm

    Protected WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Protected WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Protected WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Protected WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' Private, unlike the other dock fields, so derived forms cannot reach this standalone dock
    ''' directly.
    ''' </summary>
    Private WithEvents bardockMain As DevExpress.XtraBars.StandaloneBarDockControl
    Protected WithEvents baseErrorProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Protected WithEvents basebarManager As DevExpress.XtraBars.BarManager

#Region "Events"
    Public Event ItemCreated As ItemCreatedEventHandler
    Public Event ItemModifiedStateChanged As ItemModifiedStateChangedEventHandler
    Public Event ItemPropertyChanged As ItemPropertyChangedEventHandler
#End Region

End Class
End Namespace
