Imports System.IO
Imports dnlib.W32Resources

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Assembly-level parallelization is off, so these tests never overlap AboutTests, which changes
''' PATH for the whole process.
''' </summary>
Public Class IconBrowserTests

    ''' <summary>
    ''' Every picture is one solid colour, so the centre pixel's ARGB value shows which image was
    ''' used; the cast throws if the image is not a Bitmap.
    ''' </summary>
    Private Shared Function Centre(ByVal image As Image) As Integer
        Return CType(image, Bitmap).GetPixel(image.Width \ 2, image.Height \ 2).ToArgb()
    End Function

    <Fact>
    Public Sub ListsEveryGroupAndHandsBackTheChosenNumericOne()
        ' Two numeric groups and one named group, three images each, with sizes and bit counts
        ' chosen to exercise each branch of the size choice.
        Dim iconFile As String = IconFiles.Write(New Dictionary(Of ResourceName, IconFiles.Picture()) From {
            {New ResourceName(7), {New IconFiles.Picture(16, 32, Color.Red), New IconFiles.Picture(32, 4, Color.Lime), New IconFiles.Picture(48, 8, Color.Blue)}},
            {New ResourceName(9), {New IconFiles.Picture(64, 32, Color.Magenta), New IconFiles.Picture(48, 32, Color.Blue), New IconFiles.Picture(16, 8, Color.Yellow)}},
            {New ResourceName("MAIN"), {New IconFiles.Picture(32, 8, Color.Navy), New IconFiles.Picture(32, 32, Color.Teal), New IconFiles.Picture(32, 4, Color.Olive)}}})
        Dim browser As New IconBrowser With {.IconFile = iconFile}
        browser.Show()

        Assert.Equal("3 Icons Found", browser.lblIconsFound.Text)
        ' The groups are written as 7, 9, MAIN but listed MAIN, 7, 9: a PE resource directory
        ' holds named entries before numeric IDs.
        Assert.Equal({"MAIN", "7", "9"}, browser.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        ' An exact 32x32 wins at any depth, the deepest among them; else the nearest size, the earlier on a tie.
        Assert.Equal(Color.Lime.ToArgb(), Centre(browser.ImageList1.Images("7")))
        Assert.Equal(Color.Blue.ToArgb(), Centre(browser.ImageList1.Images("9")))
        Assert.Equal(Color.Teal.ToArgb(), Centre(browser.ImageList1.Images("MAIN")))
        Assert.True(browser.ListView1.Items(0).Selected)

        ' Clearing first leaves one selected item; SelectedIconInt and SelectedIconImage follow
        ' the selection before any button is pressed.
        browser.ListView1.SelectedItems.Clear()
        browser.ListView1.Items(2).Selected = True
        Assert.Equal(9, browser.SelectedIconInt)
        Assert.Equal(Color.Blue.ToArgb(), Centre(browser.SelectedIconImage))
        ' A named group chosen after a numeric one hands back no number and its own image.
        browser.ListView1.SelectedItems.Clear()
        browser.ListView1.Items(0).Selected = True
        ' The OK button closes the form and sets DialogResult to OK.
        browser.UltraButton1.PerformClick()
        Assert.Equal(DialogResult.OK, browser.DialogResult)
        Assert.False(browser.Visible)
        ' Selecting MAIN after group 9 resets the number to 0 rather than keeping 9.
        Assert.Equal(0, browser.SelectedIconInt)
        Assert.Equal(Color.Teal.ToArgb(), Centre(browser.SelectedIconImage))

        ' A second form is shown, because the first one is already closed.
        Dim cancelled As New IconBrowser With {.IconFile = iconFile}
        cancelled.Show()
        cancelled.UltraButton2.PerformClick()
        Assert.Equal(DialogResult.Cancel, cancelled.DialogResult)
        File.Delete(iconFile)
    End Sub

    <Fact>
    Public Sub FindsNoIconsWithoutGroupsAndSkipsAGroupWithoutItsImage()
        ' With an empty dictionary the file still holds both resource type directories, but
        ' neither has any entries.
        Dim empty As String = IconFiles.Write(New Dictionary(Of ResourceName, IconFiles.Picture()))
        Dim browser As New IconBrowser With {.IconFile = empty}
        browser.Show()
        Assert.Equal("0 Icons Found", browser.lblIconsFound.Text)
        Assert.Equal(0, browser.SelectedIconInt)
        Assert.Null(browser.SelectedIconImage)

        ' The single image of group 2 is Color.Empty, so its image resource is left out of the
        ' file; the test expects the browser to drop that group and count only group 1.
        Dim broken As String = IconFiles.Write(New Dictionary(Of ResourceName, IconFiles.Picture()) From {
            {New ResourceName(1), {New IconFiles.Picture(32, 32, Color.Red)}},
            {New ResourceName(2), {New IconFiles.Picture(32, 32, Color.Empty)}}})
        Dim skipping As New IconBrowser With {.IconFile = broken}
        skipping.Show()
        Assert.Equal("1 Icons Found", skipping.lblIconsFound.Text)
        Assert.Equal({"1"}, skipping.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        File.Delete(empty)
        File.Delete(broken)
    End Sub
End Class
