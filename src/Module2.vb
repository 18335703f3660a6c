' Holds the program's shared state: an Excel automation instance, edition and trial label strings,
' result arrays with their row counters, eight row-number lists and four late-bound dictionaries.
' row_cler resets the lists and dictionaries and closes four result forms. The result arrays are
' cleared separately by 清空对比结果 in Module5.
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math
Imports System.Collections.Concurrent
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Module Module2
    ''' <summary>
    ''' Module fields are initialised on first access to the module, so touching any Module2 member
    ''' starts Excel through COM. That fails if Excel cannot be created.
    ''' </summary>
    Public appexcel As Object = CreateObject("excel.application")

    ''' <summary>
    ''' This is overwritten with server time by tsetuseinfor in Module1.
    ''' </summary>
    Public dt As Date = Now().Date()

    Public rsr As String = "试用版"

    Public nametext As String = "不支持导出"

    Public nametext2 As String = "可点击下方几个按钮查看对比结果"
    Public banb1 As String = "表格数据行数不得大于"
    Public banb2 As String = "行,请升级版软件版本"


    Public panduan As String = "未对比"


    Public fcf As String = "试用版"

    Public fr9 As New Form9chachong


    Public namecj As String = "初级版"

    Public namezj As String = "中级版"
    Public namegj As String = "高级版"

    '总工作薄
    Public appworkbook
    '总工作表
    Public Appsheet
    Public arr1(,) As Object
    Public arr2(,) As Object


    Public apprange


    Public form2bt As Form
    Public btdate As DataGridView

    Public mrrx(,) As Object
    Public mrrb(,) As Object
    Public mrrar1(,) As Object
    Public mrrar2(,) As Object
    Public mrr_not_id_ar1(,) As Object
    Public mrr_not_id_ar2(,) As Object
    ''' <summary>
    ''' The array has an upper bound of 10, so it holds 11 slots.
    ''' </summary>
    Public form_arr(10)
    Public app_title As String = "小东Excel两表对比助手"
    Public iccut As Short
    Public columnsmax As String = "A"
    Public x_r As Long = 0
    Public b_r As Long = 0
    Public ar1_r As Long = 0
    Public ar2_r As Long = 0
    Public not_ar1_r As Long = 0
    Public not_ar2_r As Long = 0
    ''' <summary>
    ''' These are Long row-number lists, split by a/b and by x, b, dy and not_dy as the names stand.
    ''' row_cler empties all of them.
    ''' </summary>
    Public this_sht_r_a_x As New List(Of Long)
    Public this_sht_r_a_b As New List(Of Long)
    Public this_sht_r_a_dy As New List(Of Long)
    Public this_sht_r_a_not_dy As New List(Of Long)
    Public this_sht_r_b_x As New List(Of Long)
    Public this_sht_r_b_b As New List(Of Long)
    Public this_sht_r_b_dy As New List(Of Long)
    Public this_sht_r_b_not_dy As New List(Of Long)
    ''' <summary>
    ''' These are late-bound COM Scripting.Dictionary objects, so removeall below is resolved only
    ''' at run time.
    ''' </summary>
    Public d_id_table_a_row = CreateObject("scripting.dictionary")
    Public d_id_table_b_row = CreateObject("scripting.dictionary")
    Public d_id_table_a_row_bt = CreateObject("scripting.dictionary")
    Public d_id_table_b_row_bt = CreateObject("scripting.dictionary")
    Public duerr(,) As Object
    Public Sub du_ex()

    End Sub
    ''' <summary>
    ''' Only the lists and dictionaries are emptied here; the mrr arrays and the counters keep their
    ''' values. The data is cleared before Form3, Form8, Form5 and Form6 are closed.
    ''' </summary>
    Public Sub row_cler()
        this_sht_r_a_x.Clear()
        this_sht_r_a_b.Clear()
        this_sht_r_a_dy.Clear()
        this_sht_r_a_not_dy.Clear()
        this_sht_r_b_x.Clear()
        this_sht_r_b_b.Clear()
        this_sht_r_b_dy.Clear()
        this_sht_r_b_not_dy.Clear()
        d_id_table_a_row.removeall()
        d_id_table_b_row.removeall()
        d_id_table_a_row_bt.removeall()
        d_id_table_b_row_bt.removeall()
        Form3.Close()
        Form8.Close()
        Form5.Close()
        Form6.Close()

    End Sub
End Module
