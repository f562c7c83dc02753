' Stand-in for DevExpress.XtraLayout.Utils and .HitInfo: padding, visibility and hit-test values of the layout.
Namespace DevExpress.XtraLayout.Utils

    Public Enum LayoutVisibility
        Always = 0
        Never = 1
        OnlyInCustomization = 2
        OnlyInRuntime = 3
    End Enum

    Public Enum LayoutMode
        [Default] = 0
        Flow = 1
        Table = 2
    End Enum

    Public Structure Padding
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer

        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub

        Public Sub New(left As Integer, right As Integer, top As Integer, bottom As Integer)
            Me.Left = left : Me.Right = right : Me.Top = top : Me.Bottom = bottom
        End Sub

        Public ReadOnly Property All As Integer
            Get
                Return If(Left = Right AndAlso Left = Top AndAlso Left = Bottom, Left, -1)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return String.Join(",", Left, Right, Top, Bottom)
        End Function

        Public Shared Function Parse(s As String) As Padding
            Dim p = s.Split(","c).Select(Function(x) CInt(x)).ToArray()
            Return New Padding(p(0), p(1), p(2), p(3))
        End Function
    End Structure

    ''' <summary>Converts between LayoutVisibility and Boolean (visible = Always).</summary>
    Public Class LayoutVisibilityConvertor
        Public Shared Function FromBoolean(value As Boolean) As LayoutVisibility
            Return If(value, LayoutVisibility.Always, LayoutVisibility.Never)
        End Function

        Public Shared Function ToBoolean(value As LayoutVisibility) As Boolean
            Return value <> LayoutVisibility.Never
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraLayout.HitInfo

    Public Enum LayoutItemHitTest
        None = 0
        Item = 1
        TextArea = 2
        ControlsArea = 3
    End Enum

    Public Class BaseLayoutItemHitInfo
        Public Sub New(item As BaseLayoutItem, hitType As LayoutItemHitTest, hitPoint As Point)
            Me.Item = item : Me.HitType = hitType : Me.HitPoint = hitPoint
        End Sub
        Public ReadOnly Property Item As BaseLayoutItem
        Public ReadOnly Property HitType As LayoutItemHitTest
        Public ReadOnly Property HitPoint As Point
        Public ReadOnly Property IsGroup As Boolean
            Get
                Return TypeOf Item Is LayoutGroup
            End Get
        End Property
    End Class

End Namespace
