' Builds a machine fingerprint in mqcstr from the first IP-enabled network adapter's MAC address
' and the processor id, then replaces it with its MD5 hex digest. Module1 uses that value as its
' database key. 清空对比结果 drops four of the result arrays declared in Module2.
Option Compare Text
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math
Imports System.Text
Imports System.Collections.Concurrent
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Module Module5
    Public mqcstr As String




#Region "提取mac"
    Public Sub ma()
        Dim objWMIService As Object
        Dim objitem As Object
        Dim maclist
        objWMIService = GetObject("Winmgmts:").InstancesOf("Win32_NetworkAdapterConfiguration")
        Dim i As Integer
        ' Only the first adapter with IPEnabled true is used; Exit For stops the search there.
        For Each objitem In objWMIService
            If objitem.IPEnabled = True Then

                maclist = Split(objitem.[MacAddress], ":")

                For i = 0 To UBound(maclist)
                    ' Each MAC part is prepended along with its index. For example,
                    ' AA:BB:CC:DD:EE:FF gives FF5EE4DD3CC2BB1AA0.
                    mqcstr = maclist(i) & i & mqcstr
                Next

                mqcstr = "2021" & mqcstr
                Exit For
            End If
        Next

        ' No IP-enabled adapter leaves mqcstr unset, so the method warns and exits without
        ' hashing, and the Module1 queries are skipped.
        If mqcstr = "" Then
            MsgBox("    你的电脑未接通网络，软件使用权限将受到影响！" & vbCr & "请先连通网络，连网后请重启软件")
            Exit Sub
        End If

        Dim objWMIService2
        Dim objItems2
        Dim strUUID2 As String = ""
        objWMIService2 = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor")

        For Each objItems2 In objWMIService2
            ' With several processors, the last one's id is kept.
            strUUID2 = objItems2.ProcessorId
        Next
        If Len(strUUID2) > 0 Then
            For i = 1 To Len(strUUID2)
                ' Characters are prepended with a 1-based index. For example, id AB adds B2A1 in
                ' front of the MAC part.
                mqcstr = Mid(strUUID2, i, 1) & i & mqcstr
            Next
        End If

        If mqcstr <> "" Then
            Dim hasher As MD5 = New MD5CryptoServiceProvider
            Dim bys = hasher.ComputeHash(Encoding.UTF8.GetBytes(mqcstr))

            ' BitConverter gives 16 uppercase hex pairs joined by dashes, so removing the dashes
            ' leaves a 32-character key.
            Dim md5str = BitConverter.ToString(bys)
            mqcstr = md5str.Replace("-", "")
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Only mrrar1, mrrar2, mrrb and mrrx are released; the mrr_not_id arrays are left as they are.
    ''' </summary>
    Public Sub 清空对比结果()
        mrrar1 = Nothing
        mrrar2 = Nothing
        mrrb = Nothing
        mrrx = Nothing

    End Sub
End Module
