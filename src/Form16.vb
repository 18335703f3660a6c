' Builds, from two combo-box choices, the list of A-to-B column pairs kept in Form1.TextBox3 as
' text like A-B|C-D, and lets the form be closed. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Public Class Form16

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        Try

            If Me.ComboBox1.Text = "" Then
                MsgBox("请选择A表对比列")
                Exit Sub
            End If

            If Me.ComboBox2.Text = "" Then
                MsgBox("请选择B表对比列")
                Exit Sub
            End If

            With Form1.TextBox3

                '添加对比列 对比列暂定格式为 1-1|3-3|5-5 
                'A列A1-B1
                'C列C3-D3

                If .Text = "" Then
                    ' Only the first character of each combo-box text is kept, so a choice such as
                    ' C列 contributes just C.
                    .Text = Microsoft.VisualBasic.Left(Me.ComboBox1.Text, 1) + "-" + Microsoft.VisualBasic.Left(Me.ComboBox2.Text, 1)
                Else
                    ' A trailing separator is reused rather than doubled: adding C and D to A-B|
                    ' gives A-B|C-D, the same result as adding them to A-B.
                    If Microsoft.VisualBasic.Right(.Text, 1) = "|" Then
                        .Text = .Text + Microsoft.VisualBasic.Left(Me.ComboBox1.Text, 1) + "-" + Microsoft.VisualBasic.Left(Me.ComboBox2.Text, 1)
                    Else
                        .Text = .Text + "|" + Microsoft.VisualBasic.Left(Me.ComboBox1.Text, 1) + "-" + Microsoft.VisualBasic.Left(Me.ComboBox2.Text, 1)
                    End If
                End If
            End With

            ' Clearing both boxes means a fresh pick is needed before the next pair, since empty
            ' text is rejected above.
            Me.ComboBox1.Text = ""
            Me.ComboBox2.Text = ""
            MessageBox.Show("已添加")

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


End Class
