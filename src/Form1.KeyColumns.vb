' Lets the user pick matching key columns for tables A and B, preview the imported arrays, list
' unmatched rows and color table A's rows by comparison result. add_id_table records up to six
' column pairs, both as labels in GroupBox1 and as keys in two dictionaries. clear_id_table resets
' the labels, the dictionaries and the counter gr_row together, so these three must always change
' as one. Button11_Click fills Form16's pickers from each grid's chosen header row, while
' Button10_Click and Button12_Click read results that a comparison must have filled first. Option
' Compare Text makes the string tests on selection text ignore case.
Option Compare Text
Imports System.Windows.Forms.DataGridView
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Number of key column pairs added so far, 0 to 6; it numbers each pair label and sets the
    ''' label's vertical position.
    ''' </summary>
    Private gr_row As Byte
    ''' <summary>
    ''' Late-bound dictionaries keyed by the first character of the selected A or B column text.
    ''' Values are empty strings; only the keys matter, and they refuse a column that is already
    ''' used as a key column.
    ''' </summary>
    Private d_column_id_a = CreateObject("scripting.dictionary")
    Private d_column_id_b = CreateObject("scripting.dictionary")
    ''' <summary>
    ''' Header row of table B as a 1-based number, or 0 when the selection holds no number.
    ''' </summary>
    Private ir_table_b As Byte

    Private Sub ComboBox3_tabrow_b_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox3_tabrow_b.SelectedValueChanged
        ' The number after the selection's first character is the header row, 1 to 10. Text with
        ' no number there gives 0, and no row becomes bold.
        ir_table_b = Val(Mid(ComboBox3_tabrow_b.Text, 2))
        ' Only the first ten rows can be the header row, so at most ten rows are restyled. The
        ' chosen 1-based row becomes bold and the others regular.
        If DataGridView2.Rows.Count < 10 Then
            ' With fewer than ten rows the loop stops at the last row, so a header number beyond
            ' the row count makes no row bold.
            For i As Integer = 0 To DataGridView2.Rows.Count - 1
                If i = ir_table_b - 1 Then
                    DataGridView2.Rows(ir_table_b - 1).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)
                Else
                    DataGridView2.Rows(i).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Regular)
                End If
            Next
        Else
            For i As Integer = 0 To 9
                If i = ir_table_b - 1 Then
                    DataGridView2.Rows(ir_table_b - 1).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)
                Else
                    DataGridView2.Rows(i).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Regular)
                End If
            Next
        End If
    End Sub

    Private Sub ComboBox3_tabrow_a_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3_tabrow_a.SelectedIndexChanged

    End Sub

    Private Sub ComboBox3_tabrow_b_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3_tabrow_b.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Shows table A's 1-based two-dimensional array arr1 in a newly created preview window, with
    ''' one grid column per array column and one row per array row, and row headers numbered from 1.
    ''' Nothing is shown when arr1 is Nothing, and any other error is reported in a message box.
    ''' </summary>
    Private Sub Button10_daor_a_Click(sender As Object, e As EventArgs) Handles Button10_daor_a.Click
        Dim r2, c2 As Integer
        Dim rr As Long = 0
        Dim r As Long = 0
        Dim c As Integer = 0
        Dim preview_a As New Form12_yuantable_a

        Try
            If arr1 Is Nothing Then
                MsgBox("A表无导入无数据")
                Exit Sub
            End If
            With preview_a.DataGridView1
                .Columns.Clear()
                c2 = UBound(arr1, 2)
                For c = 1 To c2
                    If c < 27 Then
                        ' Columns 1 to 26 are named by adding 64 to the number, so 1 gives 65,
                        ' which is A, and 26 gives Z.
                        .Columns.Add(c, Chr(c + 64))
                        .Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    Else
                        ' Later columns get two letters: for 27, (26 \ 26) + 64 = 65 and (26 Mod
                        ' 26) + 65 = 65 give AA; 52 gives AZ and 53 gives BA.
                        .Columns.Add(c, Chr((c - 1) \ 26 + 64) & Chr((c - 1) Mod 26 + 65))
                        .Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If
                Next
                r2 = UBound(arr1, 1)
                For rr = 1 To r2
                    r = .Rows.Add
                    .Rows(r).HeaderCell.Value = rr.ToString
                    c2 = UBound(arr1, 2)
                    For c = 1 To c2
                        ' The array is 1-based in both dimensions while grid cells are 0-based,
                        ' hence c - 1.
                        .Rows(r).Cells(c - 1).Value = arr1(rr, c)
                    Next
                Next
            End With
            preview_a.Show()
            Exit Sub


        Catch ex As Exception
            MsgBox("出现错误,提示:" & ex.ToString)
        End Try
    End Sub

    Private Sub ComboBox_sheetname_a_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_sheetname_a.SelectedValueChanged

    End Sub

    ''' <summary>
    ''' Works like the A preview but for arr2, and writes into the form's default instance
    ''' Form12_ytb_b rather than a new window, so repeated clicks rebuild and reshow that one grid.
    ''' </summary>
    Private Sub Button11_daor_b_Click(sender As Object, e As EventArgs) Handles Button11_daor_b.Click
        Dim r2, c2 As Integer
        Dim rr As Long = 0
        Dim r As Long = 0
        Dim c As Integer = 0
        Try
            If arr2 Is Nothing Then
                MsgBox("B表无导入无数据")
                Exit Sub
            End If
            With Form12_ytb_b.DataGridView1
                ' Clearing the columns also drops the rows from an earlier preview before the grid
                ' is refilled.
                .Columns.Clear()
                c2 = UBound(arr2, 2)
                For c = 1 To c2
                    If c < 27 Then
                        .Columns.Add(c, Chr(c + 64))
                        .Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    Else
                        .Columns.Add(c, Chr((c - 1) \ 26 + 64) & Chr((c - 1) Mod 26 + 65))
                        .Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                Next
                r2 = UBound(arr2, 1)
                For rr = 1 To r2
                    r = .Rows.Add
                    .Rows(r).HeaderCell.Value = rr.ToString()
                    c2 = UBound(arr2, 2)
                    For c = 1 To c2
                        .Rows(r).Cells(c - 1).Value = arr2(rr, c)
                    Next
                Next
            End With
            Form12_ytb_b.Show()
        Catch ex As Exception

            MsgBox("出现错误,提示:" & ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Lists the rows left unmatched after a comparison: mrr_not_id_ar1 goes into Form15's first
    ''' grid and mrr_not_id_ar2 into its second, and the progress bar advances once per row. It
    ''' needs panduan to show that a comparison has run and both arr1 and arr2 to be filled. The
    ''' progress bar is reset to 0 on success and on error.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim dr As Long
        Dim i As Integer
        Dim r As Long
        Try
            If panduan = "未对比" Then
                MsgBox("请点击开始对比", , app_title)
                Exit Sub
            End If
            i = 0
            With Form15
                .DataGridView1.Columns.Clear()
                .DataGridView2.Columns.Clear()
            End With
            If arr1 Is Nothing Then
                MsgBox("请选择A表数据", , app_title)
                Exit Sub
            End If
            If arr2 Is Nothing Then
                MsgBox("请选择B表数据", , app_title)
                Exit Sub
            End If
            ' The maximum leaves room for the starting value 5 plus one step per row of each
            ' array. The second loop's value, the first array's upper bound plus 5 plus dr, stays
            ' in range while dr does not pass the second array's upper bound.
            ToolStripProgressBar1.Maximum = UBound(mrr_not_id_ar1, 1) + UBound(mrr_not_id_ar2, 1) + 7
            For i = 0 To UBound(mrr_not_id_ar1, 2)
                ' Column names are Chr(64 + i), so index 0 is named @ and indexes 1 to 26 are A to
                ' Z.
                Form15.DataGridView1.Columns.Add(Chr(64 + i), Chr(64 + i))
            Next
            For i = 0 To UBound(mrr_not_id_ar2, 2)
                Form15.DataGridView2.Columns.Add(Chr(64 + i), Chr(64 + i))
            Next

            ToolStripProgressBar1.Value = 5
            ' Only rows 0 to not_ar1_r are copied, not the whole array, so that value decides how
            ' many unmatched rows appear.
            For dr = 0 To not_ar1_r
                ToolStripProgressBar1.Value = dr + 5
                r = Form15.DataGridView1.Rows.Add
                Form15.DataGridView1.Rows(r).HeaderCell.Value = (r + 1).ToString
                For i = 0 To UBound(mrr_not_id_ar1, 2)
                    Form15.DataGridView1.Rows(r).Cells(i).Value = mrr_not_id_ar1(dr, i)
                Next
            Next
            With Form15.DataGridView1
                ' The row header width follows the last added row index so the numbers fit; for
                ' example, 250 rows leave r at 249, which gives 55. Only the first grid is
                ' resized.
                If r < 100 Then
                    .RowHeadersWidth = 50
                ElseIf r < 1000 Then
                    .RowHeadersWidth = 55
                ElseIf r < 10000 Then
                    .RowHeadersWidth = 70
                ElseIf r < 100000 Then
                    .RowHeadersWidth = 85
                Else
                    .RowHeadersWidth = 100
                End If
            End With

            ' This loop continues the progress count from where the first array's rows left it.
            For dr = 0 To not_ar2_r
                ToolStripProgressBar1.Value = UBound(mrr_not_id_ar1, 1) + 5 + dr
                r = Form15.DataGridView2.Rows.Add
                Form15.DataGridView2.Rows(r).HeaderCell.Value = (r + 1).ToString
                For i = 0 To UBound(mrr_not_id_ar2, 2)
                    Form15.DataGridView2.Rows(r).Cells(i).Value = mrr_not_id_ar2(dr, i)
                Next
            Next
            ToolStripProgressBar1.Value = 0
            Form15.Show()

        Catch ex As Exception
            ToolStripProgressBar1.Value = 0
            MsgBox("出错了，" & ex.ToString)
        End Try
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub 免责声明ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 免责声明ToolStripMenuItem.Click
        MessageBox.Show("                                              免 责 声 明" & vbCrLf &
                        "     因数据的多样性,系统环境的不确定性,使用者操作等诸多因素,所以本软件不承诺软件运行后的结果数据绝对精准,同时也不承诺对源数据不会产生影响,建议提前备份数据和多方法处理数据.软件运行的数据及运行产生的结果数据不能作为法律依据,我们不承担由软件引起的任何法律责任。")
    End Sub

    ''' <summary>
    ''' A new window is created on each click and kept above other windows.
    ''' </summary>
    Private Sub 升级版本ToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles 升级版本ToolStripMenuItem.Click
        Dim d_jqma As Form10jqma = New Form10jqma
        d_jqma.Show()
        d_jqma.TopMost = True
    End Sub

    ''' <summary>
    ''' form_arr(9) marks whether the duplicate-check window is already open. If it is, the open
    ''' instance is found by its form name and brought forward and the progress bar is reset;
    ''' otherwise the new instance is shown. The new instance is created in both cases but used only
    ''' in the second.
    ''' </summary>
    Private Sub 数据查重ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 数据查重ToolStripMenuItem.Click
        Dim d_cc As Form9chachong = New Form9chachong
        If form_arr(9) = True Then
            Application.OpenForms("Form9chachong").Activate()
            ToolStripProgressBar1.Value = 0
        Else
            d_cc.Show()
        End If

    End Sub

    Private Sub Form1_TabStopChanged(sender As Object, e As EventArgs) Handles Me.TabStopChanged

    End Sub

    Private Sub ComboBox_sheetname_b_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_sheetname_b.SelectedValueChanged

    End Sub

    Private Sub Button7_Click_1(sender As Object, e As EventArgs) Handles Button7.Click
        add_id_table()
    End Sub
    ''' <summary>
    ''' Adds one key column pair from ComboBox1 (table A) and ComboBox2 (table B) as a numbered
    ''' label in GroupBox1. It refuses a seventh pair, an empty selection, or a column already used
    ''' on either side. Only after all checks pass are the label, the counter and both dictionaries
    ''' updated.
    ''' </summary>
    Public Sub add_id_table()
        Try
            ' gr_row holds the number of pairs already added, so reaching 6 blocks the next one.
            If gr_row + 1 = 7 Then
                MsgBox("主列只能六组")
                Exit Sub
            End If
            If ComboBox1.Text = "" Then
                MsgBox("请选择表A主列")
                Exit Sub
            End If
            If ComboBox2.Text = "" Then
                MsgBox("请选择表B主列")
                Exit Sub
            End If
            ' The dictionary key is the first character of the selection text.
            If d_column_id_a.exists(Mid(ComboBox1.Text, 1, 1)) Then
                MsgBox("A表" & Mid(ComboBox1.Text, 1, 1) & "列已设置为主列，不能重复添加")
                Exit Sub
            End If
            If d_column_id_b.exists(Mid(ComboBox2.Text, 1, 1)) Then
                MsgBox("B表" & Mid(ComboBox2.Text, 1, 1) & "列已设置为主列，不能重复添加")
                Exit Sub
            End If
            Dim l As Control
            l = New Label
            Call row_cler()
            ' The counter goes up before the label is built because it sets the label's number and
            ' height: pair 1 sits at 30 and pair 6 at 180.
            gr_row = gr_row + 1
            With l
                .Text = "第" & gr_row & "主列：" & ComboBox1.Text & "-" & ComboBox2.Text
                .Top = gr_row * 30
                .Left = 5
                .Name = "第" & gr_row & "主列"
                .Width = GroupBox1.Width
                GroupBox1.Controls.Add(l)
                ' Recording both keys marks the columns as used, and the checks above rely on this
                ' in later calls.
                d_column_id_a(Mid(ComboBox1.Text, 1, 1)) = ""
                d_column_id_b(Mid(ComboBox2.Text, 1, 1)) = ""
            End With
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs row_cler and then clear_id_table, so key pairs can be entered again starting from the
    ''' first.
    ''' </summary>
    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click
        row_cler()
        clear_id_table()
        MessageBox.Show("主列已全部清除")

    End Sub

    Private Sub ComboBox_sheetname_b_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_sheetname_b.SelectionChangeCommitted

    End Sub

    ''' <summary>
    ''' Opens Form16 beside this form's key column controls and fills its two lists with every
    ''' column of each grid, each item showing the header plus the value in the chosen header row.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Try
            ' With no pair labels yet, a pair is first added from the current selections; if that
            ' is refused, a message is shown and this method still goes on.
            If GroupBox1.Controls.Count = 0 Then
                Call add_id_table()
            End If
            ' Both grids need at least one row, since each list item reads a cell from the header
            ' row.
            If DataGridView1.Rows.Count < 1 Then
                MessageBox.Show("A表无数据，请选择A表导入数据")
                Exit Sub
            End If
            If DataGridView2.Rows.Count < 1 Then
                MessageBox.Show("B表无数据，请选择B表导入数据")
                Exit Sub
            End If
            Dim i As Integer
            Form16.Show()
            Form16.Top = Button3.Top + 5
            Form16.Left = TextBox3.Left + TextBox3.Width
            With Form16
                .ComboBox1.Items.Clear()
                .ComboBox2.Items.Clear()
                For i = 0 To DataGridView1.Columns.Count - 1
                    ' Each item shows the column header plus that column's value in the chosen
                    ' header row. The row is the number from the selection minus 1.
                    .ComboBox1.Items.Add(DataGridView1.Columns(i).HeaderText & "(" & DataGridView1.Rows(Val(Mid(ComboBox3_tabrow_a.Text, 2)) - 1).Cells(i).Value & ")")
                Next
                ' If the header number comes out as 0, row -1 is requested, the grid throws, and
                ' the catch shows the exception.
                For i = 0 To DataGridView2.Columns.Count - 1
                    .ComboBox2.Items.Add(DataGridView2.Columns(i).HeaderText & "(" & DataGridView2.Rows(Val(Mid(ComboBox3_tabrow_b.Text, 2)) - 1).Cells(i).Value & ")")
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every control in GroupBox1, empties both key dictionaries and sets the counter back
    ''' to 0, so six pairs can be added again and Button11_Click sees no pairs.
    ''' </summary>
    Public Sub clear_id_table()
        GroupBox1.Controls.Clear()
        d_column_id_a.removeall()
        d_column_id_b.removeall()
        gr_row = 0
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Colors table A's grid rows from the comparison's result lists, which hold 1-based row
    ''' numbers: this_sht_r_a_x is green, this_sht_r_a_b red, this_sht_r_a_dy yellow and
    ''' this_sht_r_a_not_dy purple. The choice in ComboBox3 picks one list or all four.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try
            ' All four lists being empty is taken to mean no comparison has run yet.
            If this_sht_r_a_dy.Count = 0 And this_sht_r_a_b.Count = 0 And this_sht_r_a_x.Count = 0 And this_sht_r_a_not_dy.Count = 0 Then
                MsgBox("请先对比，再着色")
                Exit Sub
            End If
            Dim i As Long = 0
            With DataGridView1
                ' Every row is reset to white first, so colors from an earlier choice do not
                ' remain.
                For i = 0 To .Rows.Count - 1
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                Next
                ' A ComboBox3 text that matches none of the choices leaves all rows white.
                If ComboBox3.Text = "着色全部" Then
                    ' When all lists are applied, a row that is in more than one list keeps the
                    ' color of the last list applied, in the order green, red, yellow, purple.
                    For i = 0 To this_sht_r_a_x.Count - 1
                        ' The lists hold 1-based row numbers, so 1 is subtracted to get the grid
                        ' index.
                        .Rows(this_sht_r_a_x(i) - 1).DefaultCellStyle.BackColor = Color.Green
                    Next
                    For i = 0 To this_sht_r_a_b.Count - 1
                        .Rows(this_sht_r_a_b(i) - 1).DefaultCellStyle.BackColor = Color.Red
                    Next
                    For i = 0 To this_sht_r_a_dy.Count - 1
                        .Rows(this_sht_r_a_dy(i) - 1).DefaultCellStyle.BackColor = Color.Yellow
                    Next
                    For i = 0 To this_sht_r_a_not_dy.Count - 1
                        .Rows(this_sht_r_a_not_dy(i) - 1).DefaultCellStyle.BackColor = Color.Purple
                    Next
                ElseIf ComboBox3.Text = "着色相同" Then
                    For i = 0 To this_sht_r_a_x.Count - 1
                        .Rows(this_sht_r_a_x(i) - 1).DefaultCellStyle.BackColor = Color.Green
                    Next
                ElseIf ComboBox3.Text = "着色不同" Then
                    For i = 0 To this_sht_r_a_b.Count - 1
                        .Rows(this_sht_r_a_b(i) - 1).DefaultCellStyle.BackColor = Color.Red
                    Next
                ElseIf ComboBox3.Text = "着色A表有B表无" Then
                    For i = 0 To this_sht_r_a_dy.Count - 1
                        .Rows(this_sht_r_a_dy(i) - 1).DefaultCellStyle.BackColor = Color.Yellow
                    Next
                ElseIf ComboBox3.Text = "着色主列非唯一" Then
                    For i = 0 To this_sht_r_a_not_dy.Count - 1
                        .Rows(this_sht_r_a_not_dy(i) - 1).DefaultCellStyle.BackColor = Color.Purple
                    Next
                End If
            End With
        Catch ex As Exception
            MsgBox("程序报错，" & ex.ToString)

        End Try
    End Sub
End Class
