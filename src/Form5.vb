' Exports under the label "A表有B表无" through daochu_excel, or only shows a message when rsr equals
' fcf. form_arr(5) stays true while this form is open.
Option Compare Text
Public Class Form5
    Dim tt As Short
    Dim ll As Short
    Dim ww As Short
    Dim hh As Short
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '全部数据全部导出
        If rsr = fcf Then
            MsgBox(rsr & nametext)
        Else
            dao_name_string = "A表有B表无"
            daochu_excel()
        End If
    End Sub

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        form_arr(5) = True
    End Sub

    Private Sub Form5_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub Form5_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        form_arr(5) = False

    End Sub
End Class
