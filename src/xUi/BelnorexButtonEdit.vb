' Defines a DevExpress ButtonEdit editor together with its own painter and view info. The shared
' constructor registers the repository item, so the editor name maps to these three classes. The
' painter fills the editor background before the base drawing runs. The view info lays out buttons
' without auto-fit inside the padded client area and raises the repository item's
' CustomButtonState event on every begin-paint and edit-value change. It also measures the total
' button width.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.Utils

Namespace xUi
<ToolboxBitmap(GetType(Resources.Images), "Edit16"), System.ComponentModel.ToolboxItem(True)> _
Public Class BelnorexButtonEdit
    Inherits ButtonEdit
    ''' <summary>
    ''' Runs once before the type is first used, so the registration exists before any instance asks
    ''' the registry for its classes by name.
    ''' </summary>
    Shared Sub New()
        RepositoryItemBelnorexButtonEdit.Register()
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Must equal the name used in registration, or the editor would not be linked to its view info
    ''' and painter.
    ''' </summary>
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return RepositoryItemBelnorexButtonEdit.EditorName
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Overloads ReadOnly Property Properties() As RepositoryItemBelnorexButtonEdit
        Get
            ' Returns Nothing when the base item is not a RepositoryItemBelnorexButtonEdit.
            Return TryCast(MyBase.Properties, RepositoryItemBelnorexButtonEdit)
        End Get
    End Property
End Class

Public Class BelnorexButtonEditPainter
    Inherits ButtonEditPainter

#Region "Inner clases"

    Public Sub New()
    End Sub

#End Region

    Protected Overrides Sub DrawContent(ByVal info As ControlGraphicsInfoArgs)

        ' Falls back to white when the appearance gives no color, so the background is always
        ' filled before the base content is drawn over it.
        Dim backColor = info.ViewInfo.Appearance.GetBackColor()
        If backColor = Color.Empty Then
            backColor = Color.White
        End If
#Region "If you've got a color to fill the background with, do so using the . . ."
        Using myBrush As Brush = New SolidBrush(backColor)
            info.Graphics.FillRectangle(myBrush, info.Bounds)
        End Using
#End Region
        ' Called after the fill so text and buttons are painted on top of the background.
        MyBase.DrawContent(info)

    End Sub

End Class

Public Class BelnorexButtonEditViewInfo
    Inherits ButtonEditViewInfo

    Public Sub New(ByVal item As RepositoryItem)
        MyBase.New(item)
    End Sub

#Region "Buttons State Fix"
    ''' <summary>
    ''' Packs both button collections and the current edit value into one argument object so
    ''' handlers can adjust button state just before painting; DirectCast throws if the item is
    ''' another repository type.
    ''' </summary>
    Public Sub ApplyState()
        Dim e As New CustomButtonStateEventArgs(Me.LeftButtons, Me.RightButtons, Me.EditValue)
        DirectCast(Me.Item, RepositoryItemBelnorexButtonEdit).RaiseCustomButtonStateEvent(e)
    End Sub

#End Region

    ''' <summary>
    ''' Adds the minimum width of every button in the item plus 5, with a height of 0; for example,
    ''' three buttons of minimum width 16 give 53.
    ''' </summary>
    Public Function GetButtonsSize() As System.Drawing.Size
        Dim ret = 0
        For Each Buttons As EditorButton In Me.Item.Buttons
            Dim information As New DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs(Buttons, PaintAppearance)
            Dim size = EditorButtonPainter.CalcObjectMinBounds(information)
            ret += size.Width
        Next
        Return New Size(ret + 5, 0)
    End Function

    ''' <summary>
    ''' The base result is discarded and the layout is recomputed against the client rectangle
    ''' deflated by the item's padding; a 100-wide client with left padding 2 and right padding 3
    ''' leaves 95 for text and buttons.
    ''' </summary>
    Protected Overrides Function CalcButtons(ByVal cache As DevExpress.Utils.Drawing.GraphicsCache) As System.Drawing.Rectangle
        MyBase.CalcButtons(cache)
        Dim crect As Rectangle = ClientRect
        If Item IsNot Nothing AndAlso CType(Item, RepositoryItemTextEdit).Padding <> System.Windows.Forms.Padding.Empty Then
            crect = DevExpress.Skins.RectangleHelper.Deflate(ClientRect, CType(Item, RepositoryItemTextEdit).Padding)
        End If
        ' The cache is attached only while Calc measures the buttons and is detached afterwards,
        ' so the collections do not keep it past this call.
        RightButtons.SetCache(cache)
        LeftButtons.SetCache(cache)

        Dim ar As DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo.CalcButtonsRectsArgs = CreateCalcButtonsRectsArgs(crect)
        ' Auto-fit is off, so buttons keep their calculated widths instead of stretching.
        ar.UseAutoFit = False
        ar.ViewInfo = Me
        ar.Calc()

        RightButtons.SetCache(Nothing)
        LeftButtons.SetCache(Nothing)
        Return ar.ClientRect
    End Function

#Region "Fix Buttons State"
    Protected Overrides Function CalcButtonState(ByVal info As DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs, ByVal index As Integer) As Boolean
        Return MyBase.CalcButtonState(info, index)
    End Function
#End Region

    Protected Overrides Sub OnBeginPaint()
        MyBase.OnBeginPaint()
        ' Raising the state event here lets handlers see the current value on every paint.
        Me.ApplyState()

    End Sub

    Protected Overrides Sub OnEditValueChanged()
        MyBase.OnEditValueChanged()
        Me.ApplyState()
    End Sub
    ''' <summary>
    ''' Returns Nothing when the item is not a RepositoryItemBelnorexButtonEdit.
    ''' </summary>
    Public ReadOnly Property BelnorexRepositoryItem() As RepositoryItemBelnorexButtonEdit
        Get
            Return TryCast(Item, RepositoryItemBelnorexButtonEdit)
        End Get
    End Property
End Class
End Namespace
