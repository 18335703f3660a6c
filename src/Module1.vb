' Loads per-machine lookup data from a MySQL table, keyed by the fingerprint that ma in Module5
' leaves in mqcstr, so ma must run first. tset fills daa with column 1 mapped to column 3 of each
' row whose name equals that fingerprint. tsetuseinfor fills daause the same way from column 5,
' then replaces the shared date dt from Module2 with the server's current time. Both seed one
' fixed entry before doing anything else.
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Module Module1
    ''' <summary>
    ''' Keys are column-1 text; values are column-3 text, except the seeded entry, which holds a
    ''' Date, so Object is used for both.
    ''' </summary>
    Public daa As New Dictionary(Of Object, Object)

    Public daause As New Dictionary(Of Object, Object)

    Public Sub tset()

        ' This is seeded before the fingerprint check, so the entry exists even on an early exit.
        ' A database row with the same key text overwrites it.
        daa("1233366") = #3/30/2022#
        ' Len of Nothing is 0, so calling this before ma, or after ma found no network adapter,
        ' skips the database entirely.
        If Len(mqcstr) < 1 Then
            Exit Sub


        End If
        Dim connSTR As MySqlConnection

        Dim SERVER As String = "mysql.example" '数据库服务器IP
        Dim UID As String = "YOUR_DB_USER" '用户名
        Dim PWD As String = "YOUR_DB_PASSWORD" '密码
        Dim connString As String = String.Format("server={0};user id={1}; password={2}; database=mysql;charset=utf8", SERVER, UID, PWD)
        ' MySqlConnection连接对象
        connSTR = New MySqlConnection(connString)

        connSTR.Open()

        ' The fingerprint is passed as the @name parameter rather than joined into the SQL text.
        Dim sqlstr As String = "SELECT * FROM sl123.two_table_new where name= @name" '查询语句
        Dim SqlCmd As New MySqlCommand(sqlstr, connSTR)
        SqlCmd.Parameters.AddWithValue("@name", mqcstr)
        Dim SqlDataReader As MySqlDataReader = SqlCmd.ExecuteReader()
        ' The first Read moves onto row one, and the Do...Loop While body runs once per row. When
        ' several rows share a column-1 value, the last row read wins.
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()
            Do
                daa(SqlDataReader.Item(1).ToString) = SqlDataReader.Item(3).ToString


            Loop While SqlDataReader.Read()
        End If
        SqlDataReader.Close()
        connSTR.Close()
        connSTR = Nothing
        SqlDataReader = Nothing

    End Sub

    Public Sub tsetuseinfor()

        ' This is seeded for the same reason as in tset, so it survives an early exit.
        daause("1233366") = "yi"
        If Len(mqcstr) < 1 Then
            Exit Sub


        End If
        Dim connSTR As MySqlConnection

        Dim SERVER As String = "mysql.example" '数据库服务器IP
        Dim UID As String = "YOUR_DB_USER" '用户名
        Dim PWD As String = "YOUR_DB_PASSWORD" '密码
        Dim connString As String = String.Format("server={0};user id={1}; password={2}; database=mysql;charset=utf8", SERVER, UID,
            PWD)


        ' MySqlConnection连接对象
        connSTR = New MySqlConnection(connString)

        connSTR.Open()

        Dim sqlstr As String = "SELECT * FROM sl123.two_table_new where name=@name" '查询语句

        Dim SqlCmd As New MySqlCommand(sqlstr, connSTR)
        SqlCmd.Parameters.AddWithValue("@name", mqcstr)
        Dim SqlDataReader As MySqlDataReader = SqlCmd.ExecuteReader()
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()
            Do
                daause(SqlDataReader.Item(1).ToString) = SqlDataReader.Item(5).ToString


            Loop While SqlDataReader.Read()
        End If
        ' MySqlConnection allows one open reader at a time, so this reader must be closed before
        ' the NOW() query runs on the same connection.
        SqlDataReader.Close()


        ' dt starts as the local date with no time. From here on it holds the server's date and
        ' time of day.
        sqlstr = "SELECT NOW()"
        SqlCmd = New MySqlCommand(sqlstr, connSTR)
        SqlDataReader = SqlCmd.ExecuteReader()


        SqlDataReader.Read()

        Do
            ' NOW() returns a single row, so the loop assigns once. CDate converts the returned
            ' value to a Date.
            dt = CDate(SqlDataReader.Item(0))


        Loop While SqlDataReader.Read()


        connSTR.Close()
        connSTR = Nothing
        SqlDataReader = Nothing

    End Sub

    Public Sub sjk()

    End Sub
End Module
