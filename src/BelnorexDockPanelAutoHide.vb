' Keeps a DevExpress dock panel from closing: when the user closes it, the close is cancelled and
' the panel is docked to the DockWhenClosed side in auto-hide mode and collapsed instead.
' Assigning DockPanel subscribes to its ClosingPanel event and captures its current Dock as
' DockWhenClosed. Reassigning DockPanel or disposing the component removes that subscription.
Imports System.ComponentModel
Imports DevExpress.XtraBars.Docking

Public Class BelnorexDockPanelAutoHide : Inherits Component
    Private fDockWhenClosed As DockingStyle

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Adding itself to the container lets the container dispose this component together with
        ' the form's other components.
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property DockWhenClosed As DockingStyle
        Get
            Return fDockWhenClosed
        End Get
        Set(value As DockingStyle)
            fDockWhenClosed = value
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If

            ' Unsubscribing here stops the panel from calling back into a disposed component.
            If DockPanel IsNot Nothing Then _
                RemoveHandler DockPanel.ClosingPanel, AddressOf Me.PanelClosing

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Private fDockPanel As DockPanel 'Backing variable is useful for cases with many properties
    'See necessary code in the Properties section

    Private Sub PanelClosing(sender As Object, e As DockPanelCancelEventArgs)
        Dim panel = TryCast(sender, DockPanel)
        If panel Is Nothing Then
            Return
        End If

        ' Cancelling keeps the panel alive, so it is re-docked below rather than removed.
        e.Cancel = True
        With panel
            ' BeginUpdate and EndUpdate bracket the dock, visibility and hide changes so the
            ' manager applies them as one layout pass; the calls must stay paired.
            .DockManager.BeginUpdate()
            .SuspendLayout()
            ' Docks to the style recorded in DockWhenClosed.
            .Dock = DockWhenClosed
            ' Switching to AutoHide before HideImmediately makes the panel collapse at once to its
            ' tab on the DockWhenClosed edge.
            .Visibility = DockVisibility.AutoHide
            .HideImmediately()
            .ResumeLayout()
            .DockManager.EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Setting this overwrites DockWhenClosed with the new panel's Dock, so a custom DockWhenClosed
    ''' must be set after DockPanel. A panel docked Left ends up auto-hidden on the left when
    ''' closed.
    ''' </summary>
    Public Property DockPanel As DockPanel
        Get
            Return fDockPanel
        End Get
        Set(value As DockPanel)
            'Cleaning
            If DockPanel IsNot Nothing Then _
                RemoveHandler fDockPanel.ClosingPanel, AddressOf Me.PanelClosing

            'Main block
            fDockPanel = value

            'Initialization
            If DockPanel IsNot Nothing Then
                DockWhenClosed = DockPanel.Dock
                AddHandler DockPanel.ClosingPanel, AddressOf Me.PanelClosing
            End If
        End Set
    End Property
End Class
