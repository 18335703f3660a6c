' Loads one worksheet of an Excel workbook into the shared array arr1 and mirrors it in
' DataGridView1 and the row and column choice lists. du_ex_A opens the workbook named in TextBox1,
' reads up to 26 columns of the used range, and closes Excel before any grid work. It then applies
' a row limit chosen by rsr, guesses the header row, and fills the grid, the up/down row lists and
' ComboBox1. The fields ic1 and boor_table_a pass results to the rest of the class, and shtf
' decides whether the sheet list is rebuilt. Option Compare Text makes string comparisons in this
' file ignore case.
Option Compare Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the second bound of arr1 after a load, so it holds the imported column count (at
    ''' most 26).
    ''' </summary>
    Dim ic1 As Int16 '记录工作表列数
    Dim ic2 As Int16
    ''' <summary>
    ''' Set True after a full load, and also when a load is refused for having too many rows.
    ''' </summary>
    Dim boor_table_a As Boolean '检查表A内容是否导入
    ''' <summary>
    ''' When True, the sheet list is kept and the sheet already named in ComboBox_sheetname_a is
    ''' read.
    ''' </summary>
    Dim shtf As Boolean

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3_tabrow_a As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_sheetname_a As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ComboBox3_up As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3_down As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Sub du_ex_A()
        Dim grid_row As Long = 0  '记录导入表B第一行，行数，用以确定导入表格范围
        Dim ic_row As Long = 0  '工作表遍历的行数
        Dim ic_col As Byte
        Dim row_intable_a As Byte '记录表格头所在的行数，默认取1
        row_intable_a = 1
        Dim iic As Integer = 0
        ' With no value in Module5.mqcstr, rsr becomes fcf, which selects the 30-row limit in the
        ' Select Case below.
        If Len(Module5.mqcstr) = 0 Then rsr = fcf
        If TextBox1.Text <> "" Then '执行导入表A中的数据
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = 100 '设置进度条
            ToolStripProgressBar1.Value = 30 '设置进度条
            appexcel.Workbooks.Open(TextBox1.Text) '打开表格
            appexcel.Visible = True
            ToolStripProgressBar1.Value = 60
            If shtf = False Then '指定是否组合框含有工作表名
                ComboBox_sheetname_a.Items.Clear() '取工作表名填充组合列表
                For Each wx As Object In appexcel.ActiveWorkbook.worksheets
                    ComboBox_sheetname_a.Items.Add(wx.Name)
                Next
                ComboBox_sheetname_a.Text = appexcel.ActiveWorkbook.ActiveSheet.name '设置当前表格为第一个工作表
            End If
            ' The sheet is looked up by the name in the combo text, so that text must match an
            ' existing sheet name.
            Appsheet = appexcel.ActiveWorkbook.worksheets(ComboBox_sheetname_a.Text) '设置当前表格为组合列表中选中的工作表
            ' The cap of 26 matches the column headers built later from Chr(64 + n), which run
            ' from A to Z.
            If Appsheet.UsedRange.columns.count > 26 Then '确定工作表列数
                ic_col = 26
            Else
                ic_col = Appsheet.UsedRange.columns.count   '将工作表列数赋给变量
            End If
            ' The block starts at A1 and spans the used row count by ic_col columns. Excel returns
            ' it as a one-based two-dimensional array.
            arr1 = Appsheet.cells(1, 1).resize(Appsheet.UsedRange.rows.count, ic_col).value '获取所需Excel表中的的数据写入到数组arrA中
            ' Excel is closed here, so from this point on the data exists only in arr1.
            appexcel.Workbooks.Close()
            appexcel.Quit()
            If arr1 Is Nothing Then  '对表数据为空的处理
                MsgBox("当前表格无数据，请选择其它表格")
                DataGridView1.Columns.Clear()
                ComboBox3_down.Items.Clear()
                ComboBox3_up.Items.Clear()
                Exit Sub
            Else
                DataGridView1.Rows.Clear()
                DataGridView1.Columns.Clear()
                Appsheet = Nothing
            End If
            If arr1 Is Nothing Then  '对导入的数据检查
                MsgBox("选择的表格无数据")
                ToolStripProgressBar1.Value = 0
                Exit Sub
            Else
                Select Case rsr '对导入的数据行数过大的警告处理
                    Case namecj
                        ' UBound(arr1) is the row count. Over the limit, arr1 is shrunk to a
                        ' single element so the large block is not kept.
                        If UBound(arr1) > 10000 Then
                            ReDim arr1(0, 0)
                            boor_table_a = True
                            MessageBox.Show(rsr + banb1 + "10000" + banb2)
                            ToolStripProgressBar1.Value = 0
                            Exit Sub
                        End If
                    Case namezj
                        If UBound(arr1) > 100000 Then
                            ReDim arr1(0, 0)
                            boor_table_a = True
                            MessageBox.Show(rsr + banb1 + "100000" + banb2)
                            ToolStripProgressBar1.Value = 0
                            Exit Sub
                        End If
                    Case fcf
                        If UBound(arr1) > 30 Then
                            ReDim arr1(0, 0)
                            boor_table_a = True
                            MessageBox.Show(rsr + banb1 + "30" + banb2)
                            ToolStripProgressBar1.Value = 0
                            Exit Sub
                        End If
                End Select
            End If
            ic1 = UBound(arr1, 2) '将数组列数赋给变量
            ComboBox1.Items.Clear()   '清空组合列表
            ToolStripProgressBar1.Value = 65
            ' With at least 11 rows, only the first 10 are searched for a header. Shorter sheets
            ' are searched in full.
            If UBound(arr1, 1) >= 11 Then
                Dim filled_cells As Integer = 0
                For ic_row = 1 To 10 '查找第几行内容最大时为表格头所在行
                    For iic = 1 To UBound(arr1, 2)
                        If Not arr1(ic_row, iic) Is Nothing Then
                            filled_cells += 1
                        End If
                    Next
                    ' A row is taken as the header when at least 80% of the columns, rounded down,
                    ' are filled. For example, 10 columns need 8 filled cells, and 3 columns need
                    ' Int(2.4) = 2. If no row qualifies, row 1 is kept.
                    If filled_cells >= Int(UBound(arr1, 2) * 0.8) Then
                        row_intable_a = ic_row
                        Exit For
                    End If
                    filled_cells = 0
                Next
            Else
                Dim filled_cells As Integer = 0
                For ic_row = 1 To UBound(arr1, 1)
                    For iic = 1 To UBound(arr1, 2)
                        If Not arr1(ic_row, iic) Is Nothing Then
                            filled_cells += 1
                        End If
                    Next
                    If filled_cells >= Int(UBound(arr1, 2) * 0.8) Then
                        row_intable_a = ic_row
                        Exit For
                    End If
                    filled_cells = 0
                Next
            End If
            ComboBox3_up.Items.Clear() '重置限制行数选择
            ComboBox3_down.Items.Clear() '重置限制行数选择
            ComboBox3_up.Items.Clear() '重置限制行数选择
            '使datagridview内容列与数组内容一致
            For iic = 1 To UBound(arr1, 2)
                DataGridView1.Columns.Add(Chr(64 + iic) + "列", Chr(64 + iic) + "列")
                ' Sorting is disabled so each grid row stays at the position that matches its
                ' row-header number.
                DataGridView1.Columns.Item(iic - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            '检查导入的数据行数，决定是否弹出询问是否显示全部内容
            If UBound(arr1, 1) < 100000 Then
                ToolStripProgressBar1.Maximum = UBound(arr1, 1) + 30
                For ic_row = 1 To UBound(arr1, 1) '将数组内容写到datagridview控件中
                    ' Progress is offset by 29 so it continues from the 30% already shown. For
                    ' example, 500 rows give a maximum of 530.
                    ToolStripProgressBar1.Value = ic_row + 29 '设置进度条
                    ComboBox3_up.Items.Add(ic_row)
                    ComboBox3_down.Items.Add(ic_row)
                    grid_row = DataGridView1.Rows.Add()
                    DataGridView1.Rows.Item(grid_row).HeaderCell.Value = ic_row.ToString  '设置标题
                    For iic = 1 To UBound(arr1, 2)
                        ' Grid cells are zero-based while arr1 is one-based, hence iic - 1.
                        DataGridView1.Rows.Item(grid_row).Cells(iic - 1).Value = arr1(ic_row, iic)
                    Next
                Next
            Else
                ToolStripProgressBar1.Maximum = UBound(arr1, 1) + UBound(arr1, 1) \ 2 '设置进度条
                ' A Yes answer ticks CheckBox1, and the branch below depends on the box, not on
                ' the answer itself.
                If MsgBox("表格达" & UBound(arr1, 1) & "行，是否只显示前100条数据？显示部分数据只是为了提高导入速度，并不影响数据全部导入软件", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    CheckBox1.Checked = True
                End If
                ' Both row lists still get every row number, even when only 100 rows are shown, so
                ' limits can point past the visible rows.
                For ic_row = 1 To UBound(arr1, 1)
                    ToolStripProgressBar1.Value = ic_row '设置进度条
                    ComboBox3_up.Items.Add(ic_row)
                    ComboBox3_down.Items.Add(ic_row)
                Next
                If CheckBox1.Checked = True Then '只显示前100条数据
                    ToolStripProgressBar1.Maximum = 130 '设置进度条
                    For ic_row = 1 To 100   '设置处理第100行
                        ToolStripProgressBar1.Value = ic_row + 29 '设置进度条
                        grid_row = DataGridView1.Rows.Add()
                        DataGridView1.Rows.Item(grid_row).HeaderCell.Value = ic_row.ToString  '设置标题
                        For iic = 1 To UBound(arr1, 2)
                            DataGridView1.Rows.Item(grid_row).Cells(iic - 1).Value = arr1(ic_row, iic)
                        Next
                    Next
                    grid_row = DataGridView1.Rows.Add()
                    ' This marker row has text only in its first cell and no row-header number. It
                    ' also becomes the last grid_row.
                    DataGridView1.Rows.Item(grid_row).Cells(0).Value = "往下略，数据已全部读入软件，只是下方不显示"
                Else
                    ToolStripProgressBar1.Maximum = UBound(arr1, 1) + 30 '设置进度条
                    For ic_row = 1 To UBound(arr1, 1)  '将数组内容写到datagridview控件中
                        ToolStripProgressBar1.Value = ic_row + 29 '设置进度条
                        grid_row = DataGridView1.Rows.Add()
                        DataGridView1.Rows.Item(grid_row).HeaderCell.Value = ic_row.ToString  '设置标题
                        For iic = 1 To UBound(arr1, 2)
                            DataGridView1.Rows.Item(grid_row).Cells(iic - 1).Value = arr1(ic_row, iic)
                        Next
                    Next
                End If
            End If
            ' The items are row numbers stored at index row - 1, so index row_intable_a selects
            ' the row just below the header. For example, header row 2 selects item 3. A header in
            ' the last row selects that row.
            ComboBox3_up.SelectedIndex = Math.Min(row_intable_a, UBound(arr1, 1) - 1) '设置上端行数
            ' The lower limit defaults to the last row.
            ComboBox3_down.SelectedIndex = UBound(arr1, 1) - 1  '设置下端行数
            ComboBox3_tabrow_a.SelectedIndex = row_intable_a - 1 '设置表格头所在行数选择
            ' The grid row index is the number after the first character of the header-row choice
            ' minus one, because grid rows start at zero.
            DataGridView1.Rows.Item(Val(Mid(ComboBox3_tabrow_a.Text, 2)) - 1).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)
            GroupBox1.Controls.Clear()
            ComboBox1.Items.Clear()
            clear_id_table() '将主键设置加入到组合列表中以备选择设置所有行的主键
            '统计需要的行数并将
            For iic = 1 To UBound(arr1, 2)
                ' Each entry pairs the column letter with that column's header-row cell. For
                ' example, column 2 with header "Qty" gives "B列(Qty)".
                ComboBox1.Items.Add(DataGridView1.Columns.Item(iic - 1).HeaderText + "(" & DataGridView1.Rows.Item(row_intable_a - 1).Cells(iic - 1).Value & ")")
            Next
            '表格行号宽度确定
            If grid_row < 100 Then
                DataGridView1.RowHeadersWidth = 50
            ElseIf grid_row < 1000 Then
                DataGridView1.RowHeadersWidth = 55
            ElseIf grid_row < 10000 Then
                DataGridView1.RowHeadersWidth = 70
            ElseIf grid_row < 100000 Then
                DataGridView1.RowHeadersWidth = 85
            Else
                DataGridView1.RowHeadersWidth = 100
            End If
            boor_table_a = True
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum '设置进度条
        End If
        ' Reached on every call, including an empty TextBox1, so the bar always ends at zero.
        ToolStripProgressBar1.Value = 0   '设置进度条
    End Sub
End Class
