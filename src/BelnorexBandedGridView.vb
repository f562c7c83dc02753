Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid

''' <summary>
''' The program's banded grid view: an advanced banded view whose footer can be given a fixed
''' height (FooterHeight above zero; BelnorexBandedGridViewInfo applies it). Registered with
''' BelnorexGridControl under the name "BelnorexBandedGridView".
''' </summary>
Public Class BelnorexBandedGridView
    Inherits AdvBandedGridView

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ownerGrid As GridControl)
        MyBase.New(ownerGrid)
    End Sub

    Public Property FooterHeight As Integer
End Class
