Imports System.Drawing.Imaging

''' <summary>Puts a metafile (vector picture) on the clipboard.</summary>
Public Module ClipboardMetafileHelper
    Public Function PutEnhMetafileOnClipboard(owner As IntPtr, metafile As Metafile) As Boolean
        Dim data As New DataObject
        ' The picture is offered both as a vector and as a bitmap, so programs that take only
        ' bitmaps can still paste it.
        data.SetData(DataFormats.EnhancedMetafile, metafile)
        data.SetData(DataFormats.Bitmap, New Bitmap(metafile))
        ' True leaves the data on the clipboard after the program exits.
        Clipboard.SetDataObject(data, True)
        Return True
    End Function
End Module
