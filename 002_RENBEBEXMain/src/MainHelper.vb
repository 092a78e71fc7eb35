''' <summary>
''' Shared helpers for ComboBoxExt controls and Table.List data: selecting a combo row by id,
''' capping a drop-down's height by its row count, copying a list, joining one column into a comma
''' string, and showing a permission message box.
''' </summary>
Public Class MainHelper

    Public Shared Function SelectIDFromCbx(ByRef cbx As RENBEBEX.Classes.Controls.ComboBoxExt, ByVal id As String, ByVal name As String, ByVal idColumn As Integer, Optional ByRef formGlobal As String = "") As Boolean

        If cbx Is Nothing Then Return False
        If id = "" Then Return False
        If idColumn < 0 Then Return False
        If cbx.List Is Nothing Then Return False

        Dim blnFound As Boolean = False
        For i As Integer = 0 To cbx.List.Count - 1

            ' The first matching row wins and is selected, and formGlobal receives the id whether
            ' or not a row matches.
            If cbx.List(i).Item(idColumn) = id Then
                cbx.SelectedRow = i
                blnFound = True
                formGlobal = id
                Exit For
            End If

        Next

        ' With no match, the given name is shown as the combo text instead.
        If Not blnFound Then

            formGlobal = id
            cbx.Text = name

        End If

        Return blnFound

    End Function

    Public Shared Function CopyList(ByVal l As RENBEBEX.Classes.Table.List) As RENBEBEX.Classes.Table.List

        Dim ret As New RENBEBEX.Classes.Table.List(l.Count, l.iNumColumns)

        For i As Integer = 0 To l.Count - 1
            ret.Add(l.Item(i))
        Next

        Return ret

    End Function

    Public Shared Function BuildCommaList(ByVal l As RENBEBEX.Classes.Table.List, ByVal colNum As Integer) As String

        Dim s As String
        Dim i As Integer
        s = ""
        For i = 0 To l.Count - 1
            s = s & l.Item(i).Item(colNum)
            ' There is no comma after the last row: values A, B, C give "A,B,C", and an empty list
            ' gives an empty string.
            If (i < l.Count - 1) Then s = s & ","
        Next
        Return s

    End Function

    Public Shared Sub PermissionDenied(ByVal str As String)

        MsgBox(str, , "Permission Denied")

    End Sub

    Public Shared Sub SetDropDownHeight(ByRef cbx As RENBEBEX.Classes.Controls.ComboBoxExt)
        ' The height only shrinks, to 15.75 per row: 4 rows cap a height of 100 at 63.
        If cbx.ListBoxHeight > cbx.List.Count * 15.75 Then
            cbx.ListBoxHeight = CInt(cbx.List.Count * 15.75)
        End If
    End Sub
    Public Shared Sub SetDropDownHeight(ByRef cbx As RENBEBEX.Classes.Controls.ComboBoxExt, ByVal MaxHeight As Integer)
        cbx.ListBoxHeight = MaxHeight
        If cbx.ListBoxHeight > cbx.List.Count * 15.75 Then
            cbx.ListBoxHeight = CInt(cbx.List.Count * 15.75)
        End If
    End Sub
End Class
