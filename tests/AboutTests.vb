Imports System.IO
Imports System.Reflection

Public Class AboutTests

    <Fact>
    Public Sub VendorLinkOpensTheVendorSite()
        ' Mono hands the URL to no browser, but looks it up as a program on PATH first: the stand-in
        ' browser is a script at <dir>/http:/www.setupvendor.example that writes down how it was started.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The script sits at dir/http:/ followed by the link's host, so that a lookup of the
        ' link's target as a relative program name on PATH lands on it once dir is first on PATH.
        Dim browser As String = Path.Combine(dir, "http:", "www.setupvendor.example")
        Dim opened As String = Path.Combine(dir, "opened")
        Directory.CreateDirectory(Path.GetDirectoryName(browser))
        ' The script writes its own start path ($0) to a .part file and then renames it, so the
        ' polling loop below never reads a half-written marker.
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$0"" > '" & opened & ".part' && mv '" & opened & ".part' '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' PATH is process-wide; the Finally block puts the old value back even when the assertion
        ' fails.
        Environment.SetEnvironmentVariable("PATH", dir & Path.PathSeparator & oldPath)
        Try
            Dim about As New frmAbout
            about.Show()
            Dim link As LinkLabel = about.LinkLabel1
            ' OnLinkClicked is not public, so reflection calls it with the label's first link,
            ' raising LinkClicked as a user click would.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic) _
                .Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
            Dim waited As Integer = 0
            ' The script runs in another process, so the test polls every 100 ms for up to 10
            ' seconds; if the marker never appears, ReadAllText throws and the test fails.
            While Not File.Exists(opened) AndAlso waited < 10000
                Threading.Thread.Sleep(100)
                waited += 100
            End While
            ' The expected start path is dir joined to the full link text, double slash and all.
            Assert.Equal(dir & "/http://www.setupvendor.example", File.ReadAllText(opened).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
