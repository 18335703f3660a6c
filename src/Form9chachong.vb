' Finds repeated lines in the text box and shows them in a grid, and the grid can be exported to
' Excel. Two other buttons list each distinct line once, or each distinct line with its count.
' Each counting handler takes the text as lines and counts them in a late-bound
' Scripting.Dictionary keyed by line text, whose keys keep first-seen order. It then rebuilds the
' grid columns and rows from those keys. When fcf equals rsr, the counting handlers refuse input
' above their line limit and the export is blocked. Option Compare Text makes = and <> on strings
' ignore case, but dictionary keys still compare exactly.
Option Compare Text

Public Class Form9chachong

    Private fh As Object
    Private fw As Object
    Private yHWz As Object

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim jsd As Integer
        Dim gshu As Integer = 0
        Try
            Dim sz() As String
            ' Splitting on vbLf gives one element per line, and a trailing newline yields a final
            ' empty element, which the loop below skips.
            sz = Split(RichTextBox1.Text, vbLf)
            If fcf = rsr Then
                ' UBound is one less than the element count, so the limit trips at 32 elements.
                If UBound(sz) > 30 Then
                    MsgBox(rsr & banb1 & "30" & banb2)
                    DataGridView1.Rows.Clear()
                    Exit Sub
                End If

            End If
            Dim js As Object
            js = CreateObject("scripting.dictionary")
            For jsd = 0 To UBound(sz)
                If sz(jsd) <> "" Then
                    ' Reading a missing key adds it with Empty, and Empty + 1 is 1, so a line's
                    ' first sighting counts as 1; for a, b, a, a the dictionary ends with a=3 and
                    ' b=1.
                    js(sz(jsd).ToString) = js(sz(jsd).ToString) + 1   '将数据和重复次数存的字典中
                End If

            Next
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.Columns.Add("1", "重复数据")
            DataGridView1.Columns.Add("2", "重复次数")
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Dim aa As Object
            ' Ten blank rows are added first and each match adds one more, but values are written
            ' from row 0 by gshu, so the filled rows sit at the top with blanks below them.
            DataGridView1.Rows.Add(10)
            aa = js.keys
            For jsd = 0 To UBound(aa)
                If js(aa(jsd)) > 1 Then  '次数大于一的筛选出来
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(gshu).Cells(0).Value = aa(jsd).ToString
                    DataGridView1.Rows(gshu).Cells(1).Value = js(aa(jsd)).ToString
                    gshu = gshu + 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("出错了，" & ex.ToString)
        End Try
    End Sub

    Private Sub Form9chachong_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' form_arr(9) stays True while this form is open and is set back to False in the Closed
        ' handler.
        form_arr(9) = True
    End Sub

    Private Sub Form9chachong_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub 复制ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 复制ToolStripMenuItem.Click
        RichTextBox1.Copy()
    End Sub

    Private Sub 粘贴ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 粘贴ToolStripMenuItem.Click
        RichTextBox1.Paste()
    End Sub

    Private Sub Button2_excel_Click(sender As Object, e As EventArgs) Handles Button2_excel.Click
        Dim text_format As Boolean
        Try
            If fcf = rsr Then
                MsgBox(Label3.Text)
                Exit Sub
            End If
            Dim i, j As Integer
            With Me.DataGridView1
                ' VB array bounds are inclusive, so the array is two rows and two columns larger
                ' than the grid, and its extra cells stay Nothing and are written out as empty
                ' cells.
                Dim colvalue(.Rows.Count + 1, .Columns.Count + 1) As Object
                For i = 0 To .Rows.Count - 1
                    For j = 0 To .Columns.Count - 1
                        colvalue(i, j) = .Rows(i).Cells(j).Value
                    Next
                Next
                If MsgBox("是否将导出Excel格式设置为文本，如有长数字需显示建议设为文本", vbYesNo) = vbYes Then
                    text_format = True
                End If
                ' appexcel must already hold an Excel application object, and the data goes to the
                ' first sheet of the new workbook.
                appworkbook = appexcel.Workbooks.Add '创建n个工作表
                appexcel.Visible = True
                Appsheet = appexcel.worksheets(1)

                ' The text format is applied before the values are written, so long digit strings
                ' are stored as text instead of being converted to numbers.
                If text_format Then Appsheet.Range("a1").Resize(UBound(colvalue, 1) + 1, UBound(colvalue, 2) + 1).NumberFormatLocal = "@"
                Appsheet.Range("a1").Resize(UBound(colvalue, 1) + 1, UBound(colvalue, 2) + 1).Value = colvalue
                Form1.SaveFileDialog1.Filter = "EXCEL文件(*.xlsx,*.xls,*.csv)|*.xlsx;*.xls;*.csv"
                Form1.SaveFileDialog1.Title = "保存文件"
                Form1.SaveFileDialog1.FileName = ""
                Form1.SaveFileDialog1.ShowDialog()
                ' The workbook is saved and Excel quit only when a file name is set, which a
                ' cancelled dialog leaves empty. Otherwise the workbook stays open in the visible
                ' Excel.
                If Form1.SaveFileDialog1.FileName <> "" Then appworkbook.SaveAs(Form1.SaveFileDialog1.FileName) : appworkbook.Close() : appexcel.Quit()
            End With
            ' This message appears whether or not a file was saved.
            MsgBox("导出成功")
        Catch ex As Exception
            MessageBox.Show("出错了，" & ex.ToString)
        End Try
    End Sub

    Private Sub Form9chachong_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        form_arr(9) = False
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim js As Object
            Dim sz() As String
            Dim f As Object
            Dim jsd As Long  '定义为Long 为了与后面效率高，假如定义整数，比如10000，然后再10000数据内遍历就会超出整数范围
            Dim gs2 As Long
            sz = RichTextBox1.Lines
            jsd = 0
            gs2 = 0
            js = CreateObject("scripting.dictionary")

            If fcf = rsr Then
                If sz.Count > 30 Then
                    MsgBox(rsr & banb1 & "30" & banb2)
                    DataGridView1.Rows.Clear()
                    Exit Sub
                End If

            End If
            For jsd = 0 To UBound(sz)
                ' Assigning to an existing key does not add it again, so the keys list each
                ' distinct line once in first-seen order; blank lines are kept as one empty key,
                ' unlike in Button1_Click.
                js(sz(jsd).ToString) = "" '去除重复数据
            Next
            f = js.keys
            DataGridView1.Columns.Clear()
            With DataGridView1
                .Columns.Add("1", "提取值")
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                For jsd = 0 To UBound(f)
                    ' Rows.Add returns the index of the new row, which the next line fills.
                    gs2 = .Rows.Add
                    .Rows(gs2).Cells(0).Value = f(jsd)
                Next
            End With
            MessageBox.Show("统计成功")
        Catch ex As Exception
            MessageBox.Show("出错了," & ex.ToString)
        End Try
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        ' The count is refreshed on every edit, and an empty box shows 0.
        Label_count.Text = "共" & RichTextBox1.Lines.Count & "条数据"
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Dim js As Object
            Dim sz() As String
            Dim f As Object
            Dim jsd As Long  '定义为Long 为了与后面效率高，假如定义整数，比如10000，然后再10000数据内遍历就会超出整数范围
            Dim gs2 As Long
            sz = RichTextBox1.Lines
            jsd = 0
            gs2 = 0
            js = CreateObject("scripting.dictionary")

            If fcf = rsr Then
                If sz.Count > 30 Then
                    MsgBox(rsr & banb1 & "30" & banb2)
                    DataGridView1.Rows.Clear()
                    Exit Sub
                End If

            End If
            For jsd = 0 To UBound(sz)
                ' Every line, including empty ones, is counted, and every key is listed afterwards
                ' rather than only repeated ones; for a, b, a the grid shows a with 2 and b with
                ' 1.
                js(sz(jsd).ToString) = js(sz(jsd).ToString) + 1   '将数据和重复次数存的字典中
            Next
            f = js.keys
            DataGridView1.Columns.Clear()
            With DataGridView1
                .Columns.Add("1", "数据")
                .Columns.Add("1", "出现次数")
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                For jsd = 0 To UBound(f)
                    gs2 = .Rows.Add
                    .Rows(gs2).Cells(0).Value = f(jsd)
                    .Rows(gs2).Cells(1).Value = js(f(jsd))
                Next
            End With
            MessageBox.Show("统计成功")
        Catch ex As Exception
            MessageBox.Show("出错了," & ex.ToString)
        End Try
    End Sub


End Class
