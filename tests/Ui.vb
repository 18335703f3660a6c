Imports System.Reflection
Imports System.Threading
Imports twotableduib

''' <summary>
''' Runs the program's forms on one UI thread, as the program does, with Form1 shown through its
''' default instance. A timer on that thread answers the message boxes and file dialogs that the
''' code opens, and keeps each message's text.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answer to a Yes/No message box.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    Private host As Control
    Private pendingDialog As FileDialog
    Private pendingFile As String

    Friend ReadOnly Property Forms As Global.twotableduib.My.MyProject.MyForms
        Get
            Return Global.twotableduib.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(action As Action)
        If host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim ui As New Thread(Sub()
                                     host = New Control
                                     Dim unused = host.Handle
                                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler timer.Tick, AddressOf AnswerDialogs
                                     timer.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            ui.IsBackground = True
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            If Not Forms.Form1.Visible Then Forms.Form1.Show()
                            Messages.Clear()
                            action()
                        Catch ex As Exception
                            failure = ex
                        Finally
                            Answer = DialogResult.Yes
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each open In Application.OpenForms.Cast(Of Form).ToList()
            Dim kind = open.GetType().Name
            If kind = "MessageBoxForm" Then
                Messages.Add(CStr(open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open)))
                open.DialogResult = Answer
            ElseIf kind = "DialogForm" And pendingDialog Is Nothing Then
                open.DialogResult = DialogResult.Cancel
            ElseIf kind = "DialogForm" Then
                ' Types the file name and presses Open or Save, as a user would.
                Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pendingDialog)
                CType(field("fileNameComboBox"), ComboBox).Text = pendingFile
                Dim dialog = pendingDialog
                pendingDialog = Nothing
                GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog, {Nothing, EventArgs.Empty})
            End If
        Next
    End Sub

    ''' <summary>
    ''' The file that the next file dialog of the program is given.
    ''' </summary>
    Public Sub Choose(dialog As FileDialog, file As String)
        pendingDialog = dialog
        pendingFile = file
    End Sub

    Public Function Temp(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "twotableduib-tests")
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' Writes rows (one sheet each) to an .xlsx, or the first sheet to a .csv, through the
    ''' program's Excel stand-in.
    ''' </summary>
    Public Function Book(name As String, ParamArray sheets As Object()()()) As String
        Dim file = Temp(name)
        If name.EndsWith(".csv") Then
            IO.File.WriteAllLines(file, sheets(0).Select(Function(r) String.Join(",", r)))
            Return file
        End If
        Dim excel As New Global.twotableduib.Excel.Application
        Dim workbook = excel.Workbooks.Add()
        For s = 0 To sheets.Length - 1
            Dim rows = sheets(s)
            If rows.Length = 0 Then Continue For
            Dim values(rows.Length - 1, rows.Max(Function(r) r.Length) - 1) As Object
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    values(r, c) = rows(r)(c)
                Next
            Next
            workbook.Worksheets(s + 1).Range("a1").Resize(rows.Length, values.GetLength(1)).Value = values
        Next
        workbook.SaveAs(file)
        Return file
    End Function

    Public Function Row(ParamArray cells As Object()) As Object()
        Return cells
    End Function

    ''' <summary>
    ''' Table A: keys 1-6, 8 twice and 9; table B: keys 1-8 and 10. Key 2's amount differs, and
    ''' key 3's name differs only in case.
    ''' </summary>
    Public ReadOnly TableA As Object()() = {
        Row("编号", "姓名", "金额"), Row(1, "张三", 100), Row(2, "李四", 200), Row(3, "wang", 300),
        Row(4, "赵六", 400), Row(5, "钱七", 500), Row(6, "孙八", 600), Row(8, "吴十", 800),
        Row(8, "郑一", 900), Row(9, "陈九", 990)}
    Public ReadOnly TableB As Object()() = {
        Row("编号", "姓名", "金额"), Row(1, "张三", 100), Row(2, "李四", 250), Row(3, "WANG", 300),
        Row(4, "赵六", 400), Row(5, "钱七", 500), Row(6, "孙八", 600), Row(7, "周七", 700),
        Row(8, "吴十", 800), Row(10, "冯二", 1000)}

    Public Sub LoadA(file As String)
        Choose(Forms.Form1.OpenFileDialog1, file)
        Forms.Form1.Button1.PerformClick()
    End Sub

    Public Sub LoadB(file As String)
        Choose(Forms.Form1.OpenFileDialog1, file)
        Forms.Form1.Button2.PerformClick()
    End Sub

    Public Sub LoadTables()
        LoadA(Book("a.xlsx", TableA))
        LoadB(Book("b.xlsx", TableB))
    End Sub

    ''' <summary>
    ''' Imports both tables, sets column A as the key pair and compares, by the given comparison
    ''' columns or by the key alone.
    ''' </summary>
    Public Sub Compare(Optional columns As String = "")
        LoadTables()
        With Forms.Form1
            .ComboBox1.SelectedIndex = 0
            .ComboBox2.SelectedIndex = 0
            .TextBox3.Text = columns
            .Button3.PerformClick()
        End With
    End Sub

    Public Function Cells(grid As DataGridView) As String()()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) $"{c.Value}").ToArray()).ToArray()
    End Function

    Public Function Keys(grid As DataGridView) As String()
        Return Cells(grid).Skip(1).Select(Function(r) r(0)).ToArray()
    End Function

    Public Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Last()
    End Function
End Module
