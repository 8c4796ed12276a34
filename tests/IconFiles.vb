Imports System.IO
Imports dnlib.DotNet
Imports dnlib.IO
Imports dnlib.W32Resources

''' <summary>Writes a small PE file whose Win32 resources hold the given icon groups.</summary>
Module IconFiles

    ''' <summary>One image of a group: a solid colour at a square size and bit count (4, 8 or 32).
    ''' Color.Empty leaves its RT_ICON resource out of the file.</summary>
    Public Structure Picture
        ''' <summary>
        ''' Size is both the width and the height, and it is written as a byte in the group entry,
        ''' so CByte throws for values above 255.
        ''' </summary>
        Public Size, Bits As Integer
        Public Colour As Color
        Public Sub New(ByVal size As Integer, ByVal bits As Integer, ByVal colour As Color)
            Me.Size = size : Me.Bits = bits : Me.Colour = colour
        End Sub
    End Structure

    ''' <summary>
    ''' Image IDs come from one counter across all groups, so every image resource gets its own ID;
    ''' the caller deletes the returned temp file.
    ''' </summary>
    Public Function Write(ByVal groups As Dictionary(Of ResourceName, Picture())) As String
        Dim module1 As New ModuleDefUser("icons.dll") With {.Kind = ModuleKind.Dll}
        Dim resources As New Win32ResourcesUser()
        Dim icons As New ResourceDirectoryUser(New ResourceName(3))
        Dim groupIcons As New ResourceDirectoryUser(New ResourceName(14))
        Dim id As Integer = 1
        For Each group As KeyValuePair(Of ResourceName, Picture()) In groups
            Dim entries As New BinaryWriter(New MemoryStream())
            ' The group header is reserved 0, type 1, then the image count, which IconEx reads
            ' back from offset 4.
            For Each value As Short In {0S, 1S, CShort(group.Value.Length)}
                entries.Write(value)
            Next
            For Each image As Picture In group.Value
                Dim data As Byte() = Pixels(image)
                ' These are the first 8 bytes of each 14-byte group entry: width, height, colour
                ' count 0, reserved, planes 1 and a 16-bit bit count at offset 6. The 4-byte size
                ' and the 2-byte image ID at offset 12 follow.
                entries.Write(New Byte() {CByte(image.Size), CByte(image.Size), 0, 0, 1, 0, CByte(image.Bits), 0})
                entries.Write(data.Length)
                entries.Write(CShort(id))
                ' The ID still advances for an empty picture, so the group entry names an image
                ' resource that is not in the file.
                If Not image.Colour.IsEmpty Then icons.Directories.Add(Entry(New ResourceName(id), data))
                id += 1
            Next
            groupIcons.Directories.Add(Entry(group.Key, CType(entries.BaseStream, MemoryStream).ToArray()))
        Next
        ' Both type directories are added even when they are empty.
        resources.Root.Directories.Add(icons)
        resources.Root.Directories.Add(groupIcons)
        module1.Win32Resources = resources
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".dll")
        module1.Write(file)
        Return file
    End Function

    ''' <summary>
    ''' IconEx reads only the first data entry of the resource directory, so each directory holds
    ''' exactly one.
    ''' </summary>
    Private Function Entry(ByVal name As ResourceName, ByVal data As Byte()) As ResourceDirectory
        Dim directory As New ResourceDirectoryUser(name)
        directory.Data.Add(New ResourceData(New ResourceName(1033), ByteArrayDataReaderFactory.Create(data, Nothing), 0, CUInt(data.Length)))
        Return directory
    End Function

    ' The .ico image data: a BITMAPINFOHEADER with doubled height, a palette below 32 bits, the
    ' pixels (all of palette index 0 below 32 bits) and an all-opaque AND mask.
    Private Function Pixels(ByVal image As Picture) As Byte()
        Dim data As New BinaryWriter(New MemoryStream())
        ' The header is biSize 40, width, height doubled to cover the colour and mask halves,
        ' planes 1 in the low word with the bit count in the high word (8 bits gives &H80001), and
        ' zero for the rest.
        For Each value As Integer In {40, image.Size, image.Size * 2, 1 Or image.Bits << 16, 0, 0, 0, 0, 0, 0}
            data.Write(value)
        Next
        If image.Bits < 32 Then
            ' Every palette entry is the same RGB colour, so the all-zero pixel indices show it; 4
            ' bits gives 16 entries.
            For c As Integer = 1 To 1 << image.Bits
                data.Write(image.Colour.ToArgb() And &HFFFFFF)
            Next
            ' Each row is padded to 4 bytes; for a 32-pixel image at 4 bits that is (128+31)\32*4
            ' = 16 bytes per row, which makes 512 bytes.
            data.Write(New Byte(((image.Size * image.Bits + 31) \ 32) * 4 * image.Size - 1) {})
        Else
            For p As Integer = 1 To image.Size * image.Size
                data.Write(image.Colour.ToArgb())
            Next
        End If
        ' The mask uses 1 bit per pixel, padded per row; a 16-pixel image gives (16+31)\32*4 = 4
        ' bytes per row and 64 bytes in all, and zero bits mean opaque.
        data.Write(New Byte(((image.Size + 31) \ 32) * 4 * image.Size - 1) {})
        Return CType(data.BaseStream, MemoryStream).ToArray()
    End Function
End Module
