Imports twotableduib

''' <summary>
''' The rules, branches and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub HeaderRowIsTheFirstRowAtLeastFourFifthsFilledElseRowOne()
        Run(Sub()
                ' The title row fills 1 of 3 columns while row 2 fills all 3, so row 2 is A's
                ' header and comparing starts at row 3.
                LoadA(Book("title.xlsx", {Row("标题"), Row("编号", "姓名", "金额"), Row(1, "张三", 100)}))
                ' Twelve rows of five columns with only three filled (60%), so no row qualifies
                ' and B falls back to row 1, comparing from row 2.
                Dim sparse = Enumerable.Range(1, 12).Select(Function(i) Row(i, "x", Nothing, Nothing, "y")).ToArray()
                LoadB(Book("sparse.xlsx", sparse))
                With Forms.Form1
                    Assert.Equal("第2行", .ComboBox3_tabrow_a.Text)
                    Assert.Equal("3", .ComboBox3_up.Text)
                    Assert.True(.DataGridView1.Rows(1).DefaultCellStyle.Font.Bold)
                    Assert.Equal("A列(编号)", .ComboBox1.Items(0))
                    Assert.Equal("第1行", .ComboBox3_tabrow_b.Text)
                    Assert.Equal("2", .ComboBox5_up.Text)
                End With
                ' A sheet of a header row alone: the first row to compare is that last row.
                LoadA(Book("header-only.xlsx", {Row("编号", "姓名", "金额")}))
                LoadB(Book("header-only.xlsx", {Row("编号", "姓名", "金额")}))
                Assert.Equal({"1", "1"}, {Forms.Form1.ComboBox3_up.Text, Forms.Form1.ComboBox5_up.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub TrialRefusesMoreThanThirtyRows()
        Run(Sub()
                ' Each row is a number followed by x, with no header text.
                Dim rows = Function(n As Integer) Enumerable.Range(1, n).Select(Function(i) Row(i, "x")).ToArray()
                ' Thirty-one rows exceed the trial limit of 30, so the load is refused and arr1
                ' stays empty with UBound 0.
                LoadA(Book("31.xlsx", rows(31)))
                Assert.Equal("试用版表格数据行数不得大于30行,请升级版软件版本", Messages.First())
                Assert.Equal(0, UBound(arr1))
                LoadA(Book("30.xlsx", rows(30)))
                ' arr1 counts rows from 1, so 30 rows give UBound 30.
                Assert.Equal(30, UBound(arr1))
                Forms.Form1.数据查重ToolStripMenuItem.PerformClick()
                With Opened(Of Form9chachong)()
                    ' The duplicate checker keeps the same 30-row limit: 31 lines are refused and
                    ' leave an empty grid, while 30 lines give 30 rows.
                    .RichTextBox1.Text = String.Join(vbLf, Enumerable.Range(1, 31))
                    Messages.Clear()
                    .Button3.PerformClick()
                    Assert.Equal("试用版表格数据行数不得大于30行,请升级版软件版本", Assert.Single(Messages))
                    Assert.Empty(Cells(.DataGridView1))
                    .RichTextBox1.Text = String.Join(vbLf, Enumerable.Range(1, 30))
                    .Button3.PerformClick()
                    Assert.Equal(30, Cells(.DataGridView1).Length)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub KeyOnlyCompareSendsARepeatedKeyToTheNonUniqueRowsOfBothTables()
        Run(Sub()
                ' With no comparison columns, only the key is compared.
                Compare()
                ' Sheet rows 8 and 9 of A both hold key 8. Row 9 of B holds B's single key 8,
                ' which goes to B's non-unique rows because the key repeats in A.
                Assert.Equal({8L, 9L}, this_sht_r_a_not_dy)
                Assert.Equal({9L}, this_sht_r_b_not_dy)
                Assert.Equal({"吴十", "郑一"}, Enumerable.Range(1, not_ar1_r).Select(Function(r) mrr_not_id_ar1(r, 1)))
                Assert.Equal({"吴十"}, Enumerable.Range(1, not_ar2_r).Select(Function(r) mrr_not_id_ar2(r, 1)))
                ' Sheet row 8 of A, a key-8 row, is never counted among the matching rows.
                Assert.DoesNotContain(8L, this_sht_r_a_x)
            End Sub)
    End Sub

    <Fact>
    Public Sub KeyOnlyCompareCountsDifferingColumnsAsSame()
        Run(Sub()
                ' Key 2 counts as matching here even though its amounts differ (200 against 250),
                ' so keys 1 to 6 match, on B's sheet rows 2 to 7.
                Compare()
                Assert.Equal({1.0, 2.0, 3.0, 4.0, 5.0, 6.0}, Enumerable.Range(1, x_r).Select(Function(r) mrrx(r, 0)))
                Assert.Equal({2L, 3L, 4L, 5L, 6L, 7L}, this_sht_r_b_x)
                ' With nothing compared beyond the key, asking for the differing rows gives a
                ' message, and Form3 stays hidden.
                Forms.Form1.Button4bt.PerformClick()
                Assert.StartsWith("只对比主列", Messages.Last())
                Assert.False(Forms.Form3.Visible)
                ' Declining the key-only question leaves the tables uncompared.
                Answer = DialogResult.No
                Compare()
                Assert.Equal("未对比", panduan)
            End Sub)
    End Sub

    <Fact>
    Public Sub TextCompareIgnoresCase()
        Run(Sub()
                ' Comparing names, key 3's wang and WANG match, so no row differs and A's sheet
                ' row 4 is a matching row; that row keeps each table's own spelling in columns 2
                ' and 3.
                Compare("B-B")
                Assert.Equal(0, b_r)
                Assert.Contains(4L, this_sht_r_a_x)
                Assert.Equal("wang", mrrx(3, 2))
                Assert.Equal("WANG", mrrx(3, 3))
            End Sub)
    End Sub

    <Fact>
    Public Sub KeyPairsRefuseAnEmptyChoiceARepeatedColumnAndASeventhPair()
        Run(Sub()
                ' Seven columns, one more than the six pairs allowed.
                Dim wide = Row("a", "b", "c", "d", "e", "f", "g")
                LoadA(Book("wa.xlsx", {wide, wide}))
                LoadB(Book("wb.xlsx", {wide, wide}))
                With Forms.Form1
                    .add_id_table()
                    ' A missing A choice is reported first; once A is chosen, the missing B choice
                    ' is reported.
                    Assert.Equal("请选择表A主列", Messages.Last())
                    .ComboBox1.SelectedIndex = 0
                    .add_id_table()
                    Assert.Equal("请选择表B主列", Messages.Last())
                    ' Pairs A-A through F-F fill the six places, and the seventh, G-G, is refused.
                    For i = 0 To 5
                        .ComboBox1.SelectedIndex = i
                        .ComboBox2.SelectedIndex = i
                        .add_id_table()
                    Next
                    Assert.Equal(6, .GroupBox1.Controls.Count)
                    .ComboBox1.SelectedIndex = 6
                    .ComboBox2.SelectedIndex = 6
                    .add_id_table()
                    Assert.Equal("主列只能六组", Messages.Last())
                    ' After clearing, adding A-A twice is refused on A's column. Moving A to
                    ' column B still repeats B's column A, so that is refused too and only one
                    ' pair remains.
                    .Button8.PerformClick()
                    .ComboBox1.SelectedIndex = 0
                    .ComboBox2.SelectedIndex = 0
                    .add_id_table()
                    .add_id_table()
                    Assert.Equal("A表A列已设置为主列，不能重复添加", Messages.Last())
                    .ComboBox1.SelectedIndex = 1
                    .add_id_table()
                    Assert.Equal("B表A列已设置为主列，不能重复添加", Messages.Last())
                    Assert.Equal(1, .GroupBox1.Controls.Count)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub ComparisonColumnsAreJoinedByOneBar()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    .ComboBox1.SelectedIndex = 0
                    .ComboBox2.SelectedIndex = 0
                    ' The text ends in a bar, and after B-B is added it must read A-A|B-B, with no
                    ' doubled bar.
                    .TextBox3.Text = "A-A|"
                    .Button11.PerformClick()
                    ' Pressing Button1 with no column chosen is refused.
                    Forms.Form16.Button1.PerformClick()
                    Assert.Equal("请选择A表对比列", Messages.Last())
                    Forms.Form16.ComboBox1.SelectedIndex = 1
                    Forms.Form16.ComboBox2.SelectedIndex = 1
                    Forms.Form16.Button1.PerformClick()
                    Assert.Equal("A-A|B-B", .TextBox3.Text)
                    Forms.Form16.ComboBox1.SelectedIndex = 2
                    Forms.Form16.ComboBox2.SelectedIndex = 2
                    Forms.Form16.Button1.PerformClick()
                    Assert.Equal("A-A|B-B|C-C", .TextBox3.Text)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub CompareRefusesAMissingTableOrKey()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    ' Each press reports only the first missing choice: A's key, then B's key.
                    .Button3.PerformClick()
                    Assert.Equal("请先择A表主列", Messages.Last())
                    .ComboBox1.SelectedIndex = 0
                    .Button3.PerformClick()
                    Assert.Equal("请先择B表主列", Messages.Last())
                    ' With no Choose call the Ui timer cancels the open dialog, and the next
                    ' compare reports table B as missing. After A's load is cancelled too, it
                    ' reports table A, so A is checked before B.
                    .Button2.PerformClick()
                    .Button3.PerformClick()
                    Assert.Equal("请选择表B", Messages.Last())
                    .Button1.PerformClick()
                    .Button3.PerformClick()
                    Assert.Equal("请选择表A", Messages.Last())
                    Assert.Equal("未对比", panduan)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub CompareRefusesAColumnOutsideEitherTable()
        Run(Sub()
                ' The tables have only columns A to C, so E is refused on whichever side names it,
                ' and no comparison is made.
                Compare("E-A")
                Assert.Equal("对比列E不是A表数据列，请重新设置", Messages.Last())
                Compare("A-E")
                Assert.Equal("对比列E不是B表数据列，请重新设置", Messages.Last())
                Assert.Equal("未对比", panduan)
            End Sub)
    End Sub

    <Fact>
    Public Sub EmptySheetIsRefused()
        Run(Sub()
                ' Book writes no sheet for an empty list, so the workbook is saved with nothing in
                ' it; loading it gives the empty-sheet message, and the grid gets no columns.
                LoadA(Book("empty.xlsx", {}))
                Assert.Equal("当前表格无数据，请选择其它表格", Messages.First())
                Assert.Equal(0, Forms.Form1.DataGridView1.Columns.Count)
            End Sub)
    End Sub
End Class
