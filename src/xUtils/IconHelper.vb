' Parses ICO data into its header and directory entries, rebuilds any single entry as a standalone
' one-image icon, and converts icons to 32-bit bitmaps that keep partial transparency. Each
' constructor turns its source into a MemoryStream and hands it to InitializeClass, which keeps
' the stream and reads the 6-byte header and one 16-byte entry per image. GetIcon picks an entry
' by size and bit depth, and BuildIcon copies that entry's image bytes out of the kept stream. The
' shared bitmap functions use no instance state.
Imports System.IO
Imports System.Runtime.InteropServices
Namespace xUtils
''' <summary>
''' Helper, for buildung icons from ico files data,
''' and for converting bitmap in format Format32bppArgbto icons with alpha chanel.
''' </summary>
Public Class IconHelper
    Implements IDisposable

    ''' <summary>
    ''' A null or empty path leaves the instance with no entries, so GetIcon returns Nothing.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        If ((fileName IsNot Nothing) AndAlso (fileName.Length > 0)) Then
            Me.InitializeClass(Me.ReadFile(fileName))
        End If
    End Sub
    Public Sub New(ByVal icon As System.Drawing.Icon)
        If ((icon IsNot Nothing)) Then
            ' Saving writes the icon in ICO layout, which InitializeClass then parses like file
            ' data.
            Dim stream As New System.IO.MemoryStream()
            icon.Save(stream)
            Me.InitializeClass(stream)
        End If
    End Sub
    Public Sub New(ByVal iconData As Byte())
        If ((iconData IsNot Nothing) AndAlso (iconData.Length > 0)) Then
            Me.InitializeClass(New System.IO.MemoryStream(iconData))
        End If
    End Sub

#Region " Get Icon BitMap "

    ''' <summary>
    ''' Returns Nothing for a Nothing icon. Icons whose colour bitmap holds partially transparent
    ''' pixels keep that alpha; otherwise the result comes from Icon.ToBitmap.
    ''' </summary>
    Public Shared Function IconToAlphaBitmap(ByVal ico As Icon) As Bitmap
        Dim retval As Bitmap = Nothing
        If (Not (ico) Is Nothing) Then
            Dim info As New ICONINFO()

            ' GetIconInfo hands back new GDI bitmaps owned by the caller; FromHbitmap copies the
            ' colour one, so both handles are deleted right after to avoid leaking GDI objects.
            GetIconInfo(ico.Handle, info)

            Using bmp As Bitmap = Bitmap.FromHbitmap(info.hbmColor)
                DeleteObject(info.hbmColor)
                DeleteObject(info.hbmMask)

                ' Below 32 bits per pixel there is no alpha channel to preserve.
                If (Image.GetPixelFormatSize(bmp.PixelFormat) < 32) Then
                    ' this cool guy is not contain needed Alpha Channel.
                    retval = ico.ToBitmap()
                Else
                    Dim rect As Rectangle
                    Dim bmData As Imaging.BitmapData

                    rect = New Rectangle(0, 0, bmp.Width, bmp.Height)
                    bmData = bmp.LockBits(rect, Imaging.ImageLockMode.[ReadOnly], bmp.PixelFormat)

                    ' Reinterprets the locked pixels as ARGB over the same memory, so the scan
                    ' below can read each pixel's alpha byte.
                    Using alphaBitMap As New Bitmap(bmData.Width, bmData.Height, bmData.Stride, System.Drawing.Imaging.PixelFormat.Format32bppArgb, bmData.Scan0)
                        Dim alpha As Boolean = False
                        For y As Integer = 0 To bmData.Height - 1
                            For x As Integer = 0 To bmData.Width - 1
                                ' Each pixel is 4 bytes; for example with Stride 128 the pixel at
                                ' x=3, y=2 is read at offset 128*2+4*3 = 268.
                                Dim color As Color = System.Drawing.Color.FromArgb(Marshal.ReadInt32(bmData.Scan0, bmData.Stride * y + 4 * x))
                                ' Only alpha strictly between 0 and 255 counts, so an image whose
                                ' pixels are all fully opaque or fully transparent falls through
                                ' to Icon.ToBitmap; the scan stops at the first such pixel.
                                If ((color.A > 0) And (color.A < 255)) Then
                                    alpha = True
                                    Exit For
                                End If
                            Next
                            If (alpha) Then
                                Exit For
                            End If
                        Next
                        bmp.UnlockBits(bmData)

                        If (alpha) Then
                            ' Copied into a new bitmap so the result does not depend on
                            ' alphaBitMap, which is disposed at End Using.
                            retval = New System.Drawing.Bitmap(alphaBitMap)
                        Else
                            ' give it a second chance
                            Using icoBitmap As Bitmap = ico.ToBitmap()
                                retval = New System.Drawing.Bitmap(icoBitmap)
                            End Using
                        End If
                    End Using
                End If
            End Using
        End If
        Return retval
    End Function

    Public Shared Function DataToAlphaBitmap(ByVal a_data As Byte(), ByVal sizeX As Integer, ByVal sizeY As Integer) As Bitmap
        ' Asks Icon for the image matching sizeX by sizeY from the data; the stream is created
        ' non-writable.
        Using iconFromData = New Icon(New MemoryStream(a_data, False), sizeX, sizeY)
            Return IconToAlphaBitmap(iconFromData)
        End Using
    End Function

