''' <summary>
''' Colours the rows of DataGridView1 from four shared collections of 1-based row numbers. It then
''' records each row's colour by name in arrcolor, shifted up by one index, and hands off to
''' daochu_excel for export under the name held in dao_name_string. The export reads the colours
''' back from the grid, so it reflects whatever colouring the rows have at that moment.
''' </summary>
Public Class Form12_ytb_b

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try
            Dim i As Integer

            With Me.DataGridView1

                '根据对比结果 着色

                For i = 0 To this_sht_r_b_x.Count - 1
                    ' Stored row numbers are 1-based, hence the minus one. The loops run in the
                    ' order x, b, dy, not_dy, so a row listed in several collections keeps the
                    ' last loop's colour: a row in both x and dy ends yellow.
                    .Rows(this_sht_r_b_x(i) - 1).DefaultCellStyle.BackColor = Color.Green 'x
                Next

                For i = 0 To this_sht_r_b_b.Count - 1
                    .Rows(this_sht_r_b_b(i) - 1).DefaultCellStyle.BackColor = Color.Red 'b
                Next

                For i = 0 To this_sht_r_b_dy.Count - 1
                    .Rows(this_sht_r_b_dy(i) - 1).DefaultCellStyle.BackColor = Color.Yellow 'dy
                Next

                For i = 0 To this_sht_r_b_not_dy.Count - 1
                    .Rows(this_sht_r_b_not_dy(i) - 1).DefaultCellStyle.BackColor = Color.Purple '仅着紫色
                Next


            End With

        Catch ex As Exception

            ' A row number beyond the grid raises here, leaving rows coloured by earlier loops as
            ' they are.
            MsgBox("出错了" + ex.ToString)

        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '导出Excel
        Dim i As Long = 0

        dao_name_string = "原表B"

        arrcolor = Nothing
        ' This gives one slot more than arr2, so grid row i maps to arrcolor(i + 1). Slot 0, and
        ' any row whose colour is none of the four, stays Nothing.
        ReDim arrcolor(UBound(arr2) + 1)

        With Me.DataGridView1

            For i = 0 To UBound(arr2)
                If .Rows(i).DefaultCellStyle.BackColor = Color.Yellow Then
                    arrcolor(i + 1) = "黄色"
                ElseIf .Rows(i).DefaultCellStyle.BackColor = Color.Green Then
                    arrcolor(i + 1) = "绿色"
                ElseIf .Rows(i).DefaultCellStyle.BackColor = Color.Red Then
                    arrcolor(i + 1) = "红色"
                ElseIf .Rows(i).DefaultCellStyle.BackColor = Color.Purple Then
                    arrcolor(i + 1) = "紫色"
                End If
            Next

        End With

        Call daochu_excel() '导出excel

    End Sub


End Class
