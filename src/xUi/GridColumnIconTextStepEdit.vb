' A text-edit painter that draws an icon after the normal content. It chooses the icon by raising
' the item's OnIconSelection event with the view info's image list and index. The event arguments
' carry a fixed image list and an index that handlers may replace.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Repository

Namespace xUi
Public Class CustomIconTextEditPainter
    Inherits TextEditPainter

    Protected Overrides Sub DrawContent(ByVal info As ControlGraphicsInfoArgs)
        MyBase.DrawContent(info)
        DrawIcon(info)
    End Sub

    Protected Overridable Sub DrawIcon(ByVal info As ControlGraphicsInfoArgs)
        Dim vi As CustomIconTextEditViewInfo = _
            TryCast(info.ViewInfo, CustomIconTextEditViewInfo)
        ' Handlers can change only the index, because ImageList is read-only on the arguments.
        Dim e As New OnIconSelectionEventArgs(vi.ImageList, vi.ImageIndex)
        vi.Item.RaiseOnIconSelection(e)
        ' The image is drawn only when there is a list and the index is not -1. Otherwise the icon
        ' rectangle is painted white, so a previous icon does not show through.
        If e.ImageList IsNot Nothing AndAlso e.ImageIndex <> -1 Then
            info.Cache.Paint.DrawImage(info.Cache, _
                e.ImageList, e.ImageIndex, vi.IconRect, True)
        Else
            info.Graphics.FillRectangle(info.Cache.GetSolidBrush(Color.White), vi.IconRect)
        End If
    End Sub
End Class
End Namespace

Namespace xUi
Public Class OnIconSelectionEventArgs
    Inherits EventArgs

    Private imageIndex_Renamed As Integer
    Private imageList_Renamed As Object

    ''' <summary>
    ''' The list is kept as Object, so any image source the paint routine accepts can be passed.
    ''' </summary>
    Public Sub New(ByVal iconCollection As Object, ByVal iconIndex As Integer)
        imageList_Renamed = iconCollection
        imageIndex_Renamed = iconIndex
    End Sub

    Public Overridable Property ImageIndex() As Integer
        Get
            Return imageIndex_Renamed
        End Get
        Set(ByVal value As Integer)
            imageIndex_Renamed = value
        End Set
    End Property

    Public Overridable ReadOnly Property ImageList() As Object
        Get
            Return imageList_Renamed
        End Get
    End Property
End Class
End Namespace
