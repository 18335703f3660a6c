' Resets the two comparison grids and exports comparison results to a new, visible Excel workbook
' through the shared Module2 Excel objects. daochu_excel reads result arrays and the Form3 and
' Form8 grids that are filled elsewhere. It chooses what to write from the first sheet's name,
' which it takes from dao_name_string, so that string must be set before the call. If the name
' matches no branch, only an empty sheet with borders is produced. arrcolor supplies per-row
' colour names for the original-table exports, and Option Compare Text makes the name comparisons
' case-insensitive.
Option Compare Text
Module Module6
    ''' <summary>
    ''' Entry i holds a colour name for Excel row i of the 原表A or 原表B export; index 0 is never read
    ''' here.
    ''' </summary>
    Public arrcolor()
    ''' <summary>
    ''' Selects the export branch by becoming the first sheet's name; the default value matches none
    ''' of the branches.
    ''' </summary>
    Public dao_name_string As Object = "未授权"
    ''' <summary>
    ''' Leaves grid 1 with ten blank rows and empties its combo box list and text; tba2 does the
    ''' same for grid 2.
    ''' </summary>
    Public Sub tba1()
        Form1.DataGridView1.Rows.Clear()
        Form1.DataGridView1.Rows.Add(10)
        Form1.ComboBox1.Items.Clear()
        Form1.ComboBox1.Text = ""
    End Sub
    Public Sub tba2()
        Form1.DataGridView2.Rows.Clear()
        Form1.DataGridView2.Rows.Add(10)
        Form1.ComboBox2.Items.Clear()
        Form1.ComboBox2.Text = ""
    End Sub
    Public Sub daochu_excel()
        Dim i As Long
        Dim j As Integer
        Dim text_format As Boolean
        Try
            ' Or evaluates all four checks, and any unset result array stops the export before
            ' Excel is touched.
            If mrrx Is Nothing Or mrrb Is Nothing Or mrrar1 Is Nothing Or mrrar2 Is Nothing Then
                MessageBox.Show("请先点击开始对比")
                Form1.ToolStripProgressBar1.Value = 0
                Exit Sub
            End If
            ' When rsr equals fcf, the message is built from rsr and both names and the export
            ' ends without creating anything in Excel.
            If rsr = fcf Then
                MsgBox(rsr + nametext + "," + nametext2)
                Form1.ToolStripProgressBar1.Value = 0
                Exit Sub
            End If
            ' Text format keeps Excel from turning long digit strings into rounded numbers.
            If MsgBox("是否将导出Excel格式设置为文本，如有长数字需显示建议设为文本", MsgBoxStyle.YesNo) = vbYes Then text_format = True
            Form1.ToolStripProgressBar1.Minimum = 0
            Module2.appworkbook = Module2.appexcel.Workbooks.Add
            ' Excel is shown before any data is written, so the user sees the workbook as it
            ' fills.
            Module2.appexcel.Visible = True
            Module2.Appsheet = Module2.appworkbook.worksheets(1)
            Module2.Appsheet.name = dao_name_string
            ' The name is read back from the sheet rather than taken from dao_name_string itself.
            If Module2.Appsheet.name = "两表不同" Then
                With Form3.DataGridView1
                    ' The bounds run to Rows.Count and Columns.Count, so the array is one row and
                    ' one column larger than the grid. With 3 rows and 2 columns it is 4 by 3, the
                    ' write covers A1:C4, and the last row and column stay empty.
                    Dim mrr(0 To .Rows.Count, 0 To .Columns.Count)
                    If text_format Then Module2.Appsheet.Range("a1").Resize(.Rows.Count + 1, .Columns.Count + 1).NumberFormatLocal = "@"
                    For i = 0 To .Rows.Count - 1
                        For j = 0 To .Columns.Count - 1
                            mrr(i, j) = .Rows(i).Cells(j).Value
                        Next
                    Next
                    ' The array is filled cell by cell in memory and then placed in a single
                    ' assignment, which needs far fewer Excel calls than writing each cell.
                    Module2.Appsheet.Range("a1").Resize(UBound(mrr) + 1, UBound(mrr, 2) + 1) = mrr
                    ' Grid indexes start at 0 and Excel cells at 1, hence i + 1 and j + 1 below.
                    For i = 0 To .Rows.Count - 1
                        For j = 0 To .Columns.Count - 1
                            ' Only a red cell fore colour is carried over, as Excel's colour number.
                            ' Other grid styles are not copied.
                            If .Rows(i).Cells(j).Style.ForeColor = Color.Red Then Module2.Appsheet.cells(i + 1, j + 1).font.color = ColorTranslator.ToOle(Color.Red)
                        Next
                    Next
                End With
            ElseIf Module2.Appsheet.name = "两表相同" Then
                With Form8.DataGridView1
                    Dim mrr(0 To .Rows.Count, 0 To .Columns.Count)
                    If text_format Then Module2.Appsheet.Range("a1").Resize(.Rows.Count + 1, .Columns.Count + 1).NumberFormatLocal = "@"
                    For i = 0 To .Rows.Count - 1
                        For j = 0 To .Columns.Count - 1
                            mrr(i, j) = .Rows(i).Cells(j).Value
                        Next
                    Next
                    Module2.Appsheet.Range("a1").Resize(UBound(mrr) + 1, UBound(mrr, 2) + 1) = mrr
                End With
            ElseIf Module2.Appsheet.name = "A表有B表无" Then
                ' Sizes of UBound + 1 fit an array whose bounds start at 0 in both dimensions.
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(mrrar1) + 1, UBound(mrrar1, 2) + 1).NumberFormatLocal = "@"
                Module2.Appsheet.Range("a1").Resize(UBound(mrrar1) + 1, UBound(mrrar1, 2) + 1) = mrrar1
            ElseIf Module2.Appsheet.name = "B表有A表无" Then
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(mrrar2) + 1, UBound(mrrar2, 2) + 1).NumberFormatLocal = "@"
                Module2.Appsheet.Range("a1").Resize(UBound(mrrar2) + 1, UBound(mrrar2, 2) + 1) = mrrar2
            ElseIf Module2.Appsheet.name = "原表A" Then
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(arr1) + 1, UBound(arr1, 2) + 1).NumberFormatLocal = "@"
                ' This write area is UBound by UBound, one row and one column smaller than the
                ' text-format area above, which fits an array starting at index 1.
                Module2.Appsheet.Range("a1").Resize(UBound(arr1), UBound(arr1, 2)) = arr1
                ' j holds the column count, so each coloured band spans exactly the written
                ' columns.
                j = UBound(arr1, 2)
                ' arrcolor(i) colours Excel row i; a name other than the four listed leaves that
                ' row unfilled.
                For i = 1 To UBound(arrcolor)
                    If arrcolor(i) = "红色" Then
                        ' Excel colours are R + G*256 + B*65536, as ColorTranslator.ToOle gives them.
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Red)
                    ElseIf arrcolor(i) = "黄色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Yellow)
                    ElseIf arrcolor(i) = "绿色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = 5287936
                    ElseIf arrcolor(i) = "紫色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Purple)
                    End If
                Next
            ElseIf Module2.Appsheet.name = "原表B" Then
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(arr2) + 1, UBound(arr2, 2) + 1).NumberFormatLocal = "@"
                Module2.Appsheet.Range("a1").Resize(UBound(arr2), UBound(arr2, 2)) = arr2
                j = UBound(arr2, 2)
                ' Same row colouring as the 原表A branch, but spanning arr2's column count.
                For i = 1 To UBound(arrcolor)
                    If arrcolor(i) = "红色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Red)
                    ElseIf arrcolor(i) = "黄色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Yellow)
                    ElseIf arrcolor(i) = "绿色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = 5287936
                    ElseIf arrcolor(i) = "紫色" Then
                        Module2.Appsheet.range("a" & i).resize(1, j).Interior.Color = ColorTranslator.ToOle(Color.Purple)
                    End If
                Next
            ElseIf Module2.Appsheet.name = "A表主列非一性" Then
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar1) + 1, UBound(mrr_not_id_ar1, 2) + 1).NumberFormatLocal = "@"
                Module2.Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar1), UBound(mrr_not_id_ar1, 2)) = mrr_not_id_ar1
                ' This changes the shared dao_name_string, which keeps this value after the export
                ' ends. The data then goes to the workbook's second sheet.
                dao_name_string = "B表主列非一性"
                Module2.Appsheet = Module2.appworkbook.worksheets(2)
                Module2.Appsheet.name = dao_name_string
                If text_format Then Module2.Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar2) + 1, UBound(mrr_not_id_ar2, 2) + 1).NumberFormatLocal = "@"
                Module2.Appsheet.Range("a1").Resize(UBound(mrr_not_id_ar2), UBound(mrr_not_id_ar2, 2)) = mrr_not_id_ar2
            End If
            ' Borders go only on the sheet Appsheet points to last, which in the non-unique branch
            ' is the second sheet.
            Module2.Appsheet.UsedRange.Borders.LineStyle = 1
            Form1.ToolStripProgressBar1.Value = 0
            Form1.SaveFileDialog1.Filter = "EXCEL文件(*.xlsx,*.xls,*.csv)|*.xlsx;*.xls;*.csv"
            Form1.SaveFileDialog1.Title = "保存文件"
            ' Clearing the name first means a cancelled dialog returns an empty name instead of
            ' one left from an earlier save.
            Form1.SaveFileDialog1.FileName = ""
            Form1.SaveFileDialog1.ShowDialog()
            ' Excel is closed only when a file name is present, which a cancelled dialog leaves
            ' empty. Otherwise the workbook stays open in the visible Excel window.
            If Form1.SaveFileDialog1.FileName <> "" Then
                Module2.appworkbook.SaveAs(Form1.SaveFileDialog1.FileName)
                Module2.appworkbook.Close()
                Module2.appexcel.Quit()
            End If
            ' The success message appears whether or not a file was saved.
            MsgBox("导出成功")
        Catch ex As Exception
            ' Any failure, including an Excel error, ends here with the full exception text, and
            ' Excel is left open.
            MsgBox("出错了，" & ex.ToString)
        End Try
    End Sub
End Module
