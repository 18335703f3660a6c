' Loads table B from an Excel file through the appexcel automation object into arr2 and
' DataGridView2, and hosts the handlers that pick the A and B files, set rsr when the form loads,
' and show the comparison result in Form3. An import button resets its table's state, stores the
' chosen path, sets panduan back to "未对比" and shtf to False, then calls the reader. du_ex_B copies
' the sheet into arr2 and then works only on that array to find the header row, fill the grid and
' the row pickers, and set boor_table_b. rsr must be set by Form1_Load before an import, because
' it picks the row limit. Button4bt_Click runs only after panduan has moved off the marker that
' imports and TextBox3 edits set. Option Compare Text makes every string comparison here ignore
' letter case, including the Select Case on rsr and on the daause value.
Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False when a B import starts, and set to True only when du_ex_B reaches the end of a
    ''' full load.
    ''' </summary>
    Dim boor_table_b As Boolean

    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox

    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Friend WithEvents ComboBox3_tabrow_b As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_sheetname_b As System.Windows.Forms.ComboBox

    Friend WithEvents ComboBox5_down As System.Windows.Forms.ComboBox

    Friend WithEvents ComboBox5_up As System.Windows.Forms.ComboBox

    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox


    'B表读取excel文件
    Public Sub du_ex_B()
        ' Index of the last grid row added. It picks the row-header width at the end.
        Dim grid_row As Long = 0
        Dim ic_row As Long = 0
        ' Byte is wide enough because the column count is capped at 26.
        Dim ic_col As Byte
        ' 1-based header row in arr2. It stays 1 when no row is full enough.
        Dim row_intable_b As Byte = 1

        ' With no mqcstr, rsr is forced to fcf, so the fcf row limit below applies.
        If Len(mqcstr) = 0 Then
            rsr = fcf
        End If

        ' With an empty path, only the progress reset at the end runs.
        If TextBox2.Text <> "" Then


            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = 100
            ToolStripProgressBar1.Value = 30

            ' The opened workbook becomes ActiveWorkbook, which the sheet lookups below depend on.
            appexcel.Workbooks.Open(TextBox2.Text)

            appexcel.Visible = True
            ToolStripProgressBar1.Value = 60

            ' The sheet list is rebuilt and set to the active sheet only when shtf is zero. The
            ' import buttons clear shtf first. Otherwise the sheet already named in
            ' ComboBox_sheetname_b is read.
            If shtf = 0 Then
                ComboBox_sheetname_b.Items.Clear()
                For Each xssheet In appexcel.ActiveWorkbook.worksheets
                    ComboBox_sheetname_b.Items.Add(xssheet.Name)
                Next
                ComboBox_sheetname_b.Text = appexcel.ActiveWorkbook.ActiveSheet.name

            End If

            Appsheet = appexcel.ActiveWorkbook.worksheets(ComboBox_sheetname_b.Text)


            ' The cap keeps the column names within A to Z, since they are built from Chr(64 +
            ' column).
            If Appsheet.UsedRange.columns.count > 26 Then
                ic_col = 26
            Else
                ic_col = Appsheet.UsedRange.columns.count

            End If


            ' The block starts at A1 and takes as many rows as the used range has. Range.Value of
            ' a multi-cell block returns a 1-based two-dimensional array, so every index below
            ' starts at 1.
            arr2 = Appsheet.cells(1, 1).resize(Appsheet.UsedRange.rows.count, ic_col).value


            ' Excel is closed and quit before any processing, so everything after this reads only
            ' arr2.
            appexcel.Workbooks.Close() '关闭Excel
            appexcel.Quit()

            ' For an empty sheet, the grid columns and both row pickers are cleared and
            ' boor_table_b stays False.
            If arr2 Is Nothing Then
                MsgBox("当前表格无数据，请选择其它表格")
                DataGridView2.Columns.Clear()
                ComboBox5_down.Items.Clear()
                ComboBox5_up.Items.Clear()
                Exit Sub
            End If


            DataGridView2.Rows.Clear()
            DataGridView2.Columns.Clear()
            Appsheet = Nothing

            If arr2 Is Nothing Then
                MsgBox("选择的表格无数据")
                ToolStripProgressBar1.Value = 0
                Exit Sub

            End If


            ' The row limit depends on rsr: 10000 for namecj, 100000 for namezj and 30 for fcf.
            ' Any other value, such as namegj, has no limit. Over the limit, arr2 is cut to a
            ' single cell and the import ends without setting boor_table_b.
            Select Case rsr
                Case namecj


                    If UBound(arr2, 1) > 10000 Then
                        ReDim arr2(0, 0)
                        boor_table_a = True
                        MessageBox.Show(rsr & banb1 & "10000" & banb2)

                        ToolStripProgressBar1.Value = 0
                        Exit Sub
                    End If
                Case namezj

                    If UBound(arr2, 1) > 100000 Then
                        ReDim arr2(0, 0)
                        boor_table_a = True
                        MessageBox.Show(rsr & banb1 & "100000" & banb2)
                        ToolStripProgressBar1.Value = 0
                        Exit Sub
                    End If

                Case fcf
                    If UBound(arr2, 1) > 30 Then
                        ReDim arr2(0, 0)
                        boor_table_a = True
                        MessageBox.Show(rsr & banb1 & "30" & banb2)
                        ToolStripProgressBar1.Value = 0
                        Exit Sub
                    End If
            End Select


            ' ic2 holds table B's column count. It is at most 26, so Int16 is enough.
            ic2 = UBound(arr2, 2)

            ToolStripProgressBar1.Value = 65

            ' Finds the header row by scanning the first 10 rows, or all rows when there are 10 or
            ' fewer. It takes the first row whose non-empty cells reach Int(columns * 0.8). For
            ' example, 12 columns needs 9 cells, since Int(9.6) is 9. If no row qualifies,
            ' row_intable_b keeps its default of 1.
            If UBound(arr2, 1) > 10 Then
                Dim iic = 0
                Dim filled_cells = 0
                For ic_row = 1 To 10
                    For iic = 1 To UBound(arr2, 2)

                        If arr2(ic_row, iic) Is Nothing Then

                        Else

                            filled_cells = filled_cells + 1

                        End If

                    Next

                    If filled_cells >= Int(UBound(arr2, 2) * 0.8) Then
                        row_intable_b = ic_row
                        Exit For
                    Else
                        ' The count restarts for each row, so cells are never added up across
                        ' rows.
                        filled_cells = 0
                    End If
                Next
            Else
                Dim iic = 0
                Dim filled_cells = 0
                For ic_row = 1 To UBound(arr2, 1)
                    For iic = 1 To UBound(arr2, 2)

                        If arr2(ic_row, iic) Is Nothing Then

                        Else

                            filled_cells = filled_cells + 1

                        End If

                    Next

                    If filled_cells >= Int(UBound(arr2, 2) * 0.8) Then
                        row_intable_b = ic_row
                        Exit For
                    Else
                        filled_cells = 0
                    End If
                Next
            End If

            ComboBox5_up.Items.Clear()
            ComboBox5_down.Items.Clear()
            ComboBox5_up.Items.Clear()


            ' Column names run from "A列" for column 1 to "Z列" for column 26. Sorting is turned off
            ' so grid row i-1 always holds arr2 row i.
            For iic = 1 To UBound(arr2, 2)
                DataGridView2.Columns.Add(Chr(64 + iic) & "列", Chr(64 + iic) & "列")
                DataGridView2.Columns(iic - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

            ' Below 100000 rows every row is shown. The bar maximum is n + 30 and each row sets
            ' the value to row + 29. With 50 rows the maximum is 80 and the bar goes from 30 to
            ' 79.
            If UBound(arr2, 1) < 100000 Then

                ToolStripProgressBar1.Maximum = UBound(arr2, 1) + 30

                For ic_row = 1 To UBound(arr2, 1)
                    ToolStripProgressBar1.Value = ic_row + 29

                    ComboBox5_up.Items.Add(ic_row)
                    ComboBox5_down.Items.Add(ic_row)
                    grid_row = DataGridView2.Rows.Add()

                    DataGridView2.Rows(grid_row).HeaderCell.Value = ic_row.ToString

                    For iic = 1 To UBound(arr2, 2)

                        DataGridView2.Rows(grid_row).Cells(iic - 1).Value = arr2(ic_row, iic)

                    Next
                Next

            Else

                ' The bar maximum leaves room for filling the pickers and then the grid. With
                ' 150000 rows it is 225000, and both later branches reset it.
                ToolStripProgressBar1.Maximum = UBound(arr2, 1) + UBound(arr2, 1) \ 2

                ' Answering Yes turns on preview mode. Answering No leaves CheckBox2 as it was, so
                ' an earlier preview choice still holds.
                If MsgBox("表格达" & UBound(arr2, 1) & "万行，是否只显示前100条数据？显示部分数据只是为了提高导入速度，并不影响数据全部导入软件", MsgBoxStyle.YesNo) = vbYes Then
                    CheckBox2.Checked = True
                End If

                ' Both pickers get every row number even when the grid shows only a preview, so
                ' ranges can still reach the last row.
                For ic_row = 1 To UBound(arr2, 1)
                    ToolStripProgressBar1.Value = ic_row


                    ComboBox5_up.Items.Add(ic_row)

                    ComboBox5_down.Items.Add(ic_row)

                Next

                If CheckBox2.Checked = True Then
                    ToolStripProgressBar1.Maximum = 130
                    ic_row = 1
                    ' A fixed 100 rows are copied. This branch is entered only with at least
                    ' 100000 rows, so the rows exist.
                    Do While ic_row <= 100

                        ToolStripProgressBar1.Value = ic_row + 29

                        grid_row = DataGridView2.Rows.Add()

                        DataGridView2.Rows(grid_row).HeaderCell.Value = ic_row.ToString

                        For iic = 1 To UBound(arr2, 2)

                            DataGridView2.Rows(grid_row).Cells(iic - 1).Value = arr2(ic_row, iic)

                        Next
                        ic_row = ic_row + 1
                    Loop
                    ' The note row has no header number and fills only column 0. Its index, 100,
                    ' ends up in grid_row.
                    grid_row = DataGridView2.Rows.Add()
                    DataGridView2.Rows(grid_row).Cells(0).Value = "往下略，数据已全部读入软件，只是下方不显示"
                Else

                    ToolStripProgressBar1.Maximum = UBound(arr2, 1) + 30

                    For ic_row = 1 To UBound(arr2, 1)
                        ToolStripProgressBar1.Value = ic_row + 29
                        grid_row = DataGridView2.Rows.Add()

                        DataGridView2.Rows(grid_row).HeaderCell.Value = ic_row.ToString

                        For iic = 1 To UBound(arr2, 2)

                            DataGridView2.Rows(grid_row).Cells(iic - 1).Value = arr2(ic_row, iic)

                        Next
                    Next
                End If
            End If


            ' Picker items are the row numbers 1 to n at indexes 0 to n-1. So index row_intable_b
            ' selects the row after the header, or the last row when the header is the last, and
            ' index n-1 selects the last row.
            ComboBox5_up.SelectedIndex = Math.Min(row_intable_b, UBound(arr2, 1) - 1)
            ' The lower picker defaults to the last data row, so together with the upper picker
            ' the default range covers everything below the header.
            ComboBox5_down.SelectedIndex = UBound(arr2, 1) - 1

            ComboBox3_tabrow_b.SelectedIndex = row_intable_b - 1

            ' The grid row to bold is the number after the picker text's first character, minus one.
            DataGridView2.Rows(Val(Mid(ComboBox3_tabrow_b.Text, 2)) - 1).DefaultCellStyle.Font = New System.Drawing.Font("宋体", 9, FontStyle.Bold)
            ' The earlier column choices are dropped before the column list is rebuilt, because
            ' the new table's columns may differ.
            Me.GroupBox1.Controls.Clear()
            ComboBox2.Items.Clear()
            clear_id_table()

            For iic = 1 To UBound(arr2, 2)
                ' Each entry is the column name followed by that column's header cell, such as
                ' "B列(Name)". The header row is at most row 10, so it exists in the grid even in
                ' preview mode.
                ComboBox2.Items.Add(DataGridView2.Columns(iic - 1).HeaderText & "(" & DataGridView2.Rows(row_intable_b - 1).Cells(iic - 1).Value & ")")
            Next

            ' grid_row is the index of the last grid row added. In preview mode it is 100, which
            ' gives width 55.
            If grid_row < 100 Then
                DataGridView2.RowHeadersWidth = 50
            ElseIf grid_row < 1000 Then
                DataGridView2.RowHeadersWidth = 55
            ElseIf grid_row < 10000 Then
                DataGridView2.RowHeadersWidth = 70
            ElseIf grid_row < 100000 Then
                DataGridView2.RowHeadersWidth = 85
            Else
                DataGridView2.RowHeadersWidth = 100
            End If

            ' The only place a B import is marked as complete.
            boor_table_b = True
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        End If
        ' Also runs when the path is empty, so the bar always ends at 0.
        ToolStripProgressBar1.Value = 0

    End Sub


    '导入A表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Handles table A the same way Button2_Click handles table B: it clears arr1, boor_table_a
        ' and the A grid before opening the dialog. A cancel clears the A fields and returns
        ' before du_ex_A runs.
        Try
            ComboBox1.Text = ""
            ComboBox1.Items.Clear()

            DataGridView1.Rows.Clear()
            arr1 = Nothing
            boor_table_a = False
            With OpenFileDialog1
                .Filter = "EXCEL文件(*.xlsx,*.xls,*.csv)|*.xlsx;*.xls;*.csv"
                If .ShowDialog() = DialogResult.OK Then
                    TextBox1.Text = .FileName
                    Label5.Text = "A表文件名：" & .SafeFileName
                Else
                    TextBox1.Text = ""
                    DataGridView1.Rows.Clear()
                    Label5.Text = "A表文件名："
                    ComboBox1.Items.Clear()
                    ComboBox1.Text = ""
                    Exit Sub
                End If
            End With

            ' Any new import makes earlier comparison results stale until a new comparison runs.
            panduan = "未对比"
            shtf = False
            row_cler()

            du_ex_A()
            MessageBox.Show("读取成功")

        Catch ex As Exception
            ' Any exception from the dialog or the Excel read is shown with its full text, and the
            ' success message is skipped.
            MsgBox("出现错误，提示：" & ex.ToString)
        End Try

    End Sub


    '导入B表
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The grid and arr2 are cleared before the dialog opens, so a cancelled import leaves
        ' table B empty.
        Try

            ComboBox2.Text = ""
            ComboBox2.Items.Clear()
            DataGridView2.Rows.Clear()
            arr2 = Nothing

            boor_table_b = False

            With OpenFileDialog1
                .Filter = "EXCEL文件(*.xlsx,*.xls,*.csv)|*.xlsx;*.xls;*.csv"
                If .ShowDialog() = DialogResult.OK Then
                    TextBox2.Text = .FileName
                    Label6.Text = "B表文件名：" & .SafeFileName
                Else
                    TextBox2.Text = ""
                    DataGridView2.Rows.Clear()
                    ComboBox2.Items.Clear()
                    ComboBox2.Text = ""
                    Label6.Text = "B表文件名："
                    Exit Sub
                End If
            End With

            panduan = "未对比"
            ' With shtf False, du_ex_B rebuilds the sheet list from the new workbook.
            shtf = False
            row_cler()


            du_ex_B()

            MsgBox("读取成功")
        Catch ex As Exception
            MsgBox("出现错误，提示：" & ex.ToString)
        End Try
    End Sub


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Form11 stays on screen while loading runs and is closed at the end. nfm is used only for
        ' its Label1 text.
        Dim newform11 As New Form11
        Dim nfm As New Form8

        newform11.Show()

        ma()

        ' tset and tsetuseinfor run only when mqcstr is non-empty.
        If Len(mqcstr) = 0 Then
        Else
            tset()
            tsetuseinfor()
        End If


        ' The lookup key falls back to "1" when mqcstr is empty.
        Dim ssr As Object = mqcstr
        If ssr = "" Then
            ssr = "1"
        End If

        ' A missing key gives rsr = fcf. When the key exists and dt <= daa(ssr), daause picks the
        ' level: "yi" gives namecj, "er" gives namezj and "san" gives namegj. Any other value
        ' leaves rsr and the title unchanged. When dt is past the stored value, a message is shown
        ' and rsr becomes fcf.
        If daa.ContainsKey(ssr) Then

            If dt <= daa(ssr) Then
                Dim tm = daause(ssr)

                Select Case tm

                    Case "yi"
                        rsr = namecj
                        ' The window title gets "_" and the chosen rsr, so the active level is
                        ' visible.
                        Text = Text & "_" & rsr
                    Case "er"
                        rsr = namezj
                        Text = Text & "_" & rsr
                    Case "san"
                        rsr = namegj
                        Text = Text & "_" & rsr

                End Select
            Else
                Text = Text & "_" & fcf

                MsgBox(nfm.Label1.Text)
                rsr = fcf
            End If
        Else
            rsr = fcf
            Text = Text & "_" & rsr
        End If

        newform11.Close()

        MyBase.Show()

    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        compare_tables()
    End Sub


    '对比
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

        ' Any edit to this text blocks Button4bt_Click until the comparison runs again.
        panduan = "未对比"

    End Sub

    ''' <summary>
    ''' Copies mrrb into Form3's grid, one grid row per mrrb row up to b_r. It then marks in red
    ''' each compared pair of cells whose texts differ.
    ''' </summary>
    Private Sub Button4bt_Click(sender As Object, e As EventArgs) Handles Button4bt.Click
        Try

            Dim i_tmp As Long = 0
            Dim ii_tmp As Int16 = 0
            Dim ipos_tmp As Long = 0

            ' Nothing is shown until a comparison has run after the last import or TextBox3 edit.
            If panduan = "未对比" Then
                MsgBox("请先点击开始对比")
                ToolStripProgressBar1.Value = 0
                Exit Sub
            End If
            Form3.Close()

            ' With no extra columns entered, only the key column is compared, so no diff grid is
            ' built.
            If TextBox3.Text = "" Then
                MsgBox("只对比主列，不同部分即为：A表有B表无和B表有A无的数据，请点击后面两个按钮查看")
            Else

                With Form3.DataGridView1
                    .Text = "两表对比不同的数据"
                    .Rows.Clear()
                    .Columns.Clear()

                    .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Column names go beyond Z. Index 26 gives "AA", 27 gives "AB" and 52 gives
                    ' "BA".
                    For ii_tmp = 0 To UBound(mrrb, 2)

                        ' Column names are letters from A, starting at Chr(65), and two letters
                        ' from AA after Z.
                        .Columns.Add(ii_tmp + 1, If(ii_tmp < 26, Chr(ii_tmp + 65), Chr(ii_tmp \ 26 + 64) & Chr(ii_tmp Mod 26 + 65)))

                        .Columns(ii_tmp).SortMode = DataGridViewColumnSortMode.NotSortable

                    Next

                    ' mrrb rows are 0-based, but the row headers count from 1.
                    For i_tmp = 0 To b_r

                        ipos_tmp = .Rows.Add()

                        .Rows(ipos_tmp).HeaderCell.Value = (i_tmp + 1).ToString

                        For ii_tmp = 0 To UBound(mrrb, 2)

                            .Rows(ipos_tmp).Cells(ii_tmp).Value = mrrb(i_tmp, ii_tmp)

                        Next

                    Next

                    ' first_cmp_col becomes the column after the first empty cell in row 0 of mrrb.
                    ' If row 0 has no empty cell, it stays 0 and comparison starts at column 0.
                    Dim first_cmp_col As Integer = 0

                    For ii_tmp = 0 To UBound(mrrb, 2)
                        If mrrb(0, ii_tmp) = Nothing Then
                            first_cmp_col = ii_tmp + 1
                            Exit For
                        End If
                    Next

                    ' Row 0 is never marked, so only rows from grid row 1 on are colored.
                    For i_tmp = 1 To .Rows.Count - 1

                        ' Columns come in groups of three from first_cmp_col on. Only the first two
                        ' of each group are compared; Option Compare Text makes this comparison
                        ' ignore letter case, so "abc" and "ABC" are not marked red.
                        For ii_tmp = first_cmp_col To .Columns.Count - 1 Step 3

                            ' With first_cmp_col = 2 and 8 columns, the pairs checked are (2,3)
                            ' and (5,6). Columns 4 and 7 are left as they are.
                            If CStr(.Rows(i_tmp).Cells(ii_tmp).Value) <> CStr(.Rows(i_tmp).Cells(ii_tmp + 1).Value) Then

                                .Rows(i_tmp).Cells(ii_tmp).Style.ForeColor = Color.Red

                                .Rows(i_tmp).Cells(ii_tmp + 1).Style.ForeColor = Color.Red

                            End If

                        Next
                    Next

                    ' Uses the same width steps as the B grid, based on the index of the last row
                    ' added.
                    If ipos_tmp < 100 Then
                        .RowHeadersWidth = 50
                    ElseIf ipos_tmp < 1000 Then
                        .RowHeadersWidth = 55
                    ElseIf ipos_tmp < 10000 Then
                        .RowHeadersWidth = 70
                    ElseIf ipos_tmp < 100000 Then
                        .RowHeadersWidth = 85
                    Else
                        .RowHeadersWidth = 100
                    End If

                End With
                ' Form3 is shown only when extra columns were entered.
                Form3.Show()

            End If

        Catch ex As Exception
            MsgBox("出错了，" & ex.ToString)
        End Try
    End Sub


End Class
