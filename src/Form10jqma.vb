''' <summary>
''' Shows this machine's code, to be sent for an upgrade.
''' </summary>
Public Class Form10jqma

    Private Sub Form10jqma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = mqcstr
    End Sub
End Class
