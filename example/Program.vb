' The library's start: does the calling program's part. With a PE file as argument it shows the Icon
' Browser on that file and prints what the caller reads back; with none it shows the About box.
Module Program

    Sub Main(ByVal args As String())
        If args.Length > 0 Then
            Dim browser As New QuickInstallMaker.IconBrowser
            browser.IconFile = args(0)
            Dim result As System.Windows.Forms.DialogResult = browser.ShowDialog()
            Console.WriteLine("DialogResult: " & result.ToString())
            Console.WriteLine("SelectedIconInt: " & browser.SelectedIconInt)
            If browser.SelectedIconImage IsNot Nothing Then
                Console.WriteLine("SelectedIconImage: " & browser.SelectedIconImage.Size.ToString())
            Else
                Console.WriteLine("SelectedIconImage: none")
            End If
        Else
            Dim about As New QuickInstallMaker.frmAbout
            about.ShowDialog()
        End If
    End Sub
End Module
