Namespace Security
    ''' <summary>A group of permissions and of further groups.</summary>
    Public Class SecurityGroup
        Inherits SecurityItem

        Public Sub New(codeKey As String, title As String, Optional description As String = "")
            MyBase.New(codeKey, title, description)
        End Sub

        Public ReadOnly Property Items As New List(Of SecurityItem)

        Public Overrides ReadOnly Property IsGroup As Boolean
            Get
                Return True
            End Get
        End Property

        Public Function Add(Of T As SecurityItem)(item As T) As T
            item.Parent = Me
            Items.Add(item)
            Return item
        End Function

        ''' <summary>A permission of this group, keyed by the last part of its code key.</summary>
        Protected Function AddItem(key As String, title As String, Optional description As String = "") As SecurityItem
            Return Add(New SecurityItem($"{CodeKey}.{key}", title, description))
        End Function

        ''' <summary>This group's items and all items below them.</summary>
        Public Function Descendants() As IEnumerable(Of SecurityItem)
            Return Items.SelectMany(Function(i) If(i.IsGroup, {i}.Concat(DirectCast(i, SecurityGroup).Descendants), {i}))
        End Function
    End Class
End Namespace
