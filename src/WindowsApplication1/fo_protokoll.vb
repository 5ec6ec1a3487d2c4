' Shows the text of fo_haupt.protokoll in a rich text box when loaded, and closes on button click.
Namespace WindowsApplication1
Public Class fo_protokoll
    Private Sub bt_schliessen_Click(sender As System.Object, e As System.EventArgs) Handles bt_schliessen.Click
        Close()
    End Sub

    Private Sub fo_protokoll_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The text is read once, when the form loads.
        Me.rtb_protokoll.Text = fo_haupt.protokoll
    End Sub
End Class
End Namespace