#End Region

#Region " Internal Fields "

    ''' <summary>
    ''' One IconEntry per directory entry, in file order, filled once by InitializeClass.
    ''' </summary>
    Private fIconEntries As New System.Collections.ArrayList()
    Private fIconHeader As IconHeader = Nothing
    ''' <summary>
    ''' Stays open after parsing because BuildIcon seeks back into it to copy image bytes.
    ''' </summary>
    Private fIconStream As MemoryStream = Nothing

#End Region

#Region " Structure "

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure ICONINFO
        Public fIcon As Boolean        ' Specifies whether this structure defines an icon or a cursor. A value of TRUE specifies 
        Public xHotspot As Int32      ' Specifies the x-coordinate of a cursor's hot spot. If this structure defines an icon, th
        Public yHotspot As Int32      ' Specifies the y-coordinate of the cursor's hot spot. If this structure defines an icon, 
        Public hbmMask As IntPtr     ' (HBITMAP) Specifies the icon bitmask bitmap. If this structure defines a black and white
        Public hbmColor As IntPtr     ' (HBITMAP) Specifies the icon color bitmap. This member can be optional if this structure
    End Structure

#End Region

#Region " UnsafeMethods "

    <DllImport("user32.dll", SetLastError:=True)> _
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function GetIconInfo(ByVal hIcon As IntPtr, ByRef piconinfo As ICONINFO) As Boolean
    End Function

    <DllImport("gdi32.dll")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

#End Region


#Region " IDisposable Implementation "

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Take yourself off the Finalization queue 
        ' to prevent finalization code for this object
        ' from executing a second time.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Clearing fIconEntries means GetIcon cannot be used after disposal.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            ' Free other state (managed objects).
            Me.fIconEntries = Nothing
            Me.fIconHeader = Nothing
            If (Not (Me.fIconStream) Is Nothing) Then
                Me.fIconStream.Close()
                Me.fIconStream = Nothing
            End If
        End If
    End Sub

#End Region


#Region " BuildIcon - Builds an icon from icon entry data "

    Private Function BuildIcon(ByVal entry As IconEntry) As Drawing.Icon
        Dim iconStream As MemoryStream = New MemoryStream()
        Dim iconWriter As BinaryWriter = New BinaryWriter(iconStream)
        Dim iconType As Int16 = 1
        ' Image data follows the 6-byte header (three Int16) and one 16-byte entry (four bytes,
        ' two Int16, two Int32): 6 + 16 = 22.
        Dim iconOffset As Integer = 22

        iconWriter.Write(Me.fIconHeader.Reserved)
        iconWriter.Write(Me.fIconHeader.Type)

        ' This third header Int16 is the image count, which is 1 because the new icon holds only
        ' this entry.
        iconWriter.Write(iconType)

        iconWriter.Write(entry.Width)
        iconWriter.Write(entry.Height)
        iconWriter.Write(entry.ColorCount)
        iconWriter.Write(entry.Reserved)
        iconWriter.Write(entry.Planes)
        iconWriter.Write(entry.BitCount)
        iconWriter.Write(entry.BytesInRes)
        ' The entry's original ImageOffset is replaced by 22, since its bytes are placed directly
        ' after the single entry.
        iconWriter.Write(iconOffset)

        Dim iconData(entry.BytesInRes - 1) As Byte
        Me.fIconStream.Position = entry.ImageOffset
        Me.fIconStream.Read(iconData, 0, entry.BytesInRes)
        iconWriter.Write(iconData)
        iconWriter.Flush()

        iconStream.Position = 0
        Return New System.Drawing.Icon(iconStream, entry.Width, entry.Height)

    End Function

