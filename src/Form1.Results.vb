' Shows the stored comparison results in grids on Form5, Form6 and Form8, bolds one chosen row of
' DataGridView1, reloads a sheet when a sheet combo box changes, and exports six result arrays to
' a new Excel workbook. The result arrays (mrrar1, mrrar2, mrrx, mrrb and the two mrr_not_id
' arrays), their row limits and the panduan status text are shared state filled by the comparison
' run. Every display and export handler checks that state first and stops with a prompt if no
' comparison has been made. Option Compare Text makes each string comparison here, such as panduan
' = "未对比", rsr = fcf and FileName <> "", ignore case.
Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row number picked in ComboBox3_tabrow_a, as a Byte. Val gives a Double, so a number above
    ''' 255 or below 0 throws an overflow that the handler's Catch shows, and a fraction is rounded.
    ''' </summary>
    Dim ir_table_a As Byte

    ''' <summary>
    ''' Save dialog that Button9 uses to pick the path the exported workbook is saved to.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Fills Form5's grid with mrrar1: one lettered column for each column of the array and rows 0
    ''' to ar1_r. Then it sizes the row headers and shows the form without blocking.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim i_tmp As Long = 0  'i_tmp辅助循环赋值
            Dim ii_tmp As Short = 0
            Dim ipos_tmp As Long = 0   '行定位
            ' panduan still holding the not-compared text means the arrays below may be empty, so
            ' the handler resets the progress bar and leaves before touching Form5.
            If panduan = "未对比" Then
                MsgBox("请先点击开始对比")
                ToolStripProgressBar1.Value = 0
                Exit Sub
            End If

            ' Closing first means a Form5 already on screen is shut before its grid is rebuilt and
            ' shown again.
            Form5.Close()
            With Form5.DataGridView1    'Form5.DataGridView1 (.set)
                .Text = "A表有B表无"
                ' Rows are removed before columns, and both are rebuilt each time, because the
                ' array's width can differ between comparisons.
                .Rows.Clear()   'remove all row
                .Columns.Clear()    'remove all column
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all cells' alignment 
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all column headers' alignment
                ' UBound(mrrar1, 2) is the last column index, so a 3-column array gives indices 0
                ' to 2, named "1" to "3" with headers A to C.
                For ii_tmp = 0 To UBound(mrrar1, 2)
                    ' Headers are letters like Excel columns: index 0 gives A, index 25 gives Z
                    ' and index 26 gives AA.
                    .Columns.Add(CStr(ii_tmp + 1), If(ii_tmp < 26, Chr(ii_tmp + 65), Chr(ii_tmp \ 26 + 64) & Chr(ii_tmp Mod 26 + 65)))    'Add Columns
                    .Columns(ii_tmp).SortMode = DataGridViewColumnSortMode.NotSortable    'forbid sort
                Next
                For i_tmp = 0 To ar1_r 'a新赋值
                    ' Rows.Add returns the new row's index. After the loop, ipos_tmp holds the
                    ' last index, which sets the header width below.
                    ipos_tmp = .Rows.Add    'Add Row
                    .Rows(ipos_tmp).HeaderCell.Value = (i_tmp + 1).ToString()  'Headercell no.
                    For ii_tmp = 0 To UBound(mrrar1, 2)
                        ' The outer loop runs to ar1_r and not to the array bound, so ar1_r must
                        ' not be past UBound(mrrar1, 1), or the index error is caught and shown.
                        .Rows(ipos_tmp).Cells(ii_tmp).Value = mrrar1(i_tmp, ii_tmp) 'assign every cell
                    Next
                Next
                ' Width grows with the highest row index. For example, 1200 rows leave ipos_tmp at
                ' 1199, which falls in the second-to-last tier below 10000, giving 70.
                If ipos_tmp < 100 Then
                    .RowHeadersWidth = 50   'Headercell Width
                ElseIf ipos_tmp < 1000 Then
                    .RowHeadersWidth = 55
                ElseIf ipos_tmp < 10000 Then
                    .RowHeadersWidth = 70
                ElseIf ipos_tmp < 100000 Then
                    .RowHeadersWidth = 85
                Else
                    .RowHeadersWidth = 100
                End If
            End With    'Form5.DataGridView1 (.with)
            Form5.Show()
        Catch ex As Exception
            ' Any failure shows the full exception text. A grid that was half built stays as it is
            ' and its form is not shown.
            MsgBox("报错了" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Button5_Click, but it fills Form6's grid from mrrar2, with rows 0 to ar2_r.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            Dim i_tmp As Long = 0  'i_tmp辅助循环赋值
            Dim ii_tmp As Short = 0
            Dim ipos_tmp As Long = 0   '行定位
            If panduan = "未对比" Then
                MsgBox("请先点击开始对比")
                ToolStripProgressBar1.Value = 0
                Exit Sub
            End If

            Form6.Close()
            With Form6.DataGridView1    'Form6.DataGridView1 (.set)
                .Text = "B表有A表无"
                .Rows.Clear()   'remove all row
                .Columns.Clear()    'remove all column
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all cells' alignment 
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all column headers' alignment
                For ii_tmp = 0 To UBound(mrrar2, 2)
                    .Columns.Add(CStr(ii_tmp + 1), If(ii_tmp < 26, Chr(ii_tmp + 65), Chr(ii_tmp \ 26 + 64) & Chr(ii_tmp Mod 26 + 65)))    'Add Columns
                    .Columns(ii_tmp).SortMode = DataGridViewColumnSortMode.NotSortable    'forbid sort
                Next
                ' ar2_r bounds the rows here, so it must not go past UBound(mrrar2, 1).
                For i_tmp = 0 To ar2_r 'a新赋值
                    ipos_tmp = .Rows.Add    'Add Row
                    .Rows(ipos_tmp).HeaderCell.Value = (i_tmp + 1).ToString()  'Headercell no.
                    For ii_tmp = 0 To UBound(mrrar2, 2)
                        .Rows(ipos_tmp).Cells(ii_tmp).Value = mrrar2(i_tmp, ii_tmp) 'assign every cell
                    Next
                Next
                If ipos_tmp < 100 Then
                    .RowHeadersWidth = 50   'Headercell Width
                ElseIf ipos_tmp < 1000 Then
                    .RowHeadersWidth = 55
                ElseIf ipos_tmp < 10000 Then
                    .RowHeadersWidth = 70
                ElseIf ipos_tmp < 100000 Then
                    .RowHeadersWidth = 85
                Else
                    .RowHeadersWidth = 100
                End If
            End With    'Form6.DataGridView1 (.with)
            Form6.Show()
        Catch ex As Exception
            MsgBox("报错了" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Button5_Click, but it fills Form8's grid from mrrx, with rows 0 to x_r.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            Dim i_tmp As Long = 0  'i_tmp辅助循环赋值
            Dim ii_tmp As Short = 0
            Dim ipos_tmp As Long = 0  ''行更新

            If panduan = "未对比" Then
                MsgBox("请先点击开始对比")
                ToolStripProgressBar1.Value = 0
                Exit Sub
            End If

            Form8.Close()
            With Form8.DataGridView1    'Form8.DataGridView1 (.set)
                .Text = "两表对比相同的数据"
                .Rows.Clear()   'remove all row
                .Columns.Clear()    'remove all column
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all cells' alignment 
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'all column headers' alignment
                For ii_tmp = 0 To UBound(mrrx, 2)
                    .Columns.Add(CStr(ii_tmp + 1), If(ii_tmp < 26, Chr(ii_tmp + 65), Chr(ii_tmp \ 26 + 64) & Chr(ii_tmp Mod 26 + 65)))    'Add Columns
                    .Columns(ii_tmp).SortMode = DataGridViewColumnSortMode.NotSortable    'forbid sort
                Next
                ' x_r bounds the rows here, so it must not go past UBound(mrrx, 1).
                For i_tmp = 0 To x_r
                    ipos_tmp = .Rows.Add    'Add Row
                    .Rows(ipos_tmp).HeaderCell.Value = (i_tmp + 1).ToString()  'Headercell no.
                    For ii_tmp = 0 To UBound(mrrx, 2)
                        .Rows(ipos_tmp).Cells(ii_tmp).Value = mrrx(i_tmp, ii_tmp) 'assign every cell
                    Next
                Next
                If ipos_tmp < 100 Then
                    .RowHeadersWidth = 50   'Headercell Width
                ElseIf ipos_tmp < 1000 Then
                    .RowHeadersWidth = 55
                ElseIf ipos_tmp < 10000 Then
                    .RowHeadersWidth = 70
                ElseIf ipos_tmp < 100000 Then
                    .RowHeadersWidth = 85
                Else
                    .RowHeadersWidth = 100
                End If
            End With    'Form8.DataGridView1 (.with)
            Form8.Show()

        Catch ex As Exception
            MsgBox("报错了" & ex.ToString)
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' Makes the chosen row of DataGridView1 bold and sets the other checked rows back to regular,
    ''' so only one of the first ten rows is bold at a time.
    ''' </summary>
    Private Sub ComboBox3_tabrow_a_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3_tabrow_a.SelectedValueChanged
        Try

            Dim i As Integer
            ' The row number is read after the first character of the combo text, so rows 1 to 10
            ' can be chosen. Text with no number there gives 0, and no row becomes bold.
            ir_table_a = Val(Mid(ComboBox3_tabrow_a.Text, 2))

            ' With fewer than 10 rows, only the rows that exist are visited. Otherwise indices 0
            ' to 9 are visited and later rows keep their font. For example, with 25 rows and row 3
            ' chosen, index 2 becomes bold and indices 0, 1 and 3 to 9 become regular.
            If DataGridView1.Rows.Count < 10 Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    If i = ir_table_a - 1 Then
                        ' Inside this branch ir_table_a - 1 equals i, so the bold font goes on the
                        ' row being visited. Each pass creates a new Font object.
                        DataGridView1.Rows.Item(ir_table_a - 1).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)   '修改标题字体
                    Else
                        DataGridView1.Rows.Item(i).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Regular)   '修改标题字体
                    End If
                Next
            Else
                For i = 0 To 9
                    If i = ir_table_a - 1 Then
                        DataGridView1.Rows.Item(ir_table_a - 1).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)   '修改标题字体
                    Else
                        DataGridView1.Rows.Item(i).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Regular)   '修改标题字体
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox("出错了，" & ex.ToString)
        End Try
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    ''' <summary>
    ''' boor_table_a is cleared while du_ex_A runs, so a selection change raised inside du_ex_A sees
    ''' False and does not reload again. The flag is set back to True afterwards, so a call that
    ''' finds it False skips just that one reload.
    ''' </summary>
    Private Sub ComboBox_sheetname_a_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_sheetname_a.SelectedIndexChanged
        If boor_table_a = True Then
            boor_table_a = False
            ' shtf is set to True before du_ex_A runs.
            shtf = True
            du_ex_A()
        End If
        boor_table_a = True

    End Sub

    ''' <summary>
    ''' Same guard as the A sheet combo, using boor_table_b and du_ex_B. If du_ex_B throws, the
    ''' Catch shows the error and the line that sets the flag back to True is skipped.
    ''' </summary>
    Private Sub ComboBox_sheetname_b_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_sheetname_b.SelectedIndexChanged
        Try

            If boor_table_b = True Then
                boor_table_b = False
                shtf = True
                du_ex_B()
            End If
            boor_table_b = True

        Catch ex As Exception
            MsgBox("出错了," & ex.ToString)
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub 升级版本ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("123")
    End Sub

    ''' <summary>
    ''' Writes six result arrays into sheets 1 to 6 of a new workbook in a visible Excel window,
    ''' optionally as text, then offers to save it.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim text_format As Boolean = False


        ' Or evaluates all four tests. Any missing array means no comparison has run, so nothing
        ' is exported.
        If (mrrx Is Nothing) Or (mrrb Is Nothing) Or (mrrar1 Is Nothing) Or (mrrar2 Is Nothing) Then
            MessageBox.Show("请先点击开始对比")
            ToolStripProgressBar1.Value = 0
        Else
            ' When rsr matches fcf (compared ignoring case), the message shows rsr with both names
            ' and the export stops.
            If rsr = fcf Then 'rsr=fcf表示没有实现对比
                MsgBox(rsr & nametext & "," & nametext2)
                ToolStripProgressBar1.Value = 0
                Exit Sub
            End If


            ' 导出
            If MsgBox("是否将导出Excel格式设置为文本，如有长数字需显示建议设为文本", vbYesNo) = vbYes Then
                text_format = True
            End If

            ' Each UBound is a row count minus one, so the +6 makes the maximum equal the total
            ' rows of the six arrays. For example, six 10-row arrays give 9*6+6 = 60. The running
            ' values set below add up the UBounds only, reaching 54, and the bar is then reset.
            ToolStripProgressBar1.Maximum = UBound(mrrx, 1) + UBound(mrrb, 1) + UBound(mrrar1, 1) + UBound(mrrar2, 1) + UBound(mrr_not_id_ar2, 1) + UBound(mrr_not_id_ar1, 1) + 6
            ToolStripProgressBar1.Minimum = 0

            appworkbook = appexcel.Workbooks.Add    '添加工作簿
            ' Five sheets are added to the new workbook's default sheets. The writes below address
            ' sheets 1 to 6, so this relies on the new workbook starting with at least one sheet.
            appworkbook.worksheets.add(Count:=5)   '添加5个工作表
            appexcel.Visible = True 'Excel对象可见

            Appsheet = appworkbook.worksheets(1)    '选择第一个工作表
            Appsheet.name = "两表不同"  '工作表名称
            If text_format = True Then
                ' The text format is applied before the values are written, so Excel stores long
                ' digit strings as text instead of turning them into numbers that keep only 15
                ' significant digits.
                Appsheet.Range("a1").Resize(UBound(mrrb, 1) + 1, UBound(mrrb, 2) + 1).NumberFormatLocal = "@"
            End If
            ' The range has as many rows and columns as the array, with +1 because the bounds are
            ' 0-based. For example, mrrb sized (0 To 99, 0 To 4) fills A1:E100 in one assignment.
            Appsheet.Range("a1").Resize(UBound(mrrb, 1) + 1, UBound(mrrb, 2) + 1) = mrrb
            ToolStripProgressBar1.Value = UBound(mrrb, 1)

            Appsheet = appworkbook.worksheets(2)
            Appsheet.name = "两表相同"
            If text_format = True Then
                Appsheet.Range("a1").Resize(UBound(mrrx, 1) + 1, UBound(mrrx, 2) + 1).NumberFormatLocal = "@"
            End If
            Appsheet.Range("a1").Resize(UBound(mrrx, 1) + 1, UBound(mrrx, 2) + 1) = mrrx
            ToolStripProgressBar1.Value = UBound(mrrb, 1) + UBound(mrrx, 1)

            Appsheet = appworkbook.worksheets(3)
            Appsheet.name = "A表有B表无"
            If text_format = True Then
                Appsheet.Range("a1").Resize(UBound(mrrar1, 1) + 1, UBound(mrrar1, 2) + 1).NumberFormatLocal = "@"
            End If
            Appsheet.Range("a1").Resize(UBound(mrrar1, 1) + 1, UBound(mrrar1, 2) + 1) = mrrar1
            ToolStripProgressBar1.Value = UBound(mrrb, 1) + UBound(mrrx, 1) + UBound(mrrar1, 1)

            Appsheet = appworkbook.worksheets(4)
            Appsheet.name = "B表有A表无"
            If text_format = True Then
                Appsheet.Range("a1").Resize(UBound(mrrar2, 1) + 1, UBound(mrrar2, 2) + 1).NumberFormatLocal = "@"
            End If
            Appsheet.Range("a1").Resize(UBound(mrrar2, 1) + 1, UBound(mrrar2, 2) + 1) = mrrar2
            ToolStripProgressBar1.Value = UBound(mrrb, 1) + UBound(mrrx, 1) + UBound(mrrar1, 1) + UBound(mrrar2, 1)

            Appsheet = appworkbook.worksheets(5)
            Appsheet.name = "A表主列非一性"
            If text_format = True Then
                Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar1, 1) + 1, UBound(mrr_not_id_ar1, 2) + 1).NumberFormatLocal = "@"
            End If
            Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar1, 1) + 1, UBound(mrr_not_id_ar1, 2) + 1) = mrr_not_id_ar1
            ToolStripProgressBar1.Value = UBound(mrrb, 1) + UBound(mrrx, 1) + UBound(mrrar1, 1) + UBound(mrrar2, 1) + UBound(mrr_not_id_ar1, 1)

            Appsheet = appworkbook.worksheets(6)
            Appsheet.name = "B表主列非一性"
            If text_format = True Then
                Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar2, 1) + 1, UBound(mrr_not_id_ar2, 2) + 1).NumberFormatLocal = "@"
            End If
            Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar2, 1) + 1, UBound(mrr_not_id_ar2, 2) + 1) = mrr_not_id_ar2
            ToolStripProgressBar1.Value = UBound(mrrb, 1) + UBound(mrrx, 1) + UBound(mrrar1, 1) + UBound(mrrar2, 1) + UBound(mrr_not_id_ar1, 1) + UBound(mrr_not_id_ar2, 1)
            ToolStripProgressBar1.Value = 0
            ' One filter entry covers all three extensions.
            SaveFileDialog1.Filter = "EXCEL文件(*.xlsx,*.xls,*.csv)|*.xlsx;*.xls;*.csv"

            SaveFileDialog1.Title = "保存文件"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            ' FileName is emptied before the dialog, so when it is cancelled, FileName is empty and
            ' the workbook stays open in the visible Excel window.
            If SaveFileDialog1.FileName <> "" Then
                ' The workbook is closed and Excel quits only after a file name was chosen and the
                ' save succeeded.
                appworkbook.SaveAs(SaveFileDialog1.FileName)
                appworkbook.Close
                appexcel.Quit
            End If
            ' This message appears whether or not the file was saved.
            MsgBox("导出成功")
        End If


    End Sub

End Class
