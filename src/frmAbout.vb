''' <summary>
''' Opens a web page in the default browser when its link label is clicked.
''' </summary>
Public Class frmAbout

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.setupvendor.example")
    End Sub
End Class
