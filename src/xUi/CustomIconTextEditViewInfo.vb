Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Namespace xUi
    ''' <summary>Where an image text edit draws its icon (a 16-pixel square at the left) and which icon.</summary>
    Public Class CustomIconTextEditViewInfo
        Inherits TextEditViewInfo

        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub

        ''' <summary>
        ''' Shadows the base Item with the image text edit's repository item; Nothing when the
        ''' editor uses another kind of repository item.
        ''' </summary>
        Public Shadows ReadOnly Property Item As RepositoryItemImageTextEdit
            Get
                Return TryCast(MyBase.Item, RepositoryItemImageTextEdit)
            End Get
        End Property

        Public ReadOnly Property ImageList As Object
            Get
                Return Item?.ImageList
            End Get
        End Property

        Public ReadOnly Property ImageIndex As Integer
            Get
                ' -1 stands for no image when there is no image text edit item.
                Return If(Item Is Nothing, -1, Item.ImageIndex)
            End Get
        End Property

        Public ReadOnly Property IconRect As Rectangle
            Get
                ' Centred vertically: bounds 20 high at Y=100 put the icon top at 100+(20-16)\2 =
                ' 102; bounds under 16 high give offset 0. X is inset 2 pixels.
                Return New Rectangle(Bounds.X + 2, Bounds.Y + Math.Max(0, (Bounds.Height - 16) \ 2), 16, 16)
            End Get
        End Property
    End Class
End Namespace
