' Shows comparison results in DataGridView1 and lets the user append whole rows from table A and
' table B as extra columns, or export everything. Option Compare Text makes every string
' comparison here case-insensitive, including rsr = fcf and the cell comparison that marks
' differences. form_arr(3) is true while the form is open: Load sets it and Closed clears it. Each
' append adds one column per column of arr1 or arr2. It fills row 0 from the row chosen in Form1
' and the later rows through dictionary lookups. A flag stops each append from running twice.
Option Compare Text
Public Class Form3
    Dim colt As Short
    Dim fr7jdt As New Form7jinduline
    Dim appended_a As Boolean = False
    Dim appended_b As Boolean = False

    ''' <summary>
    ''' Exports through daochu_excel after setting dao_name_string to this view's label; when rsr
    ''' equals fcf it only shows a message instead.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '全部数据全部导出
        If rsr = fcf Then
            MsgBox(rsr & nametext)
        Else
            dao_name_string = "两表不同"
            daochu_excel()
        End If
    End Sub

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.colt = Me.DataGridView1.ColumnCount
        form_arr(3) = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from mrrb with 6 columns and 20 rows by default. If iccut exceeds 5 or
    ''' mrrb has more than 17 rows, it switches to iccut + 2 columns and mrrb's row count plus 20
    ''' spare rows.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Dim i, j As Integer
        With DataGridView1
            .Rows.Clear()
            .Columns.Clear()
            .ColumnCount = 6
            .RowCount = 20
            If iccut > 5 Or UBound(mrrb, 1) > 16 Then
                .Rows.Clear()
                .Columns.Clear()
                .ColumnCount = iccut + 2
                .RowCount = UBound(mrrb, 1) + 20
            End If
            ' Narrows columns 1, 4, 7 and so on, which sit before the value pairs that start at 2,
            ' 5, 8.
            For j = 1 To iccut Step 3
                .Columns(j).Width = 22
            Next
            For i = 0 To UBound(mrrb, 1)
                If mrrb(i, 0) <> Nothing Then
                    .Rows(i).Cells(0).Value = mrrb(i, 0)
                    ' Compares each pair at j and j + 1 and turns both cells red when they differ;
                    ' for example, iccut = 8 gives pairs (2,3), (5,6) and (8,9), and the last pair
                    ' fits because ColumnCount is 10.
                    For j = 2 To iccut Step 3
                        If mrrb(i, j) <> Nothing Then
                            .Rows(i).Cells(j).Value = mrrb(i, j)
                            .Rows(i).Cells(j + 1).Value = mrrb(i, j + 1)
                            If .Rows(i).Cells(j).Value <> .Rows(i).Cells(j + 1).Value Then
                                .Rows(i).Cells(j).Style.BackColor = Color.Red
                                .Rows(i).Cells(j + 1).Style.BackColor = Color.Red
                            End If
                        End If
                    Next
                End If
            Next
            ' When rsr equals fcf, every cell from row index 3 downward is masked with "***".
            If rsr = fcf Then
                For i = 3 To .Rows.Count - 1
                    For j = 0 To .ColumnCount - 1
                        .Rows(i).Cells(j).Value = "***"
                    Next
                Next
            End If
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Form3_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        form_arr(3) = False
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        If appended_a Then
            MsgBox("A表数据已附表上")
            Exit Sub
        End If
        '附表A对应数据   
        Dim i, jh, kk As Integer
        kk = 0
        ' jh is the last existing column index, so the new columns start at jh + 1; Chr(i + 64)
        ' letters them, so 1 gives "A" and 2 gives "B".
        jh = Me.DataGridView1.Columns.Count - 1
        For i = 1 To UBound(arr1, 2)
            DataGridView1.Columns.Add(Me.DataGridView1.Columns.Count, "表A-" & Chr(i + 64) & "列")
        Next
        With DataGridView1
            For i = 1 To UBound(arr1, 2)
                ' Row 0 takes the table A row chosen in Form1, indexed by the number after the combo
                ' text's first character.
                .Rows(0).Cells(jh + i).Value = arr1(Val(Mid(Form1.ComboBox3_tabrow_a.Text, 2)), i)
            Next
            ' Each row from 1 to UBound(mrrb, 1) looks up its table A row by its own number as
            ' text, and rows with no key stay empty. The grid must already hold that many rows.
            For kk = 1 To UBound(mrrb, 1)
                If d_id_table_a_row_bt.exists(kk.ToString) Then
                    For i = 1 To UBound(arr1, 2)
                        .Rows(kk).Cells(jh + i).Value = arr1(d_id_table_a_row_bt(kk.ToString), i)
                    Next
                End If

            Next
        End With
        ' Set only at the end, the flag blocks a second append that would add another full set of
        ' columns.
        appended_a = True
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        If appended_b Then
            MsgBox("B表数据已附表上")
            Exit Sub
        End If
        Dim i, jh, kk As Integer
        kk = 0
        ' Mirrors the table A append using arr2, ComboBox3_tabrow_b and d_id_table_b_row_bt, with
        ' headers "表B-…".
        jh = Me.DataGridView1.Columns.Count - 1
        For i = 1 To UBound(arr2, 2)
            DataGridView1.Columns.Add(Me.DataGridView1.Columns.Count, "表B-" & Chr(i + 64) & "列")
        Next
        With DataGridView1
            For i = 1 To UBound(arr2, 2) ' 仅生成第一行数据
                .Rows(0).Cells(jh + i).Value = arr2(Val(Mid(Form1.ComboBox3_tabrow_b.Text, 2)), i)
            Next

            For kk = 1 To UBound(mrrb, 1)
                If d_id_table_b_row_bt.exists(kk.ToString) Then
                    For i = 1 To UBound(arr2, 2)
                        .Rows(kk).Cells(jh + i).Value = arr2(d_id_table_b_row_bt(kk.ToString), i)
                    Next
                End If
            Next
        End With
        appended_b = True
    End Sub


End Class
