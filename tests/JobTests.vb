Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports twotableduib

''' <summary>
''' One test a job of the program, each through the forms' own code as the program joins it.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Run shows Form1's default instance before this runs, so these checks read the state its
    ''' startup left. The licensed tests set rsr to namegj and put fcf back in Finally, which keeps
    ''' rsr equal to fcf for the test that follows.
    ''' </summary>
    <Fact>
    Public Sub J1_StartOpensTheTrialEdition()
        Run(Sub()
                Assert.EndsWith("_试用版", Forms.Form1.Text)
                ' mqcstr is the same text that J20 expects in the upgrade window's box.
                Assert.Equal(32, mqcstr.Length)
                ' The licence server's clock replaced the local date: the lookup ran, and refused.
                Assert.NotEqual(Now.Date, Module2.dt)
                Assert.Equal(fcf, rsr)
            End Sub)
    End Sub

    <Fact>
    Public Sub J2_ImportTableA()
        Run(Sub()
                ' The title row A表 pushes the header down to sheet row 2. The header row is
                ' therefore 第2行, comparing starts at row 3 and ends at row 11: one title row, one
                ' header row and nine data rows.
                LoadA(Book("titled-a.xlsx", {Row("A表")}.Concat(TableA).ToArray()))
                With Forms.Form1
                    ' The grid keeps one more row than the sheet, the blank row for new entries,
                    ' hence the minus one: ten table rows plus the title give 11.
                    Assert.Equal(TableA.Length + 1, .DataGridView1.Rows.Count - 1)
                    ' Grid row 4 is sheet row 5: title, header, keys 1 and 2, then key 3, whose
                    ' name is wang.
                    Assert.Equal("wang", .DataGridView1.Rows(4).Cells(1).Value)
                    ' Only the detected header row is bold; J5 checks that the bold follows a
                    ' changed header row.
                    Assert.True(.DataGridView1.Rows(1).DefaultCellStyle.Font.Bold)
                    Assert.Equal("第2行", .ComboBox3_tabrow_a.Text)
                    Assert.Equal("3", .ComboBox3_up.Text)
                    Assert.Equal("11", .ComboBox3_down.Text)
                    ' Each column item is the column letter followed by that column's header text.
                    Assert.Equal("A列(编号)", .ComboBox1.Items(0))
                    ' Book writes only the first sheet, yet all three sheet names of the workbook
                    ' are listed.
                    Assert.Equal({"Sheet1", "Sheet2", "Sheet3"}, .ComboBox_sheetname_a.Items.Cast(Of String).ToArray())
                    ' Messages holds the text of every message box that the Ui timer answered in
                    ' this test.
                    Assert.Contains("读取成功", Messages)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J3_ImportTableBFromCsv()
        Run(Sub()
                ' Book joins each row with commas, so the CSV carries the same title row followed
                ' by table B.
                LoadB(Book("b.csv", {Row("B表")}.Concat(TableB).ToArray()))
                With Forms.Form1
                    Assert.Equal(TableB.Length + 1, .DataGridView2.Rows.Count - 1)
                    ' Grid row 3 is key 2 of table B, and its amount arrives from the CSV as the
                    ' number 250.0, not as text.
                    Assert.Equal(250.0, .DataGridView2.Rows(3).Cells(2).Value)
                    Assert.True(.DataGridView2.Rows(1).DefaultCellStyle.Font.Bold)
                    Assert.Equal("第2行", .ComboBox3_tabrow_b.Text)
                    Assert.Equal("3", .ComboBox5_up.Text)
                    Assert.Equal("11", .ComboBox5_down.Text)
                    Assert.Equal("C列(金额)", .ComboBox2.Items(2))
                    ' A CSV lists a single sheet, named after the file without its extension.
                    Assert.Equal({"b"}, .ComboBox_sheetname_b.Items.Cast(Of String).ToArray())
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J4_SwitchSheet()
        Run(Sub()
                ' One workbook holds TableA on Sheet1 and TableB on Sheet2, and both sides load
                ' it.
                Dim file = Book("two.xlsx", TableA, TableB)
                LoadA(file)
                LoadB(file)
                With Forms.Form1
                    ' Switching A to Sheet2 must reload both A's grid and arr1 from TableB's rows.
                    .ComboBox_sheetname_a.SelectedIndex = 1
                    .ComboBox_sheetname_b.SelectedIndex = 0
                    ' B is set to index 0 and then to index 1, and it must end on Sheet2.
                    .ComboBox_sheetname_b.SelectedIndex = 1
                    ' Grid row 7 of Sheet2 is key 7, a key that only table B has.
                    Assert.Equal("周七", .DataGridView1.Rows(7).Cells(1).Value)
                    ' arr1 counts from 1, so the same row is index 8 (header at 1, keys 1 to 6 at
                    ' 2 to 7), and column 2 is the name.
                    Assert.Equal("周七", arr1(8, 2))
                    Assert.Equal("Sheet2", .ComboBox_sheetname_b.Text)
                    ' There is no title row here, so the count is ten rows plus the new-entry row.
                    Assert.Equal(TableB.Length, .DataGridView2.Rows.Count - 1)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J5_ChooseHeaderRow()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    ' Index 2 makes the third sheet row A's header and index 3 makes the fourth
                    ' B's; the bold leaves row 0 and follows each choice.
                    .ComboBox3_tabrow_a.SelectedIndex = 2
                    .ComboBox3_tabrow_b.SelectedIndex = 3
                    Assert.False(.DataGridView1.Rows(0).DefaultCellStyle.Font.Bold)
                    Assert.True(.DataGridView1.Rows(2).DefaultCellStyle.Font.Bold)
                    Assert.False(.DataGridView2.Rows(0).DefaultCellStyle.Font.Bold)
                    Assert.True(.DataGridView2.Rows(3).DefaultCellStyle.Font.Bold)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J6_AddKeyColumnPair()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    ' Index 0 is column A of table A and index 1 is column B of table B; together
                    ' they name the pair's label.
                    .ComboBox1.SelectedIndex = 0
                    .ComboBox2.SelectedIndex = 1
                    .Button7.PerformClick()
                    ' The label is a control named 第1主列 inside GroupBox1, and its text is built
                    ' from both column items.
                    Assert.Equal("第1主列：A列(编号)-B列(姓名)", .GroupBox1.Controls("第1主列").Text)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J7_ClearKeyColumns()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    .ComboBox1.SelectedIndex = 0
                    .ComboBox2.SelectedIndex = 0
                    .Button7.PerformClick()
                    ' Button8 removes every pair label, after which the same A-A pair is accepted
                    ' again; while a pair is set, a repeat is refused.
                    .Button8.PerformClick()
                    Assert.Equal(0, .GroupBox1.Controls.Count)
                    ' The same column can be added again once cleared.
                    .Button7.PerformClick()
                    Assert.Equal(1, .GroupBox1.Controls.Count)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J8_AddComparisonColumns()
        Run(Sub()
                LoadTables()
                With Forms.Form1
                    ' TextBox3 is emptied so that the expected text is exactly the one pair added
                    ' through Form16.
                    .TextBox3.Text = ""
                    .ComboBox1.SelectedIndex = 0
                    .ComboBox2.SelectedIndex = 0
                    ' Button11, with a key pair selected, also adds that pair to GroupBox1, and
                    ' Form16's lists then offer the table columns.
                    .Button11.PerformClick()
                    Assert.Equal(1, .GroupBox1.Controls.Count)
                    Assert.Equal("C列(金额)", Forms.Form16.ComboBox1.Items(2))
                    Forms.Form16.ComboBox1.SelectedIndex = 2
                    Forms.Form16.ComboBox2.SelectedIndex = 2
                    ' Choosing column C on both sides and pressing Button1 writes the pair as two
                    ' letters joined by a dash.
                    Forms.Form16.Button1.PerformClick()
                    Assert.Equal("C-C", .TextBox3.Text)
                    Forms.Form16.Button2.PerformClick()
                    ' Button2 closes Form16, so no instance of it remains among the open forms.
                    Assert.False(Application.OpenForms.OfType(Of Form16).Any())
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J9_Compare()
        Run(Sub()
                ' Comparing column C with key column A: keys 1, 3, 4, 5 and 6 match (key 3 differs
                ' only in name, which is not compared). Key 2 differs (200 against 250), key 9 is
                ' only in A, keys 7 and 10 are only in B, and key 8, which appears twice in A,
                ' goes to the non-unique rows.
                Compare("C-C")
                Assert.Contains("对比完成", Messages)
                Assert.Equal({1.0, 3.0, 4.0, 5.0, 6.0}, Enumerable.Range(1, x_r).Select(Function(r) mrrx(r, 0)))
                ' A differing row holds the key, an empty column, then A's and B's values of the
                ' compared column.
                Assert.Equal({2.0, Nothing, 200.0, 250.0}, Enumerable.Range(0, 4).Select(Function(c) mrrb(1, c)))
                Assert.Equal(1, b_r)
                Assert.Equal({9.0}, Enumerable.Range(1, ar1_r).Select(Function(r) mrrar1(r, 0)))
                Assert.Equal({7.0, 10.0}, Enumerable.Range(1, ar2_r).Select(Function(r) mrrar2(r, 0)))
                ' Both key-8 rows of A go to A's non-unique list, and B's single key-8 row still
                ' goes to B's list because the key repeats in A.
                Assert.Equal({"吴十", "郑一"}, Enumerable.Range(1, not_ar1_r).Select(Function(r) mrr_not_id_ar1(r, 1)))
                Assert.Equal({"吴十"}, Enumerable.Range(1, not_ar2_r).Select(Function(r) mrr_not_id_ar2(r, 1)))
                ' These are sheet row numbers with the header at row 1: keys 1, 3, 4, 5 and 6 sit
                ' on rows 2, 4, 5, 6 and 7 of A, and key 2 sits on row 3 of B.
                Assert.Equal({2L, 4L, 5L, 6L, 7L}, this_sht_r_a_x)
                Assert.Equal({3L}, this_sht_r_b_b)
                ' Row 0 of the differing rows carries the header text, 金额 for column C.
                Assert.Equal("金额", mrrb(0, 2))
            End Sub)
    End Sub

    <Fact>
    Public Sub J10_ShowDifferingRows()
        Run(Sub()
                Compare("C-C")
                ' Button4bt opens Form3 on the differing rows, and the amount cell that differs is
                ' shown in red text.
                Forms.Form1.Button4bt.PerformClick()
                With Forms.Form3
                    Assert.True(.Visible)
                    Assert.Equal({"2", "", "200", "250"}, Cells(.DataGridView1)(1))
                    Assert.Equal(Color.Red, .DataGridView1.Rows(1).Cells(2).Style.ForeColor)
                    ' Button2 appends A's full row and Button3 then appends B's full row, giving
                    ' ten columns; the last header names table B's column C.
                    .Button2.PerformClick()
                    .Button3.PerformClick()
                    Assert.Equal({"2", "", "200", "250", "2", "李四", "200", "2", "李四", "250"}, Cells(.DataGridView1)(1))
                    Assert.Equal("表B-C列", .DataGridView1.Columns(9).HeaderText)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J11_ShowSameRows()
        Run(Sub()
                Compare("C-C")
                Forms.Form1.Button4.PerformClick()
                ' Keys skips the header row. The header of the matching rows repeats 金额 for both
                ' tables' compared column.
                Assert.Equal({"1", "3", "4", "5", "6"}, Keys(Forms.Form8.DataGridView1))
                Assert.Equal({"编号", "", "金额", "金额"}, Cells(Forms.Form8.DataGridView1)(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub J12_ShowRowsOnlyInA()
        Run(Sub()
                Compare("C-C")
                Forms.Form1.Button5.PerformClick()
                ' The row found only in A carries key 9 with its name and amount, and its fourth
                ' column stays empty; the header plus this one row make two.
                Assert.Equal({"9", "陈九", "990", ""}, Cells(Forms.Form5.DataGridView1)(1))
                Assert.Equal(2, Cells(Forms.Form5.DataGridView1).Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub J13_ShowRowsOnlyInB()
        Run(Sub()
                Compare("C-C")
                Forms.Form1.Button6.PerformClick()
                ' Keys 7 and 10 exist only in table B.
                Assert.Equal({"7", "10"}, Keys(Forms.Form6.DataGridView1))
            End Sub)
    End Sub

    <Fact>
    Public Sub J14_ShowRowsWhoseKeyIsNotUnique()
        Run(Sub()
                Compare("C-C")
                Forms.Form1.Button10.PerformClick()
                ' Form15's first grid lists A's two key-8 rows after the header, the second of
                ' them being 郑一, and its second grid lists B's single key-8 row.
                Assert.Equal({"编号", "8", "8"}, Cells(Forms.Form15.DataGridView1).Select(Function(r) r(0)))
                Assert.Equal({"郑一"}, Cells(Forms.Form15.DataGridView1).Skip(2).Select(Function(r) r(1)))
                Assert.Equal({"编号", "8"}, Cells(Forms.Form15.DataGridView2).Select(Function(r) r(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub J15_PreviewOriginalTables()
        Run(Sub()
                Compare("C-C")
                ' The preview of table A must match the source sheet cell for cell, compared as
                ' bar-joined text, with the header as its first row.
                Forms.Form1.Button10_daor_a.PerformClick()
                Dim previewA = Opened(Of Form12_yuantable_a)()
                Assert.Equal(TableA.Select(Function(r) String.Join("|", r)), Cells(previewA.DataGridView1).Select(Function(r) String.Join("|", r)))
                Forms.Form1.Button11_daor_b.PerformClick()
                With Forms.Form12_ytb_b
                    Assert.Equal(TableB.Length, Cells(.DataGridView1).Length)
                    ' Button1 colours B's preview: grid row 2 (key 2, differing) turns red and row
                    ' 7 (key 7, only in B) turns yellow.
                    .Button1.PerformClick()
                    Assert.Equal(Color.Red, .DataGridView1.Rows(2).DefaultCellStyle.BackColor)
                    Assert.Equal(Color.Yellow, .DataGridView1.Rows(7).DefaultCellStyle.BackColor)
                End With
            End Sub)
    End Sub

    <Fact>
    Public Sub J16_ColourTablesByTheResult()
        Run(Sub()
                Compare("C-C")
                With Forms.Form1
                    ' With 着色全部, A's grid is coloured row by row: the header white, matching keys
                    ' green, key 2 red, both key-8 rows purple and key 9 (only in A) yellow.
                    .ComboBox3.Text = "着色全部"
                    .Button12.PerformClick()
                    Assert.Equal({Color.White, Color.Green, Color.Red, Color.Green, Color.Green, Color.Green, Color.Green, Color.Purple, Color.Purple, Color.Yellow},
                                 .DataGridView1.Rows.Cast(Of DataGridViewRow).Take(10).Select(Function(r) r.DefaultCellStyle.BackColor))
                    .ComboBox4.Text = "着色B表有A表无"
                    ' Colouring B with 着色B表有A表无 marks only rows 7 and 9 (keys 7 and 10) yellow and
                    ' leaves every other row white, key 8 included.
                    .Button15.PerformClick()
                    Assert.Equal({Color.White, Color.White, Color.White, Color.White, Color.White, Color.White, Color.White, Color.Yellow, Color.White, Color.Yellow},
                                 .DataGridView2.Rows.Cast(Of DataGridViewRow).Take(10).Select(Function(r) r.DefaultCellStyle.BackColor))
                End With
            End Sub)
    End Sub

    ''' <summary>
    ''' The export buttons of the result windows and of the original tables.
    ''' </summary>
    Private Shared Function Exports() As (Name As String, Click As Action)()
        ' Each name is also the sheet name that the licensed test expects first in the exported
        ' file. 原表B appears twice: once for Form1's button and once for the B preview's button.
        Return {
            ("两表不同", Sub() Forms.Form3.Button1.PerformClick()),
            ("两表相同", Sub() Forms.Form8.Button1.PerformClick()),
            ("A表有B表无", Sub() Forms.Form5.Button1.PerformClick()),
            ("B表有A表无", Sub() Forms.Form6.Button1.PerformClick()),
            ("A表主列非一性", Sub() Forms.Form15.Button1.PerformClick()),
            ("原表A", Sub() Forms.Form1.Button13.PerformClick()),
            ("原表B", Sub() Forms.Form1.Button14.PerformClick()),
            ("原表B", Sub() Forms.Form12_ytb_b.Button2.PerformClick())}
    End Function

    ''' <summary>
    ''' Opens every result window and the B preview, colours both grids and B's preview, and widens
    ''' Form3, so that each export in Exports finds its window and colours in place.
    ''' </summary>
    Private Shared Sub ShowResults()
        Compare("C-C")
        For Each button In {Forms.Form1.Button4bt, Forms.Form1.Button4, Forms.Form1.Button5, Forms.Form1.Button6, Forms.Form1.Button10, Forms.Form1.Button11_daor_b}
            button.PerformClick()
        Next
        ' Both colour choices are set to 着色全部, so the exported original tables carry the red of
        ' key 2's row.
        Forms.Form1.ComboBox3.Text = "着色全部"
        Forms.Form1.Button12.PerformClick()
        Forms.Form1.ComboBox4.Text = "着色全部"
        Forms.Form1.Button15.PerformClick()
        Forms.Form12_ytb_b.Button1.PerformClick()
        Forms.Form3.Button2.PerformClick()
    End Sub

    <Fact>
    Public Sub J17_ExportOneResultIsRefusedInTheTrial()
        Run(Sub()
                ShowResults()
                ' Messages is cleared before each click, so exactly one message, the trial
                ' refusal, must follow it.
                For Each export In Exports()
                    Messages.Clear()
                    export.Click()
                    Assert.StartsWith("试用版不支持导出", Assert.Single(Messages))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub J17_ExportOneResultWhenLicensed()
        Run(Sub()
                ShowResults()
                ' Setting rsr to namegj lets the exports through, and Finally puts fcf back so
                ' that later tests on the same Form1 start in the state J1 checks.
                rsr = namegj
                Try
                    For Each export In Exports()
                        ' The file is deleted first, so any file read afterwards can only have
                        ' come from this export.
                        Dim file = Temp("one.xlsx")
                        IO.File.Delete(file)
                        ' Every export is expected to save through Form1's SaveFileDialog1, which
                        ' the Ui timer fills with this path.
                        Choose(Forms.Form1.SaveFileDialog1, file)
                        ' Any message box during the 两表相同 export is answered No and every other
                        ' export's boxes Yes; Run restores Yes once the test ends.
                        Answer = If(export.Name = "两表相同", DialogResult.No, DialogResult.Yes)
                        export.Click()
                        Assert.Equal("导出成功", Messages.Last())
                        Dim book = WorkbookFactory.Create(file)
                        Assert.Equal(export.Name, book.GetSheetAt(0).SheetName)
                        Select Case export.Name
                            Case "两表不同"
                                ' Form3's row 1 is exported as text with its red font, and column
                                ' 5 holds A's name from the widened columns.
                                Dim cell = CType(book.GetSheetAt(0).GetRow(1).GetCell(2), XSSFCell)
                                Assert.Equal("200", cell.StringCellValue)
                                Assert.Equal({255, 0, 0}, CType(cell.CellStyle, XSSFCellStyle).GetFont().GetXSSFColor().RGB.Select(Function(b) CInt(b)))
                                Assert.Equal("李四", book.GetSheetAt(0).GetRow(1).GetCell(5).StringCellValue)
                            Case "两表相同"
                                ' The matching rows keep their numbers: row 2 is key 3, amount
                                ' 300.
                                Assert.Equal(300.0, book.GetSheetAt(0).GetRow(2).GetCell(2).NumericCellValue)
                            Case "A表主列非一性"
                                ' The non-unique export writes B's list on a second sheet, whose
                                ' first data row is B's key-8 row, 吴十.
                                Assert.Equal("B表主列非一性", book.GetSheetAt(1).SheetName)
                                Assert.Equal("吴十", book.GetSheetAt(1).GetRow(1).GetCell(1).StringCellValue)
                            Case "原表A", "原表B"
                                ' Row 2 is key 2 in both original tables, so its fill is the red
                                ' left by ShowResults' colouring.
                                Dim fill = CType(book.GetSheetAt(0).GetRow(2).GetCell(0).CellStyle, XSSFCellStyle).FillForegroundXSSFColor
                                Assert.Equal({255, 0, 0}, fill.RGB.Select(Function(b) CInt(b)))
                                Assert.Equal("李四", book.GetSheetAt(0).GetRow(2).GetCell(1).StringCellValue)
                        End Select
                        Messages.Clear()
                    Next
                    ' A cancelled save dialog writes no file, not even over the last one chosen.
                    IO.File.Delete(Temp("one.xlsx"))
                    ' No Choose call precedes this click, so the Ui timer cancels the save dialog.
                    Forms.Form3.Button1.PerformClick()
                    Assert.False(IO.File.Exists(Temp("one.xlsx")))
                Finally
                    rsr = fcf
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub J18_ExportAllResults()
        Run(Sub()
                Compare("C-C")
                ' Button9 exports every result at once; in the trial edition its message points to
                ' the result buttons instead.
                Forms.Form1.Button9.PerformClick()
                Assert.Equal("试用版不支持导出,可点击下方几个按钮查看对比结果", Messages.Last())
                rsr = namegj
                Try
                    Dim file = Temp("all.xlsx")
                    IO.File.Delete(file)
                    Choose(Forms.Form1.SaveFileDialog1, file)
                    Forms.Form1.Button9.PerformClick()
                    Dim book = WorkbookFactory.Create(file)
                    ' There are six sheets in this fixed order, with B's non-unique rows last.
                    Assert.Equal({"两表不同", "两表相同", "A表有B表无", "B表有A表无", "A表主列非一性", "B表主列非一性"},
                                 Enumerable.Range(0, 6).Select(Function(i) book.GetSheetAt(i).SheetName))
                    ' Row 2 of the B-only sheet is key 10, which comes after the header and key 7.
                    Assert.Equal("10", book.GetSheet("B表有A表无").GetRow(2).GetCell(0).StringCellValue)
                    IO.File.Delete(file)
                    ' Again there is no Choose call, so the dialog is cancelled and the deleted
                    ' file stays absent.
                    Forms.Form1.Button9.PerformClick()
                    Assert.False(IO.File.Exists(file))
                Finally
                    rsr = fcf
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub J19_Disclaimer()
        Run(Sub()
                ' The disclaimer arrives as a message box, the only one in this test.
                Forms.Form1.免责声明ToolStripMenuItem.PerformClick()
                Assert.Contains("免 责 声 明", Assert.Single(Messages))
            End Sub)
    End Sub

    <Fact>
    Public Sub J20_Upgrade()
        Run(Sub()
                Forms.Form1.升级版本ToolStripMenuItem.PerformClick()
                ' The upgrade window shows mqcstr, the 32-character text checked in J1.
                Assert.Equal(mqcstr, Opened(Of Form10jqma)().TextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub J21_DuplicateChecker()
        Run(Sub()
                Forms.Form1.数据查重ToolStripMenuItem.PerformClick()
                With Opened(Of Form9chachong)()
                    ' Six lines: a three times, b twice and c once.
                    .RichTextBox1.Text = String.Join(vbLf, {"a", "b", "a", "c", "a", "b"})
                    ' Button1 lists repeated values with their counts, and the third row comes
                    ' back blank rather than holding c.
                    .Button1.PerformClick()
                    Assert.Equal({"a|3", "b|2", "|"}, Cells(.DataGridView1).Take(3).Select(Function(r) String.Join("|", r)))
                    ' Button2 lists each value once, in first-seen order.
                    .Button2.PerformClick()
                    Assert.Equal({"a", "b", "c"}, Cells(.DataGridView1).Select(Function(r) r(0)))
                    ' Button3 counts every value, including c with a count of 1.
                    .Button3.PerformClick()
                    Assert.Equal({"a|3", "b|2", "c|1"}, Cells(.DataGridView1).Select(Function(r) String.Join("|", r)))
                    ' Copying and then pasting through the menu must restore the text; only its
                    ' first three characters are checked.
                    .RichTextBox1.SelectAll()
                    .复制ToolStripMenuItem.PerformClick()
                    .RichTextBox1.Text = ""
                    .粘贴ToolStripMenuItem.PerformClick()
                    Assert.Equal("a" & vbLf & "b", .RichTextBox1.Text.Substring(0, 3))
                    Messages.Clear()
                    ' In the trial edition, the Excel export's only message is the text that
                    ' Label3 shows.
                    .Button2_excel.PerformClick()
                    Assert.Equal(.Label3.Text, Assert.Single(Messages))
                    rsr = namegj
                    Try
                        Dim file = Temp("list.xlsx")
                        ' This window saves through Form1's SaveFileDialog1, and cell A1 of the
                        ' file holds the first listed value.
                        Choose(Forms.Form1.SaveFileDialog1, file)
                        .Button2_excel.PerformClick()
                        Assert.Equal("a", WorkbookFactory.Create(file).GetSheetAt(0).GetRow(0).GetCell(0).StringCellValue)
                        IO.File.Delete(file)
                        ' With no Choose call the save is cancelled and no file appears.
                        .Button2_excel.PerformClick()
                        Assert.False(IO.File.Exists(file))
                    Finally
                        rsr = fcf
                    End Try
                End With
            End Sub)
    End Sub
End Class
