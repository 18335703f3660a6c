' Button1 reports rsr with nametext when it matches fcf, otherwise exports under its own name.
Option Compare Text
Public Class Form6
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Letter case is ignored here because of Option Compare Text.
        If rsr = fcf Then
            MsgBox(rsr & nametext)
        Else
            dao_name_string = "B表有A表无"
            daochu_excel()
        End If
    End Sub
End Class
