' Lets the user pick a printer for the session from a list returned by a server query, which is
' run as soon as the form loads. PrerformPrinterQuery starts the transaction, and
' PrinterQueryResponse fills the list box and preselects the session's current printer. Selecting
' a row only records it in m_SelectedRow. Next copies that row's first two columns into
' Session.Printer_ID and Session.Printer_Desc, while Back closes without changing the session.
' PreDisplay shows the current choice, and an empty Printer_ID is shown as the default Windows
' printer.
Option Explicit On
Option Strict On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu

Public Class frmPrinterSelect
  Inherits FormExt
  Implements IFormPreDisplay, IMenuSession

#Region " Enums "
  Private Enum enumRow
    ID
    Name
    NumFields
  End Enum
#End Region

#Region " Attributes "
  ''' <summary>
  ''' Row chosen in the list. It is Nothing until a row is selected, and SetPrinterHelper resets it,
  ''' so Next cannot commit a row from an earlier result set.
  ''' </summary>
  Private m_SelectedRow As Row
#End Region

#Region " Construction "
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    lbxPrinters.Columns = New Columns
    ' A single column fills the list box width, less 22 pixels.
    lbxPrinters.Columns.Add(New ColumnTextSimple("Printer Name", 1, lbxPrinters.Width - 22))
  End Sub

  Private Sub frmPrinterSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    PerformPrinterQuery()
  End Sub

#End Region

#Region " Functionality "
  Private strSearching As String = "Search in Progress..."
  Private strNoResults As String = "No additional printers have been added."

#Region " IFormPreDisplay Interface "
  Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
    If Session.Printer_ID = "" Then
      lblCurrentValue.Text = "Default Windows Printer"
    Else
      lblCurrentValue.Text = Session.Printer_Desc
    End If
  End Sub
#End Region

#Region " Controls "
  Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
    FormLock()
    Me.Close()
  End Sub

  Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
    ' With no selection, the session printer stays as it was and the form simply closes.
    If Not IsNothing(m_SelectedRow) Then
      Session.Printer_ID = m_SelectedRow.Item(0)
      Session.Printer_Desc = m_SelectedRow.Item(1)
    End If
    FormLock()
    Me.Close()
  End Sub

#End Region

#Region " PerformPrinterQuery "
  Private Sub PerformPrinterQuery()
    Dim trans As Transaction

    PrepareForTrans(strSearching)
    ' Clears any previous selection before the query starts.
    SetPrinterHelper("")
    trans = New Transaction("PrinterQuery", 4, 4)
    trans.setParamIn(3, New ParamList(8, 2))

    trans.run(Me, New TransactionEvent(AddressOf PrinterQueryResponse))
  End Sub

  Private Sub PrinterQueryResponse(ByVal trans As Transaction)
    Dim lstResults As List

    ' FinishedTrans runs on success and on failure alike, so the form leaves its busy state
    ' whatever the outcome.
    FinishedTrans()
    If trans.getErrorCode = "0" Then
      lstResults = CType(CObj(trans.getParameter(3)), List)

      If lstResults.Count > 0 Then
        lbxPrinters.List = lstResults
        ' Passes the current printer's row index, or 0 for the first row when it is not in the
        ' list.
        lbxPrinters.ClickItem(FindCurrentPrinter())
        lbxPrinters.Focus()
      Else
        SetPrinterHelper(strNoResults)
      End If
    Else
      If trans.getErrorText <> "" Then
        MsgBox("Search failed - error was: " & trans.getErrorText)
      Else
        MsgBox("Search failed - unknown error")
      End If
    End If
  End Sub

  Private Function FindCurrentPrinter() As Integer
    Dim oPrinter As Row
    Dim iCount As Integer
    Dim lstPrinters As List

    ' Printer_ID "0" goes straight to row 0. Otherwise rows are scanned for a matching first
    ' column, and 0 is also returned when nothing matches.
    If Session.Printer_ID = "0" Then
      Return 0
    End If
    lstPrinters = lbxPrinters.List
    For iCount = 0 To lstPrinters.Count - 1
      oPrinter = lstPrinters.Item(iCount)
      If oPrinter.Item(0) = Session.Printer_ID Then
        Return iCount
      End If
    Next

    Return 0
  End Function
#End Region

#Region " SetPrinterHelper "
  Private Sub SetPrinterHelper(ByVal strText As String)
    lbxPrinters.DisplayHelperText(strText)
    SetPrinterDetailData(Nothing)
  End Sub
#End Region

#Region " lbxPrinters_SelectedIndexChanged "
  Private Sub lbxPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxPrinters.SelectedIndexChanged
    Dim iRow As Integer = CType(e, ItemEventArgs).iRowPointer
    Dim rowData As Row

    ' A negative index means no row. The earlier selection is left in place.
    If iRow < 0 Then Exit Sub

    rowData = lbxPrinters.List.Item(iRow)
    SetPrinterDetailData(rowData)
  End Sub
#End Region

#Region " SetPrinterDetailData "
  Private Sub SetPrinterDetailData(ByVal rowData As Row)
    m_SelectedRow = rowData
  End Sub


#End Region


#End Region

End Class
