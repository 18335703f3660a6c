' Compares two tables loaded into arr1 and arr2 by matching rows on one or more key column pairs,
' then sorts every row into shared result arrays and row lists. Each table's rows are keyed by
' joining their trimmed key values, and a Scripting.Dictionary maps each key to the row numbers
' that carry it. A pass over A's keys and then B's keys files rows as matched (mrrx), differing
' (mrrb), present in only one table (mrrar1, mrrar2) or sharing a key with other rows
' (mrr_not_id_ar1, mrr_not_id_ar2). Row 0 of each result array holds headers from the chosen
' header row. Option Compare Text makes the cell value comparisons case-insensitive.
Option Compare Text

Imports MySql.Data.MySqlClient
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs arr1, arr2, the row-range combo boxes and the key pairs in GroupBox1 (built by
    ''' add_id_table when the box is empty); it fills the result arrays and row lists that later
    ''' export steps read.
    ''' </summary>
    Sub compare_tables()
        Dim i As Long = 0
        Dim j As Long = 0
        Dim k As Integer = 0
        Dim rr
        Dim msgstr As String = ""
        Dim msgstr1 As String = ""
        Dim xy As Integer = 0
        Dim dic1, dic2
        dic1 = CreateObject("scripting.dictionary")
        dic2 = CreateObject("scripting.dictionary")
        Dim dict_a As New Dictionary(Of Object, Object), dict_b As New Dictionary(Of Object, Object)
        Dim keya, keyb
        Dim a_str As String = ""
        Dim b_str As String = ""
        ' Each result counter is pre-incremented before use, so data rows start at index 1 and
        ' index 0 stays free for the header row.
        x_r = 0
        b_r = 0
        ar1_r = 0
        ar2_r = 0
        not_ar1_r = 0
        not_ar2_r = 0

        row_cler()

        Dim mqcstr = Module5.mqcstr

        If TextBox1.Text = Nothing Then
            MessageBox.Show("请选择表A")
            ToolStripProgressBar1.Value = 0
            Exit Sub
        ElseIf TextBox2.Text = Nothing Then
            MessageBox.Show("请选择表B")
            ToolStripProgressBar1.Value = 0
            Exit Sub
        End If

        If GroupBox1.Controls.Count < 1 Then
            If ComboBox1.Text = Nothing Then
                MsgBox("请先择A表主列")
                Exit Sub
            ElseIf ComboBox2.Text = Nothing Then
                MsgBox("请先择B表主列")
                Exit Sub
            Else
                add_id_table()
            End If
        End If


        ' When mqcstr is empty, the comparison stops without a message if either table's row upper
        ' bound is above 101.
        If (Len(mqcstr) < 1 And UBound(arr1) > 101) Or (Len(mqcstr) < 1 And UBound(arr2) > 101) Then
            ToolStripProgressBar1.Value = 0
            Exit Sub
        End If


        ReDim mrrar1(UBound(arr1, 1), UBound(arr1, 2))
        ReDim mrrar2(UBound(arr2, 1), UBound(arr2, 2))
        ReDim mrr_not_id_ar1(UBound(arr1, 1), UBound(arr1, 2))
        ReDim mrr_not_id_ar2(UBound(arr2, 1), UBound(arr2, 2))

        ' This first sizing takes the larger table's row count; the column count is replaced a few
        ' lines below once the number of key and compare pairs is known.
        If UBound(arr1, 1) > UBound(arr2, 1) Then
            If ic1 > ic2 Then
                ReDim mrrb(UBound(arr1, 1), (ic1 * 3) + 2)
                ReDim mrrx(UBound(arr1, 1), (ic1 * 3) + 2)
            Else
                ReDim mrrb(UBound(arr1, 1), (ic2 * 3) + 2)
                ReDim mrrx(UBound(arr1, 1), (ic2 * 3) + 2)
            End If
        Else
            If ic1 > ic2 Then
                ReDim mrrb(UBound(arr2, 1), (ic1 * 3) + 2)
                ReDim mrrx(UBound(arr2, 1), (ic1 * 3) + 2)
            Else
                ReDim mrrb(UBound(arr2, 1), (ic2 * 3) + 2)
                ReDim mrrx(UBound(arr2, 1), (ic2 * 3) + 2)
            End If
        End If

        Dim q As Long
        ' One row per key pair: column 0 holds the A column and column 1 the B column.
        Dim idcolumn(d_column_id_a.count - 1, 1)

        For i = 0 To UBound(idcolumn, 1)
            ' Takes the sixth character of the text before "-" as the A column letter and the
            ' first character after it as the B column letter, reading the GroupBox1 control named
            ' for pair i+1.
            idcolumn(i, 0) = Mid(Split(GroupBox1.Controls("第" & i + 1 & "主列").Text, "-")(0), 6, 1)
            idcolumn(i, 1) = Microsoft.VisualBasic.Left(Split(GroupBox1.Controls("第" & i + 1 & "主列").Text, "-")(1), 1)
        Next

        For i = 0 To UBound(idcolumn, 1)
            ' Turns a column letter into a 1-based column number, so "A" gives 1 and "C" gives 3.
            idcolumn(i, 0) = Asc(idcolumn(i, 0)) - 64
            idcolumn(i, 1) = Asc(idcolumn(i, 1)) - 64
        Next
        ' Layout is the key columns at 0..U (U = last key index), then three columns per compare
        ' pair with A's value at U+(k+1)*3-1 and B's at U+(k+1)*3. With one key and two pairs,
        ' values go to 2,3 and 5,6, and the width is 0 + 2*3 = 6.
        ReDim mrrb(UBound(mrrb, 1), UBound(idcolumn, 1) _
     + (UBound(Split(TextBox3.Text, "|")) + 1) * 3)

        ReDim mrrx(UBound(mrrx, 1), UBound(idcolumn, 1) _
   + (UBound(Split(TextBox3.Text, "|")) + 1) * 3)
        For k = 0 To UBound(idcolumn, 1)
            ' The header row is the number after the first character of the header-row text.
            mrrb(0, k) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), idcolumn(k, 0))
            mrrx(0, k) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), idcolumn(k, 0))
        Next

        ToolStripProgressBar1.Minimum = 0
        ' The maximum covers both row loops plus both key loops, since there are never more keys
        ' than rows. A rows 2..11 and B rows 2..21 give (9+19)*2+5 = 61, while z reaches at most
        ' 10+20+10+20 = 60.
        ToolStripProgressBar1.Maximum = (ComboBox3_down.Text - ComboBox3_up.Text + (ComboBox5_down.Text - ComboBox5_up.Text)) * 2 + 5
        Dim z As Long = 0
        For i = ComboBox3_up.Text To ComboBox3_down.Text ''记录A表主列数据，并对比相同数据的行，加到数组中，
            z = z + 1
            ToolStripProgressBar1.Value = z
            msgstr = Nothing
            ' Builds the row key, so key values " x" and "y" give "|x|y"; B rows are keyed the
            ' same way using the B column of each pair.
            For k = 0 To UBound(idcolumn, 1)
                msgstr = msgstr & "|" & Trim(arr1(i, idcolumn(k, 0)))
            Next
            ' Rows whose key cells are all blank are skipped and land in no result array.
            If Replace(msgstr, "|", "") <> "" Then

                ' Appends the row number, so a key on rows 3 and 7 holds "\3\7". After Split,
                ' index 0 is empty, which is why the loops below start at 1 and UBound greater
                ' than 1 means the key is on more than one row.
                dic1(msgstr) = dic1(msgstr) & "\" & i

            End If

        Next

        For i = ComboBox5_up.Text To ComboBox5_down.Text ''记录B表主列数据，并对比相同数据的行，加到数组中，
            z = z + 1
            ToolStripProgressBar1.Value = z
            msgstr1 = Nothing
            For k = 0 To UBound(idcolumn, 1)
                msgstr1 = msgstr1 & "|" & Trim(arr2(i, idcolumn(k, 1)))


            Next
            If Replace(msgstr1, "|", "") <> "" Then

                dic2(msgstr1) = dic2(msgstr1) & "\" & i

            End If
        Next

        ' Key lookups use the dictionary's default binary comparison, so keys differing only in
        ' letter case do not match even under Option Compare Text.
        keya = dic1.Keys()
        keyb = dic2.keys()
        ''读取所有序号
        If TextBox3.Text = Nothing Then
            If MsgBox("是否只对比主列？", vbYesNo) = vbYes Then
                ReDim mrrb(UBound(arr1, 1) + UBound(arr2, 1), UBound(mrrb, 2))
                For i = 0 To UBound(keya)
                    z = z + 1
                    ToolStripProgressBar1.Value = z
                    rr = Split(dic1(keya(i)), "\")

                    If dic2.exists(keya(i)) Then '''dic2中有相同数据

                        '''将dic2中KEY值对应数组重新拆分，计算数组上限
                        '''如果dic2中相同的数据是多行的话

                        Dim rr1() As String = Split(dic2(keya(i)), "\")
                        ' If the key repeats on either side, the match is ambiguous, so every A
                        ' row with that key goes to the not-unique array instead of the matched
                        ' one.
                        If UBound(rr) > 1 Or UBound(rr1) > 1 Then
                            '' 如果在A表中是多幸，B表只有一行的时候，全写进A表中

                            For j = 1 To UBound(rr)
                                not_ar1_r = not_ar1_r + 1
                                this_sht_r_a_not_dy.Add(rr(j))
                                ' Copies the whole source row, shifting 1-based source columns to
                                ' 0-based output columns.
                                For k = 1 To UBound(arr1, 2)
                                    mrr_not_id_ar1(not_ar1_r, k - 1) = arr1(rr(j), k)
                                Next
                            Next


                        Else

                            ' Reached only when each side has exactly one row, so rr1(1) and rr(1)
                            ' are the single matched rows.
                            this_sht_r_b_x.Add(rr1(1))
                            '''如果只是一行，就将相同数据写到x表中，写入x表数组， 

                            For j = 1 To UBound(rr)

                                this_sht_r_a_x.Add(rr(j))
                                x_r = x_r + 1
                                '''将用于对比的公共列中相同数据行数列出来，方便后续将完全相同数据从x表中导出

                                d_id_table_a_row(x_r.ToString) = rr(j)
                                d_id_table_b_row(x_r.ToString) = rr1(1)

                                For k = 0 To UBound(idcolumn, 1)
                                    mrrx(x_r, k) = arr1(rr(j), idcolumn(k, 0))
                                Next
                            Next

                        End If


                    Else
                        ' A key missing from B sends every A row carrying it to the A-only array.
                        For j = 1 To UBound(rr)
                            ar1_r = ar1_r + 1
                            this_sht_r_a_dy.Add(rr(j))
                            For k = 1 To UBound(arr1, 2)
                                mrrar1(ar1_r, k - 1) = arr1(rr(j), k)
                            Next

                        Next

                    End If
                Next

                For i = 0 To UBound(keyb) '''dic2中不在dic1中的
                    z = z + 1
                    ToolStripProgressBar1.Value = z
                    rr = Split(dic2(keyb(i)), "\")

                    ' Single-row matches were already recorded in the A pass, so this pass only
                    ' adds B-only rows and B rows whose key repeats.
                    If Not dic1.exists(keyb(i)) Then

                        For j = 1 To UBound(rr)

                            this_sht_r_b_dy.Add(rr(j))
                            ar2_r = ar2_r + 1
                            For k = 1 To UBound(arr2, 2)
                                mrrar2(ar2_r, k - 1) = arr2(rr(j), k)
                            Next
                            ''后续处理，将dic2中不在dict1中的数据，都导出所有数据
                        Next
                    Else

                        Dim rr1() As String = Split(dic1(keyb(i)), "\")
                        If UBound(rr) > 1 Or UBound(rr1) > 1 Then
                            For q = 1 To UBound(rr)
                                this_sht_r_b_not_dy.Add(rr(q))
                                not_ar2_r = not_ar2_r + 1
                                For k = 1 To UBound(arr2, 2)
                                    mrr_not_id_ar2(not_ar2_r, k - 1) = arr2(rr(q), k)
                                Next
                            Next
                        End If


                    End If
                Next


            Else
                ToolStripProgressBar1.Value = 0
                Exit Sub

            End If


        Else

            ' Each pipe-separated entry names a compare pair by its first character (A column) and
            ' last character (B column), so "C-E" compares A's column 3 with B's column 5.
            rr = Split(TextBox3.Text, "|")
            Dim cmpcolumn(UBound(rr), 1)
            Dim Myr1 As String = ""
            Dim myr2 As String = ""
            Dim rr1

            Dim s_a As New List(Of String)
            Dim s_b As New List(Of String)

            ' Accepted column names are the numbers 1 to column count + 1 and the letters from "A"
            ' onward over the same count.
            For k = 1 To DataGridView1.Columns.Count + 1
                s_a.Add(k.ToString)
                s_a.Add(Chr(k + 64))
            Next
            For k = 1 To DataGridView2.Columns.Count + 1
                s_b.Add(k.ToString)
                s_b.Add(Chr(k + 64))
            Next

            For i = 0 To UBound(cmpcolumn, 1)

                Myr1 = UCase(Microsoft.VisualBasic.Left(rr(i), 1))
                myr2 = UCase(Microsoft.VisualBasic.Right(rr(i), 1))

                If Not s_a.Contains(Myr1) Then


                    MsgBox("对比列" & Myr1 & "不是A表数据列，请重新设置", , app_title)
                    ToolStripProgressBar1.Value = 0
                    Exit Sub
                Else

                End If

                If Not s_b.Contains(myr2) Then

                    MsgBox("对比列" & myr2 & "不是B表数据列，请重新设置", , app_title)
                    ToolStripProgressBar1.Value = 0
                    Exit Sub
                Else

                End If

                ' A letter becomes its column number; a digit stays as its text and serves
                ' directly as the column number.
                If Asc(Myr1) > 64 And Asc(Myr1) < 91 Then
                    cmpcolumn(i, 0) = Asc(Myr1) - 64
                Else
                    cmpcolumn(i, 0) = Myr1
                End If
                If Asc(myr2) > 64 And Asc(myr2) < 91 Then
                    cmpcolumn(i, 1) = Asc(myr2) - 64
                Else
                    cmpcolumn(i, 1) = myr2
                End If
            Next


            For k = 0 To UBound(cmpcolumn, 1)
                ' Header row 0 of the compare columns takes A's header for the A value and B's
                ' header row for the B value.
                mrrb(0, UBound(idcolumn, 1) + (k + 1) * 3 - 1) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), cmpcolumn(k, 0))

                mrrb(0, UBound(idcolumn, 1) + (k + 1) * 3) = arr2(Val(Mid(ComboBox3_tabrow_b.Text, 2)), cmpcolumn(k, 1))

                mrrx(0, UBound(idcolumn, 1) + (k + 1) * 3 - 1) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), cmpcolumn(k, 0))

                mrrx(0, UBound(idcolumn, 1) + (k + 1) * 3) = arr2(Val(Mid(ComboBox3_tabrow_b.Text, 2)), cmpcolumn(k, 1))
            Next

            For i = 0 To UBound(keya)
                z = z + 1
                ToolStripProgressBar1.Value = z
                rr = Split(dic1(keya(i)), "\")

                If dic2.exists(keya(i)) Then

                    rr1 = Split(dic2(keya(i)), "\")

                    If UBound(rr) > 1 Or UBound(rr1) > 1 Then

                        For q = 1 To UBound(rr)

                            not_ar1_r = not_ar1_r + 1
                            this_sht_r_a_not_dy.Add(rr(q))
                            For k = 1 To UBound(arr1, 2)
                                mrr_not_id_ar1(not_ar1_r, k - 1) = arr1(rr(q), k)
                            Next
                        Next

                    Else

                        ' Stops at the first pair whose values differ.
                        For k = 0 To UBound(cmpcolumn, 1)

                            a_str = arr1(rr(1), cmpcolumn(k, 0))


                            b_str = arr2(rr1(1), cmpcolumn(k, 1))

                            If a_str <> b_str Then
                                Exit For
                            End If
                        Next


                        ' k equals the pair count only when the loop ran to the end. With two
                        ' pairs, a difference in the second leaves k = 1, so the row goes to mrrb;
                        ' all equal leaves k = 2, so it goes to mrrx.
                        If k <> UBound(cmpcolumn, 1) + 1 Then

                            this_sht_r_a_b.Add(rr(1))
                            this_sht_r_b_b.Add(rr1(1))

                            b_r = b_r + 1

                            '''将用于对比的公共列中相同数据行数列出来，方便后续将完全相同数据从x表中导出

                            d_id_table_a_row_bt(b_r.ToString) = rr(1)
                            d_id_table_b_row_bt(b_r.ToString) = rr1(1)

                            For xy = 0 To UBound(idcolumn, 1)
                                mrrb(b_r, xy) = arr1(rr(1), idcolumn(xy, 0))
                            Next

                            For xy = 0 To UBound(cmpcolumn, 1)

                                mrrb(b_r, UBound(idcolumn, 1) + (xy + 1) * 3 - 1) = arr1(rr(1), cmpcolumn(xy, 0))
                                mrrb(b_r, UBound(idcolumn, 1) + (xy + 1) * 3) = arr2(rr1(1), cmpcolumn(xy, 1))
                            Next

                        Else

                            ' Fully equal rows go into mrrx with their key values and both sides
                            ' of every compare pair, and their source rows go into the x lists and
                            ' maps.
                            x_r = x_r + 1
                            For k = 0 To UBound(idcolumn, 1)
                                mrrx(x_r, k) = arr1(rr(1), idcolumn(k, 0))
                            Next

                            For xy = 0 To UBound(cmpcolumn, 1)
                                mrrx(x_r, UBound(idcolumn, 1) + (xy + 1) * 3 - 1) = arr1(rr(1), cmpcolumn(xy, 0))
                                mrrx(x_r, UBound(idcolumn, 1) + (xy + 1) * 3) = arr2(rr1(1), cmpcolumn(xy, 1))
                            Next
                            this_sht_r_a_x.Add(rr(1))
                            this_sht_r_b_x.Add(rr1(1))
                            d_id_table_a_row(x_r.ToString) = rr(1)
                            d_id_table_b_row(x_r.ToString) = rr1(1)
                        End If

                    End If
                Else
                    '''这部分即是A表中不与B表对应相同数据的全部数据
                    For j = 1 To UBound(rr)
                        ar1_r = ar1_r + 1
                        this_sht_r_a_dy.Add(rr(j))
                        For k = 1 To UBound(arr1, 2)
                            mrrar1(ar1_r, k - 1) = arr1(rr(j), k)
                        Next
                    Next

                End If
            Next

            For i = 0 To UBound(keyb) '''dic2中不在dic1中的

                z = z + 1
                ToolStripProgressBar1.Value = z
                rr = Split(dic2(keyb(i)), "\")

                If dic1.exists(keyb(i)) Then

                    rr1 = Split(dic1(keyb(i)), "\")


                    ' Rows whose key is unique on both sides were already filed during the A pass,
                    ' so nothing is done for them here.
                    If UBound(rr) > 1 Or UBound(rr1) > 1 Then

                        For q = 1 To UBound(rr)
                            this_sht_r_b_not_dy.Add(rr(q))
                            not_ar2_r = not_ar2_r + 1
                            For k = 1 To UBound(arr2, 2)
                                mrr_not_id_ar2(not_ar2_r, k - 1) = arr2(rr(q), k)
                            Next
                        Next



                    Else


                    End If

                Else
                    For j = 1 To UBound(rr)
                        ar2_r = ar2_r + 1
                        this_sht_r_b_dy.Add(rr(j))
                        For k = 1 To UBound(arr2, 2)
                            mrrar2(ar2_r, k - 1) = arr2(rr(j), k)
                        Next
                    Next

                End If
            Next

        End If

        ' Header rows for the full-row arrays are written last, copying every column of the chosen
        ' header row with the same 1-to-0 column shift.
        For k = 1 To UBound(arr1, 2)

            mrrar1(0, k - 1) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), k)
            mrr_not_id_ar1(0, k - 1) = arr1(Val(Mid(ComboBox3_tabrow_a.Text, 2)), k)

        Next


        For k = 1 To UBound(arr2, 2)

            mrrar2(0, k - 1) = arr2(Val(Mid(ComboBox3_tabrow_b.Text, 2)), k)
            mrr_not_id_ar2(0, k - 1) = arr2(Val(Mid(ComboBox3_tabrow_b.Text, 2)), k)
        Next
        ' Marks the comparison as done through the shared panduan field.
        panduan = "已对比"


        MsgBox("对比完成")
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
