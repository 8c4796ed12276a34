''' <summary>
''' Lists every icon group stored in the file named by IconFile and lets the user pick one. On load,
''' each group is opened by its numeric id or name, and its image closest to the large image list's
''' size is added under a key equal to that id or name. Each list item uses the same key as its text
''' and image key. Selecting an item fills SelectedIconInt and SelectedIconImage. The OK button
''' hides the form so the caller can read those fields.
''' </summary>
Public Class IconBrowser

    ''' <summary>
    ''' Must be set before the form loads, because Load reads the icon resources from this path.
    ''' </summary>
    Public IconFile As String = ""
    ''' <summary>
    ''' Stays 0 until an item is selected.
    ''' </summary>
    Public SelectedIconInt As Integer = 0
    Public SelectedIconImage As Image

    Private Sub IconBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Cursor.Current = Cursors.WaitCursor

        Dim icgLib As New vbAccelerator.Components.Win32.GroupIconResources(IconFile)

        Dim i As Integer = 0
        Dim GroupIcon As vbAccelerator.Components.Win32.IconEx = Nothing
        For Each Ico As vbAccelerator.Components.Win32.GroupIconResource In icgLib
            ' The previous group is done with (the image list holds its own copy), so its icons are released.
            If GroupIcon IsNot Nothing Then
                GroupIcon.Dispose()
                GroupIcon = Nothing
            End If
            Try
                If Ico.IdIsNumeric = True Then
                    GroupIcon = New vbAccelerator.Components.Win32.IconEx(IconFile, Ico.Id)
                    ' big holds the best size distance found so far; it starts above any realistic
                    ' distance so the first item always wins.
                    Dim big As Integer = &HFFFF
                    Dim bitdepth As ColorDepth = ColorDepth.Depth4Bit
                    Dim bigloc As Integer = -1
                    'find closest matching size
                    For n As Integer = 0 To GroupIcon.Items.Count - 1
                        ' The first exact size match is taken at any depth and sets big to 0, so no
                        ' other size can win later; among exact matches the deepest colour wins.
                        If GroupIcon.Items(n).IconSize = ListView1.LargeImageList.ImageSize Then
                            If big <> 0 OrElse GroupIcon.Items(n).ColorDepth > bitdepth Then
                                bitdepth = GroupIcon.Items(n).ColorDepth
                                bigloc = n
                            End If
                            big = 0
                        Else
                            ' With a 32x32 list size, a 16x16 item gives 16+16=32 and a 48x48 item
                            ' also gives 32; the strict less-than keeps the earlier one on a tie.
                            Dim diff As Integer = _
                            Math.Abs(GroupIcon.Items(n).IconSize.Width - ListView1.LargeImageList.ImageSize.Width) _
                            + Math.Abs(GroupIcon.Items(n).IconSize.Height - ListView1.LargeImageList.ImageSize.Height)
                            If diff < big Then
                                bigloc = n
                                big = diff
                            End If
                        End If
                    Next n
                    ' bigloc is still -1 only when no item was considered, such as an empty group;
                    ' Items(0) then throws, and the Catch skips the group without counting it.
                    If bigloc = -1 Then
                        bigloc = 0
                    End If
                    ' The key ties this image to the list item created next, which names it as its
                    ' image key.
                    ListView1.LargeImageList.Images.Add(Ico.Id.ToString(), GroupIcon.Items(bigloc).Icon)

                    Dim ListItem As New ListViewItem(Ico.Id.ToString, Ico.Id.ToString)
                    ListView1.Items.Add(ListItem)
                    i = i + 1
                Else
                    ' Same selection as the numeric branch, but the group is opened and keyed by
                    ' its resource name.
                    GroupIcon = New vbAccelerator.Components.Win32.IconEx(IconFile, Ico.Name)
                    Dim big As Integer = &HFFFF
                    Dim bitdepth As ColorDepth = ColorDepth.Depth4Bit
                    Dim bigloc As Integer = -1
                    'find closest matching size
                    For n As Integer = 0 To GroupIcon.Items.Count - 1
                        If GroupIcon.Items(n).IconSize = ListView1.LargeImageList.ImageSize Then
                            If big <> 0 OrElse GroupIcon.Items(n).ColorDepth > bitdepth Then
                                bitdepth = GroupIcon.Items(n).ColorDepth
                                bigloc = n
                            End If
                            big = 0
                        Else
                            Dim diff As Integer = _
                            Math.Abs(GroupIcon.Items(n).IconSize.Width - ListView1.LargeImageList.ImageSize.Width) _
                            + Math.Abs(GroupIcon.Items(n).IconSize.Height - ListView1.LargeImageList.ImageSize.Height)
                            If diff < big Then
                                bigloc = n
                                big = diff
                            End If
                        End If
                    Next n
                    If bigloc = -1 Then
                        bigloc = 0
                    End If
                    ListView1.LargeImageList.Images.Add(Ico.Name.ToString(), GroupIcon.Items(bigloc).Icon)

                    Dim ListItem As New ListViewItem(Ico.Name.ToString, Ico.Name.ToString)
                    ListView1.Items.Add(ListItem)
                    i = i + 1
                End If
            Catch ex As Exception
            End Try
        Next


        ' Selecting the first item raises SelectedIndexChanged, which enables OK and fills the
        ' selection fields; an empty list throws here and is ignored.
        Try
            ListView1.Items(0).Selected = True
        Catch ex As Exception
        End Try

        ' The loop disposes only the previous group, so the last one opened is released here.
        If GroupIcon IsNot Nothing Then
            GroupIcon.Dispose()
        End If

        ' i counts only groups added without an exception.
        lblIconsFound.Text = CStr(i) & " Icons Found"

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub UltraButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UltraButton1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Hiding rather than disposing keeps the instance alive for reading the selection fields.
        Me.Hide()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' The event also fires when a selection is cleared; SelectedItems(0) then throws
            ' below, and the previous values are kept.
            If ListView1.SelectedItems.Count > 0 Then
                UltraButton1.Enabled = True
            Else
                UltraButton1.Enabled = False
            End If
        Catch ex As Exception
        End Try

        Try
            ' A named icon has no number, so SelectedIconInt is 0 for it.
            Integer.TryParse(ListView1.SelectedItems.Item(0).Text, SelectedIconInt)
            SelectedIconImage = ImageList1.Images.Item(ListView1.SelectedItems(0).ImageKey)
        Catch ex As Exception
        End Try
    End Sub
End Class
