Imports DevExpress.Utils
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars

''' <summary>
''' A bar item a form adds to one of its menus or toolbars, with the link that places it; a new
''' item stays hidden until Show gives it its caption and image. It stands for its item wherever a
''' BarItem is asked for.
''' </summary>
Public Class BelnorexBarItem(Of T As {BarItem, New})

    Public Sub New()
        Me.New(Nothing)
    End Sub

    Public Sub New(item As T)
        If item Is Nothing Then
            item = New T
            item.Visibility = BarItemVisibility.Never
        End If
        Me.Item = item
    End Sub

    Public ReadOnly Property Item As T
    Public Property BarLink As BarItemLink

    Public Custom Event ItemClick As ItemClickEventHandler
        AddHandler(value As ItemClickEventHandler)
            AddHandler Item.ItemClick, value
        End AddHandler
        RemoveHandler(value As ItemClickEventHandler)
            RemoveHandler Item.ItemClick, value
        End RemoveHandler
        RaiseEvent(sender As Object, e As ItemClickEventArgs)
            Item.PerformClick()
        End RaiseEvent
    End Event

    Public Property SuperTip As SuperToolTip
        Get
            Return Item.SuperTip
        End Get
        Set(value As SuperToolTip)
            Item.SuperTip = value
        End Set
    End Property

    Public Property Tag As Object
        Get
            Return Item.Tag
        End Get
        Set(value As Object)
            Item.Tag = value
        End Set
    End Property

    ''' <summary>Shows the item, with the caption (and image) given.</summary>
    Public Sub Show(Optional caption As Object = Nothing, Optional image As SvgImage = Nothing)
        If caption IsNot Nothing Then Item.Caption = caption.ToString
        If image IsNot Nothing Then Item.ImageOptions.SvgImage = image
        Item.Visibility = BarItemVisibility.Always
    End Sub

    Public Sub Hide()
        Item.Visibility = BarItemVisibility.Never
    End Sub

    Public Shared Widening Operator CType(b As BelnorexBarItem(Of T)) As BarItem
        Return b?.Item
    End Operator
End Class
