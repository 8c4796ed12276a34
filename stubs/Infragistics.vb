' Stand-in for the Infragistics Windows Forms label and button (not served here): plain Windows Forms
' controls, so that an UltraButton serves as AcceptButton and CancelButton, carries DialogResult and
' raises Click.
Namespace Infragistics.Win.Misc

    Public Class UltraLabel
        Inherits System.Windows.Forms.Label
    End Class

    Public Class UltraButton
        Inherits System.Windows.Forms.Button
    End Class
End Namespace
