' Paints rows of the second grid by comparison category, and turns the row colours of either grid
' into colour labels for export. Button15 reads four lists of 1-based row numbers, filled by the
' comparison, and the choice in ComboBox4. It clears every row to white, then paints the chosen
' categories. Button13 and Button14 read each row's colour from the first or second grid into
' arrcolor and set dao_name_string before calling daochu_excel.
Option Compare Text
Imports MySql.Data.MySqlClient
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its text picks which category Button15 paints; text matching none of the four options leaves
    ''' every row white.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try
            ' All four lists empty means no comparison has run, so nothing is painted.
            If this_sht_r_b_dy.Count = 0 And this_sht_r_b_b.Count = 0 And this_sht_r_b_x.Count = 0 And this_sht_r_b_not_dy.Count = 0 Then
                MsgBox("请先对比，再着色")
                Exit Sub
            End If

            Dim ii As Long = 0
            With DataGridView2
                ' Resetting to white first removes colours from an earlier run, since a narrower
                ' selection repaints only some rows.
                For ii = 0 To .Rows.Count - 1
                    .Rows(ii).DefaultCellStyle.BackColor = Color.White
                Next
                If ComboBox4.Text = "着色全部" Then
                    ' Later loops overwrite earlier ones, so a row listed both as matching and as
                    ' having a non-unique key ends up purple.
                    For ii = 0 To this_sht_r_b_x.Count - 1
                        ' The lists hold 1-based row numbers; subtracting 1 gives the grid's 0-based
                        ' index, e.g. a stored 3 paints Rows(2).
                        .Rows(this_sht_r_b_x(ii) - 1).DefaultCellStyle.BackColor = Color.Green
                    Next
                    For ii = 0 To this_sht_r_b_b.Count - 1
                        .Rows(this_sht_r_b_b(ii) - 1).DefaultCellStyle.BackColor = Color.Red
                    Next
                    For ii = 0 To this_sht_r_b_dy.Count - 1
                        .Rows(this_sht_r_b_dy(ii) - 1).DefaultCellStyle.BackColor = Color.Yellow
                    Next
                    For ii = 0 To this_sht_r_b_not_dy.Count - 1
                        .Rows(this_sht_r_b_not_dy(ii) - 1).DefaultCellStyle.BackColor = Color.Purple
                    Next
                ElseIf ComboBox4.Text = "着色相同" Then
                    For ii = 0 To this_sht_r_b_x.Count - 1
                        .Rows(this_sht_r_b_x(ii) - 1).DefaultCellStyle.BackColor = Color.Green
                    Next
                ElseIf ComboBox4.Text = "着色不同" Then
                    For ii = 0 To this_sht_r_b_b.Count - 1
                        .Rows(this_sht_r_b_b(ii) - 1).DefaultCellStyle.BackColor = Color.Red
                    Next
                ElseIf ComboBox4.Text = "着色B表有A表无" Then
                    For ii = 0 To this_sht_r_b_dy.Count - 1
                        .Rows(this_sht_r_b_dy(ii) - 1).DefaultCellStyle.BackColor = Color.Yellow
                    Next
                ElseIf ComboBox4.Text = "着色主列非唯一" Then
                    For ii = 0 To this_sht_r_b_not_dy.Count - 1
                        .Rows(this_sht_r_b_not_dy(ii) - 1).DefaultCellStyle.BackColor = Color.Purple
                    Next
                End If
            End With
        Catch ex As Exception
            ' A stored row number past the grid's last row raises an out-of-range error that ends
            ' up here as a message.
            MsgBox("程序报错，" & ex.ToString)
        End Try
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim kk As Long = 0

        dao_name_string = "原表A"
        arrcolor = Nothing
        ' Row kk's label goes into slot kk+1, so slot 0 stays empty, and rows in any other colour
        ' leave their slot empty too. The loop is bounded by arr1, so the first grid must hold at
        ' least UBound(arr1)+1 rows.
        ReDim arrcolor(UBound(arr1))
        With DataGridView1
            For kk = 0 To UBound(arr1)
                If .Rows(kk).DefaultCellStyle.BackColor = Color.Yellow Then
                    arrcolor(kk + 1) = "黄色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Green Then
                    arrcolor(kk + 1) = "绿色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Red Then
                    arrcolor(kk + 1) = "红色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Purple Then
                    arrcolor(kk + 1) = "紫色"
                End If
            Next
        End With
        ' Runs last, after dao_name_string and arrcolor have been set for this grid.
        daochu_excel()
    End Sub
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim kk As Long = 0
        dao_name_string = "原表B"
        arrcolor = Nothing
        ' Same mapping as for the first grid, but bounded by arr2 and read from the second grid.
        ReDim arrcolor(UBound(arr2))
        With DataGridView2
            For kk = 0 To UBound(arr2)
                If .Rows(kk).DefaultCellStyle.BackColor = Color.Yellow Then
                    arrcolor(kk + 1) = "黄色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Green Then
                    arrcolor(kk + 1) = "绿色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Red Then
                    arrcolor(kk + 1) = "红色"
                ElseIf .Rows(kk).DefaultCellStyle.BackColor = Color.Purple Then
                    arrcolor(kk + 1) = "紫色"
                End If
            Next
        End With
        daochu_excel()
    End Sub
End Class
