' Design-time support for the label panel. Its designer turns the inner Panel into a nested design
' surface where controls can be dropped and serialized. The inner panel's designer hides Dock,
' Location and Size, leaving its placement to ResizeChild. BelnorexLabelPanelContainer is a
' DevExpress PanelControl whose init overrides only forward to the base class.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.Collections


#Region "Label Panel Container"
Namespace Designers
Public Class BelnorexLabelPanelDesigner
    Inherits ParentControlDesigner

    ''' <summary>
    ''' Any Control may be parented.
    ''' </summary>
    Public Overloads Overrides Function CanParent(ByVal control As System.Windows.Forms.Control) As Boolean
        Return (TypeOf (control) Is System.Windows.Forms.Control)
    End Function

    Public Overloads Overrides Function CanParent(ByVal controlDesigner As System.Windows.Forms.Design.ControlDesigner) As Boolean
        Dim Result As Boolean
        ' A missing designer is refused.
        If controlDesigner IsNot Nothing AndAlso TypeOf (controlDesigner.Control) Is System.Windows.Forms.Control Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
        MyBase.Initialize(component)
        If TypeOf (Me.Control) Is BelnorexLabelPanel Then
            ' Registers the inner panel under the name "Panel", so controls dropped into it are
            ' serialized through the Panel property.
            Me.EnableDesignMode(CType(Me.Control, BelnorexLabelPanel).Panel, "Panel")
            ' Dropping onto the outer control itself is turned off.
            CType(Me.Control, BelnorexLabelPanel).AllowDrop = False
        End If
    End Sub

    Public Overrides ReadOnly Property ActionLists() As System.ComponentModel.Design.DesignerActionListCollection
        Get
            ' Clears the base lists before returning them, so no designer actions are offered.
            MyBase.ActionLists.Clear()
            Return MyBase.ActionLists
        End Get
    End Property

    Protected Overrides ReadOnly Property AllowControlLasso() As Boolean
        Get
            ' Lasso selection is not offered on the outer control.
            Return False
        End Get
    End Property

End Class
End Namespace
#End Region

#Region "Label Panel Panel Container"
<Designer(GetType(Belnorex.Designers.BelnorexPanelPanelContainerDesigner))> _
Public Class BelnorexLabelPanelContainer
    Inherits DevExpress.XtraEditors.PanelControl

    Public Overrides Sub BeginInit()
        MyBase.BeginInit()
    End Sub

    Public Overrides Sub EndInit()
        MyBase.EndInit()
    End Sub
End Class

Namespace Designers
''' <summary>
''' Don't allow the Panel inside the BelnorexLabelPanel control to be re-sized
''' </summary>
''' <remarks>
''' Intended for use on the panel inside of the LabelPanel control
''' </remarks>
Public Class BelnorexPanelPanelContainerDesigner
    Inherits ParentControlDesigner

    Protected Overloads Overrides Sub PreFilterProperties(ByVal properties As System.Collections.IDictionary)
        ' These properties are removed before the base filtering, so they do not appear in the
        ' property grid for the inner panel.
        properties.Remove("Dock")
        properties.Remove("Location")
        properties.Remove("Size")

        MyBase.PreFilterProperties(properties)
    End Sub

End Class
End Namespace
#End Region