#End Region

#Region " Initialize - Reads the icon header and each of the entries from the data set into the object instance "

    Private Sub InitializeClass(ByVal iconData As System.IO.MemoryStream)

        '   Initialize our objects so they're ready to receive data
        Me.fIconStream = iconData
        ' IconHeader rewinds to position 0 and reads 6 bytes; each IconEntry then reads the next
        ' 16, so entries must be read in this order straight after the header.
        Me.fIconHeader = New IconHeader(Me.fIconStream)
        For i As Integer = 0 To Me.fIconHeader.Count - 1
            Me.fIconEntries.Add(New IconEntry(Me.fIconStream))
        Next i

    End Sub

#End Region

#Region " ReadFile - Reads the data for an ICO file into a memory stream "

    Private Function ReadFile(ByVal fileName As String) As MemoryStream

        Dim eventData As Byte() = Nothing
        Using source As IO.FileStream = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            ReDim eventData(CInt(source.Length - 1))
            source.Read(eventData, 0, CInt(source.Length))
        End Using

        Return New System.IO.MemoryStream(eventData)

    End Function

#End Region

#Region " IconEntry - Holds information for icons in a group "

    ''' <summary>
    ''' Mirrors one 16-byte ICO directory entry; the read order in the constructor must match the
    ''' file layout.
    ''' </summary>
    Public Class IconEntry

#Region " Public Properties "

        Public BitCount As Int16
        Public BytesInRes As Integer
        Public ColorCount As Byte
        Public Height As Byte
        Public ImageOffset As Integer
        Public Planes As Int16
        Public Reserved As Byte
        Public Width As Byte

#End Region

#Region " Constructors "

        Public Sub New(ByVal icoStream As MemoryStream)
            Dim reader As New BinaryReader(icoStream)

            Me.Width = reader.ReadByte()
            Me.Height = reader.ReadByte()
            Me.ColorCount = reader.ReadByte()
            Me.Reserved = reader.ReadByte()

            Me.Planes = reader.ReadInt16()
            Me.BitCount = reader.ReadInt16()
            Me.BytesInRes = reader.ReadInt32()
            Me.ImageOffset = reader.ReadInt32()
        End Sub

#End Region

    End Class

#End Region

#Region " GetIcon - Returns an icon that matches the size and color depth given "

    ''' <summary>
    ''' An entry matching width, height and colour depth wins at once. Failing that, the same-size
    ''' entry with the highest BitCount is used; with no size match the result is Nothing. Example:
    ''' entries 32x32 at 8 and 24 bits, request 32x32 at 32 bits, no exact match, so the 24-bit
    ''' entry is built.
    ''' </summary>
    Public Function GetIcon(ByVal size As Drawing.Size, ByVal colorDepth As Integer) As Drawing.Icon

        Dim retVal As Drawing.Icon = Nothing
        Dim bestMatch As IconEntry = Nothing
        For Each icon As IconEntry In Me.fIconEntries
            If ((icon.Width = size.Width) AndAlso (icon.Height = size.Height) AndAlso (icon.BitCount = colorDepth)) Then
                retVal = Me.BuildIcon(icon)
                Exit For
            ElseIf ((icon.Width = size.Width) AndAlso (icon.Height = size.Height)) Then
                If ((bestMatch Is Nothing) OrElse (icon.BitCount > bestMatch.BitCount)) Then
                    bestMatch = icon
                End If
            End If
        Next icon

        If ((retVal Is Nothing) AndAlso (Not (bestMatch) Is Nothing)) Then
            retVal = Me.BuildIcon(bestMatch)
        End If

        Return retVal
    End Function

#End Region

#Region " IconHeader - Holds information about the icon header "

    ''' <summary>
    ''' Mirrors the 6-byte ICO header: Reserved, Type and image Count, each a 16-bit value.
    ''' </summary>
    Private Class IconHeader

#Region " Public Properties "

        Public Count As Int16
        Public Reserved As Int16
        Public Type As Int16

#End Region

#Region " Constructors "

        Public Sub New(ByVal icoStream As MemoryStream)
            Dim reader As New BinaryReader(icoStream)
            icoStream.Position = 0
            Me.Reserved = reader.ReadInt16()
            Me.Type = reader.ReadInt16()
            Me.Count = reader.ReadInt16()
        End Sub

#End Region

    End Class

#End Region

End Class
End Namespace
