' Stand-in for the vbAccelerator icon-resource reader (not served here): reads the icon groups
' (RT_GROUP_ICON, type 14) and their images (RT_ICON, type 3) from a PE file's resource directory,
' with dnlib doing the PE parsing.
Imports System.Drawing
Imports System.IO
Imports dnlib.PE
Imports dnlib.W32Resources

Namespace vbAccelerator.Components.Win32

    ''' <summary>The icon groups of a PE file, in its resource directory's order.</summary>
    Public Class GroupIconResources
        Inherits List(Of GroupIconResource)

        Public Sub New(ByVal file As String)
            Using image As New PEImage(file)
                Dim groups As ResourceDirectory = Nothing
                If image.Win32Resources IsNot Nothing Then groups = image.Win32Resources.Find(New ResourceName(14))
                If groups Is Nothing Then Return
                For Each group As ResourceDirectory In groups.Directories
                    Add(New GroupIconResource(group.Name))
                Next
            End Using
        End Sub
    End Class

    Public Class GroupIconResource
        Public ReadOnly IdIsNumeric As Boolean
        Public ReadOnly Id As Integer
        Public ReadOnly Name As String

        Friend Sub New(ByVal resourceName As ResourceName)
            IdIsNumeric = resourceName.HasId
            Id = resourceName.Id
            Name = resourceName.ToString()
        End Sub
    End Class

    ''' <summary>One icon group's images; throws when the group or one of its images is not in the file.</summary>
    Public Class IconEx
        Implements IDisposable

        Public ReadOnly Items As New List(Of IconExImage)

        Public Sub New(ByVal file As String, ByVal id As Integer)
            Me.New(file, New ResourceName(id))
        End Sub

        Public Sub New(ByVal file As String, ByVal name As String)
            Me.New(file, New ResourceName(name))
        End Sub

        Private Sub New(ByVal file As String, ByVal group As ResourceName)
            Using image As New PEImage(file)
                Dim resources As Win32Resources = image.Win32Resources
                Dim entries As Byte() = ReadResource(resources, 14, group)
                ' GRPICONDIR: reserved, type, count; then 14-byte entries.
                Dim count As Integer = BitConverter.ToUInt16(entries, 4)
                For n As Integer = 0 To count - 1
                    Dim entry As Integer = 6 + n * 14
                    Dim data As Byte() = ReadResource(resources, 3, New ResourceName(BitConverter.ToUInt16(entries, entry + 12)))
                    ' An .ico stream of one image: header, one 16-byte entry ending in the data's offset, the data.
                    Dim ico As New MemoryStream()
                    ico.Write(New Byte() {0, 0, 1, 0, 1, 0}, 0, 6)
                    ico.Write(entries, entry, 8)
                    ico.Write(BitConverter.GetBytes(data.Length), 0, 4)
                    ico.Write(BitConverter.GetBytes(22), 0, 4)
                    ico.Write(data, 0, data.Length)
                    Items.Add(New IconExImage(If(entries(entry) = 0, 256, entries(entry)), If(entries(entry + 1) = 0, 256, entries(entry + 1)), _
                        CType(BitConverter.ToUInt16(entries, entry + 6), System.Windows.Forms.ColorDepth), ico.ToArray()))
                Next
            End Using
        End Sub

        Private Shared Function ReadResource(ByVal resources As Win32Resources, ByVal type As Integer, ByVal name As ResourceName) As Byte()
            Dim directory As ResourceDirectory = Nothing
            If resources IsNot Nothing Then directory = resources.Find(New ResourceName(type), name)
            If directory Is Nothing OrElse directory.Data.Count = 0 Then
                Throw New FileNotFoundException("Resource " & name.ToString() & " of type " & type & " is not in the file.")
            End If
            Return directory.Data(0).CreateReader().ToArray()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each item As IconExImage In Items
                If item.made IsNot Nothing Then item.made.Dispose()
            Next
        End Sub
    End Class

    Public Class IconExImage
        Public ReadOnly IconSize As Size
        Public ReadOnly ColorDepth As System.Windows.Forms.ColorDepth
        Private ReadOnly ico As Byte()
        Friend made As Icon

        Friend Sub New(ByVal width As Integer, ByVal height As Integer, ByVal colorDepth As System.Windows.Forms.ColorDepth, ByVal ico As Byte())
            IconSize = New Size(width, height)
            Me.ColorDepth = colorDepth
            Me.ico = ico
        End Sub

        ''' <summary>The image as an Icon, made when first asked for: Mono reads no PNG-compressed
        ''' image, and one in a group must not keep the group's other images from being listed.</summary>
        Public ReadOnly Property Icon As Icon
            Get
                If made Is Nothing Then made = New Icon(New MemoryStream(ico))
                Return made
            End Get
        End Property
    End Class
End Namespace
