' Holds an icon's device images in the untyped CollectionBase list and hands them out typed
' through Add and the indexer. Add keeps at most one image for each pair of icon size and colour
' depth and raises IconExException on a repeat. The array constructor copies its items straight
' into the list. Dispose disposes every held image and then empties the list, so the collection
' owns its images and should not be used after disposal.
Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Core.xUi.xUtils

    Public Class IconDeviceImageCollection
        Inherits CollectionBase
        Implements IDisposable

#Region "Default Constructor"

        ' Default constructor
        Public Sub New()
        End Sub

#End Region

#Region "Constructor accepting multiple Icon Device Images"

        ' Other constructor
        Public Sub New(ByVal icons() As IconDeviceImage)
            ' Items are added in array order through InnerList directly, so the size and colour
            ' depth check in Add is not applied here. A Nothing array throws when it is
            ' enumerated.
            Dim icon As IconDeviceImage
            For Each icon In icons
                Me.InnerList.Add(icon)
            Next
        End Sub

#End Region

#Region "Add Method"

        ''' <summary>
        ''' Scans every existing image and rejects only a match on both IconSize and ColorDepth. The
        ''' same size at a different depth is accepted.
        ''' </summary>
        Public Sub Add(ByVal icon As IconDeviceImage)

            Dim anIconDeviceImage As IconDeviceImage
            For Each anIconDeviceImage In Me.InnerList
                If icon.IconSize.Equals(anIconDeviceImage.IconSize) Then
                    If icon.ColorDepth.Equals(anIconDeviceImage.ColorDepth) Then
                        Throw New IconExException("An Icon Device Image with the " &
                            "same size and colour depth already exists in this icon")
                    End If
                End If
            Next

            Me.InnerList.Add(icon)
        End Sub

#End Region

#Region " IDisposable interface"

        Public Sub Dispose() Implements System.IDisposable.Dispose

            ' Each image is disposed before the list is cleared. A second call finds the list
            ' empty and does nothing.
            If Not Me.InnerList Is Nothing Then

                For Each IconImage As IconDeviceImage In Me.InnerList
                    IconImage.Dispose()
                Next

                Me.InnerList.Clear()

            End If

        End Sub

#End Region

#Region "Item [int] property"
        Default Public ReadOnly Property Item(ByVal index As Integer) As IconDeviceImage
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' ArrayList.
                Return CType(Me.InnerList(index), IconDeviceImage)
            End Get
        End Property
#End Region
    End Class

    Public Class IconExException : Inherits Exception

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

    End Class

End Namespace
