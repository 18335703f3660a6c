Imports twotableduib

Public Class JobTests
    <Fact>
    Public Sub J1_StartOpensTheTrialEdition()
        Run(Sub()
                Assert.EndsWith("_试用版", Forms.Form1.Text)
                Assert.Equal(32, mqcstr.Length)
                ' The licence server's clock replaced the local date: the lookup ran.
                Assert.NotEqual(Now.Date, Module2.dt)
                Assert.Equal(fcf, rsr)
            End Sub)
    End Sub

    <Fact>
    Public Sub J2_ImportTableA()
        Run(Sub()
                LoadA(Book("a.xlsx", TableA))
                With Forms.Form1
                    Assert.Equal(TableA.Length, .DataGridView1.Rows.Count - 1)
                    Assert.Equal("wang", .DataGridView1.Rows(3).Cells(1).Value)
                    Assert.True(.DataGridView1.Rows(0).DefaultCellStyle.Font.Bold)
                    Assert.Equal(10, .ComboBox3_up.Items.Count)
                    Assert.Equal("2", .ComboBox3_up.Text)
                    Assert.Equal("10", .ComboBox3_down.Text)
                    Assert.Equal("A列(编号)", .ComboBox1.Items(0))
                    Assert.Equal({"Sheet1", "Sheet2", "Sheet3"}, .ComboBox_sheetname_a.Items.Cast(Of String).ToArray())
                End With
            End Sub)
    End Sub
End Class
