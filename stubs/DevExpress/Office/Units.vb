' Stand-in for DevExpress.Office.Utils.Units: conversion of pixels to document units (1/300 inch).
Namespace DevExpress.Office.Utils
    Public Class Units
        Public Shared Function PixelsToDocuments(value As Integer, dpi As Single) As Integer
            Return CInt(Math.Round(value * 300.0 / dpi))
        End Function
        Public Shared Function PixelsToDocumentsF(value As Single, dpi As Single) As Single
            Return CSng(value * 300.0 / dpi)
        End Function
        Public Shared Function DocumentsToPixels(value As Integer, dpi As Single) As Integer
            Return CInt(Math.Round(value * dpi / 300.0))
        End Function
    End Class
End Namespace
