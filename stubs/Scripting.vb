' Stand-in for the Windows Scripting runtime (scrrun.dll), which can't be had here: CreateObject
' finds this class by its ProgId. Only the members that the program calls.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Namespace Scripting

    ''' <summary>
    ''' Keys keep their insertion order and compare case-sensitively; reading a missing key adds it
    ''' with an empty value.
    ''' </summary>
    <ProgId("Scripting.Dictionary")>
    Public Class Dictionary
        Private ReadOnly items As New OrderedDictionary

        Default Public Property Item(Key As Object) As Object
            Get
                If Not items.Contains(Key) Then items.Add(Key, Nothing)
                Return items(Key)
            End Get
            Set(value As Object)
                items(Key) = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function Exists(Key As Object) As Boolean
            Return items.Contains(Key)
        End Function

        Public Function Keys() As Object()
            Dim all(items.Count - 1) As Object
            items.Keys.CopyTo(all, 0)
            Return all
        End Function

        Public Sub RemoveAll()
            items.Clear()
        End Sub
    End Class

End Namespace
