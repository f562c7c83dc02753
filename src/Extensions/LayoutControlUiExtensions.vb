Imports System.Runtime.CompilerServices
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils

Namespace Extensions
    ''' <summary>
    ''' Extension methods that switch a layout item between just the Always and Never visibility
    ''' states.
    ''' </summary>
    Public Module LayoutControlUiExtensions
        <Extension()>
        Public Sub Hide(layoutitem As BaseLayoutItem)
            ' Never keeps the item hidden in every mode.
            layoutitem.Visibility = LayoutVisibility.Never

        End Sub

        ''' <summary>
        ''' Maps True to Show and False to Hide, so callers holding a boolean get the same two
        ''' values those methods set.
        ''' </summary>
        <Extension()>
        Public Sub SetVisible(layoutitem As BaseLayoutItem, IsVisible As Boolean)
            If IsVisible Then
                Show(layoutitem)
            Else
                Hide(layoutitem)
            End If
        End Sub

        <Extension()>
        Public Sub Show(layoutitem As BaseLayoutItem)
            ' Always is the counterpart of the Never value that Hide sets.
            layoutitem.Visibility = LayoutVisibility.Always
        End Sub
    End Module
End Namespace
