''' <summary>
''' A user control that puts a label on the left and a child panel on its right. ResizeChild is the
''' only layout routine, and it runs on construction, Load, Resize, and whenever Text or
''' MinLabelSize changes. The panel starts at the label's right edge, or at MinLabelSize when that
''' is larger than the label's width. It then stretches to the control's remaining width and full
''' height. The panel is exposed through Panel with Content serialization, so controls placed inside
''' it are saved with the form.
''' </summary>
<System.ComponentModel.Designer(GetType(Designers.BelnorexLabelPanelDesigner))> _
Public Class BelnorexLabelPanel
    Private fMinLabelSize As Integer = -1

    Public Sub New()
        InitializeComponent()
        ResizeChild()
    End Sub

    Private Sub BelnorexLabelPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ResizeChild()
    End Sub

    Private Sub BelnorexLabelPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.ResizeChild()
    End Sub

    ''' <summary>
    ''' Picks the panel's X and then fills the rest of the width; for example, with MinLabelSize 100
    ''' and a 60-wide label the panel starts at 100, while with -1 it starts at the label's right
    ''' edge.
    ''' </summary>
    Private Sub ResizeChild()
        Dim NewPanelLocation As Point = Nothing
        If (Me.MinLabelSize > Me.LabelSize.Width) Then
            NewPanelLocation = New Point(Me.MinLabelSize, Me.Margin.Top)
        Else
            NewPanelLocation = New Point(Me.lblMain.Location.X + Me.lblMain.Width, Me.Margin.Top)
        End If
        ' Location is assigned only when it differs, so repeated calls from Resize do not reassign
        ' an unchanged position.
        If Not (Me.pnlChild.Location.X = NewPanelLocation.X) Or Not (Me.pnlChild.Location.Y = NewPanelLocation.Y) Then
            Me.pnlChild.Location = NewPanelLocation
        End If
        ' Width is the control's width minus the panel's X; a 300-wide control with the panel at
        ' 100 gives a 200-wide panel.
        Dim NewPanelSize As New Size(Me.Width - NewPanelLocation.X, Me.Height)
        If Not (Me.pnlChild.Size.Width = NewPanelSize.Width) Or Not (Me.pnlChild.Size.Height = NewPanelSize.Height) Then
            Me.pnlChild.Size = NewPanelSize
        End If
    End Sub


    Public ReadOnly Property LabelSize() As Size
        Get
            Return Me.lblMain.Size
        End Get
    End Property

    <System.ComponentModel.DescriptionAttribute("Allows to specify minimum label width, set to -1 for automatic")> _
    Public Property MinLabelSize() As Integer
        Get
            Return (Me.fMinLabelSize)
        End Get
        Set(ByVal Value As Integer)
            ' Anything below -1 is clamped to -1, the automatic setting, so -5 is stored as -1.
            If (Value < -1) Then
                Value = -1
            End If
            ' Layout is redone only on a real change.
            If (Not (Me.fMinLabelSize = Value)) Then
                Me.fMinLabelSize = Value
                Me.ResizeChild()
            End If
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Panel() As BelnorexLabelPanelContainer
        Get
            Return (Me.pnlChild)
        End Get
    End Property

    <System.ComponentModel.Bindable(True), System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Return (Me.lblMain.Text)
        End Get
        Set(ByVal Value As String)
            Me.lblMain.Text = Value
            ' New text can change the label's size, so the panel is repositioned.
            Me.ResizeChild()
        End Set
    End Property
End Class
