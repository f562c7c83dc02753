Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace xUi
''' <summary>
''' Puts the selection check column into its own fixed-width band, because a banded view lays out
''' columns by band and not directly.
''' </summary>
Public Class GridCheckSelectionBandedGridViewHelper
    Inherits GridCheckSelectionBaseHelper(Of BandedGridView, BandedGridColumn)
    Public Sub New()
    End Sub
    Public Sub New(ByVal view As BandedGridView)
        Me.Attach(view, True)
    End Sub
    Public Const CheckBandName As String = "bandGridCheckSelect"
    Public Overrides Sub AddCheckColumn()

        ' The base class adds the check column first. This method then makes sure a band exists to
        ' hold it, so repeated calls reuse the band already found by name.
        MyBase.AddCheckColumn()
        If CheckColumnBand Is Nothing Then
            Dim nb = View.Bands.Add
            nb.Name = CheckBandName
            nb.Caption = String.Empty
            nb.OptionsBand.ShowCaption = False

            ' MoveTo(1, nb) places the new band at index 1 of the view's root bands, so it is the
            ' second band and not the last one.
            View.Bands.MoveTo(1, nb)
            nb.OptionsBand.FixedWidth = True
            nb.OptionsBand.AllowMove = False
            nb.OptionsBand.AllowSize = False
            ' The band cannot be resized or moved by the user, so its width stays at the checkbox
            ' width set here.
            nb.Width = Me.GetCheckBoxWidth()
        End If
        ' This guard stops the check column from being added to the band a second time when
        ' AddCheckColumn runs again.
        If CheckColumnBand.Columns(CheckColumnName) Is Nothing Then
            CheckColumnBand.Columns.Add(CheckColumn)
            CheckColumnBand.AutoFillDown = True
            CheckColumn.RowCount = 2
            ' With RowCount 2 and RowIndex 1, the column starts in the band's second layout row
            ' and spans two rows.
            CheckColumn.RowIndex = 1

        End If


    End Sub
    Public Overrides Sub RemoveCheckColumn()
        MyBase.RemoveCheckColumn()
        If CheckColumnBand IsNot Nothing Then
            ' The base removal runs first. Only the band found by CheckBandName is then removed,
            ' so other bands are left alone.
            View.Bands.Remove(CheckColumnBand)
        End If
    End Sub

    Public ReadOnly Property CheckColumnBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Get
            ' The band is found by name on every access, not cached. The result is Nothing when no
            ' band has that name, and the first match when there are several.
            Return View.Bands.Where(Function(b) b.Name = CheckBandName).FirstOrDefault
        End Get
    End Property

End Class
End Namespace
