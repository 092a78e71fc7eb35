Option Explicit On
Option Strict On

Imports System.Collections

''' <summary>
''' Orders by character code regardless of culture, so "B" sorts before "a". Non-string items are
''' compared as text, so 10 sorts before 9.
''' </summary>
Public Class OrdinalComparer
Implements IComparer

    'Compare two strings ordinally, suitable for use with ArrayList.Sort
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
               Implements IComparer.Compare
        Dim i1 As String = CStr(x)
        Dim i2 As String = CStr(y)

        Dim Comp As Integer = 0
        '20.15.04.008
        Comp = String.CompareOrdinal(i1, i2)
        Return Comp
    End Function

End Class 'OrdinalComparer
