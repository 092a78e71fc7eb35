Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Log
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.FormTypes
Imports System.Text

Partial Public Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

#Region " Methods "

#Region "Clinical Monitor (Protocol Filter Helpers)"
    '********************************************************************
    ' Populates the Monitor Type combobox for the Protocal Monitor Types (this information is not accessible in the DB)
    '********************************************************************
    Private Sub LoadProtocolMonitorTypeList(ByRef cbx As ComboBoxExt)
        '* Load ComboBox Table List
        cbx.List = New RENBEBEX.Classes.Table.List(3)

        '* Populate Clincal Note Types list
        MonitorTypes = New List(Of MonitorType)
        ' Method choices for each monitor type. Nothing marks a type with no method list.
        Dim BPTypes() As String = {"Lying", "Sitting", "Standing"}
        Dim PainMethod() As String = {"Numeric", "Wong-Baker"}
        Dim PulseType() As String = {"Radial", "Carotid", "Apical"}
        Dim TemportureType() As String = {"Oral", "Rectal", "Tympanic", "Axillary"}
        ' The blank first entry must stay at index 0, because NewProtocolListQuery treats
        ' SelectedRow 0 as no filter. Rows are added in MonitorTypes order, so combobox row n
        ' matches MonitorTypes(n).
        MonitorTypes.Add(New MonitorType("", "", Nothing))
        MonitorTypes.Add(New MonitorType("1", "Blood Pressure", BPTypes))
        MonitorTypes.Add(New MonitorType("2", "Blood Sugar", Nothing))
        MonitorTypes.Add(New MonitorType("3", "Height", Nothing))
        MonitorTypes.Add(New MonitorType("4", "Oxygen Saturation", Nothing))
        MonitorTypes.Add(New MonitorType("5", "Pain", PainMethod))
        MonitorTypes.Add(New MonitorType("6", "Pulse", PulseType))
        MonitorTypes.Add(New MonitorType("7", "Respiration", Nothing))
        MonitorTypes.Add(New MonitorType("8", "Temperature", TemportureType))
        MonitorTypes.Add(New MonitorType("9", "Weight", Nothing))

        '* Load our data into the combobox collection
        For iIndex As Integer = 0 To MonitorTypes.Count - 1
            ' Column 0 is the code and column 1 the description. Lookups by column index depend on
            ' this order.
            Dim newRow As New Classes.Table.Row(2)
            newRow.Add(MonitorTypes(iIndex).sCode)
            newRow.Add(MonitorTypes(iIndex).sDesc)
            cbx.List.Add(newRow)
        Next
    End Sub


    '--------------------------------------------------------------------------
    '--------------------------------------------------------------------------
    '***************************************************************************
    ' Setups up global pointers and queries the protocol list
    '***************************************************************************
    Private Sub NewProtocolListQuery()
        ' Set form to working postion
        PrepareForTrans()

        ' Sets pointers to first page (only needed for paging)
        iProtocolFilterPageNumber = 0

        ' Clear dictionary
        hashProtocolFilterCriteria.Clear()

        ' Fill return criteria
        hashProtocolFilterCriteria.Add("Facility_ID", clsResident.Current.Facility_ID)
        ' Facility and unit are always added, so PerformProtocolFilter reads them without
        ' ContainsKey.
        hashProtocolFilterCriteria.Add("Unit_ID", clsResident.Current.Unit_ID)
        ' A field still showing its placeholder text is treated as empty and left out of the
        ' criteria, so the placeholder is never sent as a filter.
        If Not txtProtDesc.Text = sProtDescFieldDefaultText Then hashProtocolFilterCriteria.Add("Protocol_Desc", txtProtDesc.Text)
        If Not txtProtText.Text = sProtTextFieldDefaultText Then hashProtocolFilterCriteria.Add("Protocol_Text", txtProtText.Text)
        ' Row 0 is the blank entry from LoadProtocolMonitorTypeList and means no monitor filter.
        ' Column 0 holds the code sent to the server, for example "8" for Temperature.
        If cbxProtMonType.SelectedRow > 0 Then hashProtocolFilterCriteria.Add("ClinicalMonitor_Type", cbxProtMonType.List(cbxProtMonType.SelectedRow)(0))

        ' Perform query
        PerformProtocolFilter()
    End Sub

    '***************************************************************************
    ' Queries the protocol list
    '***************************************************************************
    Private Sub PerformProtocolFilter()
        ' Setup transaction
        Dim iNumParam As Integer = hashProtocolFilterCriteria.Count + 1
        Dim iIdentifier As Integer = 5
        Dim trans As New Transaction("OrderDetailProtocolFilter", iNumParam, iIdentifier)

        ' Set Mandatory Query Variables
        trans.setParameter(2, hashProtocolFilterCriteria("Facility_ID"))
        trans.setParameter(3, hashProtocolFilterCriteria("Unit_ID"))

        ' Set Additional (Optional) Query Variables (ProtocolDesc, ProtocolText, MonitorType, Page Number)
        If hashProtocolFilterCriteria.ContainsKey("Protocol_Desc") Then trans.setParameter(4, hashProtocolFilterCriteria("Protocol_Desc"))
        ' Parameter slots are fixed positions. An omitted filter leaves its slot unset rather than
        ' shifting the later ones, so the page number is always slot 7.
        If hashProtocolFilterCriteria.ContainsKey("Protocol_Text") Then trans.setParameter(5, hashProtocolFilterCriteria("Protocol_Text"))
        If hashProtocolFilterCriteria.ContainsKey("ClinicalMonitor_Type") Then trans.setParameter(6, hashProtocolFilterCriteria("ClinicalMonitor_Type"))
        trans.setParameter(7, iProtocolFilterPageNumber)

        ' Run method that calls through to Comm Object
        trans.setParamIn(4, New ParamList(50, 5))
        ' The response goes to PerformProtocolFilterResponse, which calls FinishedTrans on every
        ' path to release the PrepareForTrans state.
        trans.run(Me, AddressOf PerformProtocolFilterResponse)
    End Sub

    '***************************************************************************
    ' Empowers the good folks on the ground with the fruit from above
    '***************************************************************************
    Private Sub PerformProtocolFilterResponse(ByVal trans As Transaction)
        ' Or evaluates both sides. A non-zero error code takes precedence for the message. Session
        ' code "3" with error code "0" is handled as a permission failure. The form is unlocked
        ' before any message box, so it is not left in the working state.
        If Not trans.getErrorCode = "0" Or trans.getSessionInvalid = "3" Then
            ' Registered a bad response.  Unlock form and display challenging error message.
            FinishedTrans()
            lbxProtSelect.Enabled = False

            If Not trans.getErrorCode = "0" Then
                ' Any other doh-doh get a swift kick
                DisplayCustomErrorMsgBox("Protocol filter query failed", trans)
            Else
                ' Our humble user must stop trying to cheat otherwise we will call security.
                PermissionDenied(trans.getErrorText)
            End If
        Else
            ' Everything returns a healthy response.
            Dim listData As List = trans.getParameter(4)
            ' The result list comes back in parameter 4, the slot registered with setParamIn.
            ' Parameter 3 tells whether more rows match than were returned.
            Dim bMaxResultsReturned As Boolean = trans.getBoolParameter(3, False)

            ' Do we have any data?  If so is it the first time there is data?
            If listData.Count <= 0 Then
                ' An empty first page shows helper text (an empty later page only drops the
                ' searching row) and does not enable the list, so a list disabled by an earlier
                ' failure stays disabled.
                FinishedTrans()
                If iProtocolFilterPageNumber = 0 Then
                    lbxProtSelect.DisplayHelperText(sNoResults)
                Else
                    lbxProtSelect.List.RemoveAt(lbxProtSelect.List.Count - 1)
                    lbxProtSelect.List = lbxProtSelect.List
                End If
            Else
                ' Enable the list for input.
                lbxProtSelect.Enabled = True

                If bMaxResultsReturned Then
                    ' More results exist that match the filter criteria; add a IListBoxNavItem item to allow the user
                    ' to select more results.

                    ' Determine the current last index of ListBox
                    ' What is the total amount of records we can return in the list where we are
                    ' currently sitting so the user has an option to return more records?
                    Dim iResultMax As Integer = listData.Count - 25
                    ' Places the more-results trigger. A page of 50 rows gives 50 - 25 = 25. A
                    ' page of 40 gives 15, which is under 25, so half the page is used instead:
                    ' CInt(40 / 2) = 20. CInt rounds halves to even, so 45 rows give 22.
                    If iResultMax < 25 Then iResultMax = CInt(listData.Count / 2)
                    ' Adding the rows already shown turns the offset into a position in the whole
                    ' list. On a later page this count still includes the previous page's
                    ' searching row, which is only removed further down.
                    If iProtocolFilterPageNumber > 0 AndAlso Not IsNothing(lbxProtSelect.List) Then iResultMax = iResultMax + lbxProtSelect.List.Count
                    lbxProtSelect.SetAdditionalRowsAvailable(iResultMax, AddressOf PerformProtocolFilterRequestNewPage)

                    ' Add a Message row to include a searching image
                    listData.Add(New RowMessage("Searching Message", lbxProtSelect.Width - 20, sSearching))
                End If

                ' Set the list or add the list
                If iProtocolFilterPageNumber = 0 Then
                    ' This is the first page
                    lbxProtSelect.List = listData
                    lbxProtSelect.BringToFront()
                Else
                    ' This is not the first page.  Remove the searching item the user just clicked.
                    lbxProtSelect.List.RemoveAt(lbxProtSelect.List.Count - 1)
                    ' The trailing row removed just above is the searching row added by the
                    ' previous page. A later page is requested only through that row's handler, so
                    ' the previous page did add it.
                    lbxProtSelect.AddList(listData)
                End If

                ' Reset form back to normal
                FinishedTrans()
            End If
        End If
    End Sub

    '***************************************************************************
    ' Kicks off a request to obtain more results from the server
    '***************************************************************************
    Private Sub PerformProtocolFilterRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Increment page number and perform call to server
        iProtocolFilterPageNumber = iProtocolFilterPageNumber + 1
        PerformProtocolFilter()
    End Sub


#End Region
#Region "Clinical Monitor (Selected Monitor List Helpers)"
    '***************************************************************************
    ' Adds a list to the Selected protocal Monitor selection list
    '***************************************************************************
    Private Sub AddNewMonitorToList(ByVal sClinicalOrderClinicalMonitor_ID As String _
                                   , ByVal sMonitor_Type As String _
                                   , ByVal sMonitor_Type_External As String _
                                   , ByVal sMonitor_Method_External As String _
                                   , Optional ByVal bAppendToList As Boolean = True)
        ' Create the List object
        Dim newList As New List(4)

        ' Create the Row object
        Dim newRow As New Row(4)
        ' Column order is ID, type, external type, external method. RemoveListboxItem and
        ' ItemExistsInSelectList find rows by column index.
        newRow.Add(sClinicalOrderClinicalMonitor_ID)
        newRow.Add(sMonitor_Type)
        newRow.Add(sMonitor_Type_External)
        newRow.Add(sMonitor_Method_External)
        newList.Add(newRow)

        ' Add the item to the Selected listbox
        If bAppendToList Then
            lbxMonSelect.AddList(newList)
            lbxMonSelect.ScrollTo(lbxMonSelect.List.Count - 1)
        Else
            ' Passing False replaces the whole list with this single row.
            lbxMonSelect.List = newList
            lbxMonSelect.ScrollTo(0)
        End If

        ' Unselect all items in selected listbox
        lbxMonSelect.UnselectAll()
    End Sub

    '***************************************************************************
    ' Toggles the monitor method capture feature
    '***************************************************************************
    Private Sub ShowMonitorMethodField(Optional ByVal bShow As Boolean = True)
        cbxMonMethod.Visible = bShow
        lblMonMethod.Visible = bShow
        ' Hiding also drops the method list, so a list left from another monitor type cannot be
        ' chosen. Showing selects row 0, so cbxMonMethod.List must already be set.
        If bShow Then
            cbxMonMethod.SelectedRow = 0
        Else
            cbxMonMethod.List = Nothing
        End If
    End Sub

    '***************************************************************************
    ' Gets the individual items from the nasty list stored as metadata
    '***************************************************************************
    Private Function GetMonitorItemsFromList(ByVal sMonitorList As String) As String()
        ' Remove item seperators from list
        sMonitorList = sMonitorList.Replace("],[", "|")

        ' For example "[1],[5]" becomes "[1|5]" and splits into "[1" and "5]", which the loop
        ' strips to "1" and "5". An empty input yields one empty item, and a value containing "|"
        ' is split in two.
        Dim aListAry() As String = sMonitorList.Split("|"c)
        For i As Integer = 0 To aListAry.Length - 1
            ' Strip out characters preventing quality sorting.  Needed?  Probably not!  Can hurt?  No!
            aListAry(i) = aListAry(i).Replace("[", "")
            aListAry(i) = aListAry(i).Replace("]", "")
            aListAry(i) = aListAry(i).Replace("""", "")
        Next i

        Return aListAry
    End Function

#End Region
#Region "Diagnosis"
    ''' <summary>
    ''' Only one of the Dx and findings panes is visible at a time. Each Show method hides its
    ''' siblings before bringing its own pane forward.
    ''' </summary>
    Private Sub ShowDxPane()
        ' Show the component and send to the front of the display
        pnlDx.Visible = True
        pnlFindings.Visible = False
        pnlDx.BringToFront()
    End Sub
    Private Sub ShowFindingsPane()
        ' Show the component and send to the front of the display
        pnlDx.Visible = False
        pnlFindings.Visible = True
        pnlFindings.BringToFront()
        txtFindings.Focus()
    End Sub
    ''' <summary>
    ''' Only one of the history, library and search panes is visible at a time. Focus moves to the
    ''' shown pane's list.
    ''' </summary>
    Private Sub ShowDxHxPane()
        ' Show the component and send to the front of the display
        pnlDxHx.Visible = True
        pnlDxLibrary.Visible = False
        pnlDxSearch.Visible = False
        pnlDxHx.BringToFront()
        lbxDxHx.Focus()
    End Sub
    Private Sub ShowDxLibraryPane()
        ' Show the component and send to the front of the display
        pnlDxHx.Visible = False
        pnlDxLibrary.Visible = True
        pnlDxSearch.Visible = False
        pnlDxLibrary.BringToFront()
        lbxDxLibrary.Focus()
    End Sub
    Private Sub ShowDxSearchPane()
        ' Show the component and send to the front of the display
        pnlDxHx.Visible = False
        pnlDxLibrary.Visible = False
        pnlDxSearch.Visible = True
        pnlDxSearch.BringToFront()
        lbxDxSearch.Focus()
    End Sub

    '***************************************************************************
    ' Adds a list to the Selected diagnosis selection list
    '***************************************************************************
    Private Sub AddNewDxToList(ByVal sICD9_Code As String _
                                  , ByVal sICD9_Desc As String _
                                  , Optional ByVal bAppendToList As Boolean = True)
        ' Create the List object
        Dim newList As New List(2)

        ' Create the Row object
        Dim newRow As New Row(2)
        ' Column 0 is the code and column 1 the description, matching the column pointers used for
        ' lookups.
        newRow.Add(sICD9_Code)
        newRow.Add(sICD9_Desc)
        newList.Add(newRow)

        ' Add the item to the Selected listbox
        If bAppendToList Then
            lbxDxSelect.AddList(newList)
            lbxDxSelect.ScrollTo(lbxDxSelect.List.Count - 1)
        Else
            lbxDxSelect.List = newList
            lbxDxSelect.ScrollTo(0)
        End If

        ' Unselect all items in selected listbox
        lbxDxSelect.UnselectAll()
    End Sub
#End Region
#Region "Diagnosis Library"

    '***************************************************************************
    ' Setups up global pointers and queries the Dx library list
    '***************************************************************************
    Private Sub NewDxLibraryListQuery(ByVal sDiagnosisLibrary_ID As String)
        ' User must have a DiagnosisLibrary_ID in order to query it
        If sDiagnosisLibrary_ID = "" Then
            ' An empty library ID stops here, with no query sent and no form lock taken.
            MsgBox("DiagnosisLibrary_ID doesn't exist.", MsgBoxStyle.Critical, "Error")
        Else
            ' Set form to working postion
            PrepareForTrans()

            ' Sets pointers to first page (only needed for paging)
            iDxLibraryFilterPageNumber = 0

            ' Clear dictionary
            hashDxLibraryFilterCriteria.Clear()

            ' Remove any existing messages
            lbxDxLibrary.SetAdditionalRowsAvailable(-1, Nothing)

            ' Fill return criteria
            hashDxLibraryFilterCriteria.Add("DiagnosisLibrary_ID", sDiagnosisLibrary_ID)

            ' Perform query
            PerformDxLibraryQuery()
        End If
    End Sub

    '***************************************************************************
    ' Queries the dx library list
    '***************************************************************************
    Private Sub PerformDxLibraryQuery()
        ' Setup transaction
        Dim iNumParam As Integer = hashDxLibraryFilterCriteria.Count + 1
        Dim iIdentifier As Integer = 5
        Dim trans As New Transaction("OrderDetailDxLibraryFilter", iNumParam, iIdentifier)

        ' Set Mandatory Query Variables
        trans.setParameter(2, hashDxLibraryFilterCriteria("DiagnosisLibrary_ID"))

        ' Set Additional (Optional) Query Variables (Page Number)
        trans.setParameter(3, iDxLibraryFilterPageNumber)

        ' Run method that calls through to Comm Object
        trans.setParamIn(4, New ParamList(50, 6))
        trans.run(Me, AddressOf PerformDxLibraryQueryResponse)
    End Sub

    '***************************************************************************
    ' Process dx library list results
    '***************************************************************************
    Private Sub PerformDxLibraryQueryResponse(ByVal trans As Transaction)
        If Not trans.getErrorCode = "0" Or trans.getSessionInvalid = "3" Then
            ' Registered a bad response.  Unlock form and display challenging error message.
            FinishedTrans()
            lbxDxLibrary.Enabled = False

            If Not trans.getErrorCode = "0" Then
                ' Any other doh-doh get a swift kick
                DisplayCustomErrorMsgBox("Diagnosis Library filter query failed", trans)
            Else
                ' Our humble user must stop trying to cheat otherwise we will call security.
                PermissionDenied(trans.getErrorText)
            End If
        Else
            ' Everything returns a healthy response.
            Dim listData As List = trans.getParameter(4)
            Dim bMaxResultsReturned As Boolean = trans.getBoolParameter(3, False)

            ' Do we have any data?  If so is it the first time there is data?
            If listData.Count <= 0 Then
                FinishedTrans()
                If iDxLibraryFilterPageNumber = 0 Then
                    lbxDxLibrary.DisplayHelperText(sNoResults)
                Else
                    lbxDxLibrary.List.RemoveAt(lbxDxLibrary.List.Count - 1)
                    lbxDxLibrary.List = lbxDxLibrary.List
                End If
            Else
                ' Enable the list for input.
                lbxDxLibrary.Enabled = True

                If bMaxResultsReturned Then
                    ' More results exist that match the filter criteria; add a IListBoxNavItem item to allow the user
                    ' to select more results.

                    ' Determine the current last index of ListBox
                    ' What is the total amount of records we can return in the list where we are
                    ' currently sitting so the user has an option to return more records?
                    Dim iResultMax As Integer = listData.Count - 25
                    ' Same placement rule as the protocol list: 50 rows give 25, 40 rows give 20.
                    If iResultMax < 25 Then iResultMax = CInt(listData.Count / 2)
                    If iDxLibraryFilterPageNumber > 0 AndAlso Not IsNothing(lbxDxLibrary.List) Then iResultMax = iResultMax + lbxDxLibrary.List.Count
                    lbxDxLibrary.SetAdditionalRowsAvailable(iResultMax, AddressOf PerformDxLibraryQueryRequestNewPage)

                    ' Add a Message row to include a searching image
                    listData.Add(New RowMessage("Searching Message", lbxDxLibrary.Width - 20, sSearching))
                End If

                ' Set the list or add the list
                If iDxLibraryFilterPageNumber = 0 Then
                    ' This is the first page
                    lbxDxLibrary.List = listData
                    lbxDxLibrary.BringToFront()
                Else
                    ' This is not the first page.  Remove the searching item the user just clicked.
                    lbxDxLibrary.List.RemoveAt(lbxDxLibrary.List.Count - 1)
                    lbxDxLibrary.AddList(listData)
                End If

                ' Reset form back to normal
                FinishedTrans()
            End If
        End If
    End Sub

    '***************************************************************************
    ' Kicks off a request to obtain more results from the server
    '***************************************************************************
    Private Sub PerformDxLibraryQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Increment page number and perform call to server
        iDxLibraryFilterPageNumber = iDxLibraryFilterPageNumber + 1
        PerformDxLibraryQuery()
    End Sub

#End Region
#Region "Diagnosis Search"

    '***************************************************************************
    ' Setups up global pointers and queries the Dx search list
    '***************************************************************************
    Private Sub NewDxSearchListQuery()
        ' Set form to working postion
        PrepareForTrans()

        ' Sets pointers to first page (only needed for paging)
        iDxSearchFilterPageNumber = 0

        ' Clear dictionary
        hashDxSearchFilterCriteria.Clear()

        ' Fill return criteria
        If Not txtDxCode.Text = sDxCodeFieldDefaultText Then hashDxSearchFilterCriteria.Add("ICD9_Code", txtDxCode.Text)
        If Not txtDxDesc.Text = sDxDescFieldDefaultText Then hashDxSearchFilterCriteria.Add("ICD9_Desc", txtDxDesc.Text)

        ' Perform query
        PerformDxSearchQuery()
    End Sub

    '***************************************************************************
    ' Queries the dx search list
    '***************************************************************************
    Private Sub PerformDxSearchQuery()
        ' Setup transaction
        Dim iNumParam As Integer = hashDxSearchFilterCriteria.Count + 1
        Dim iIdentifier As Integer = 5
        Dim trans As New Transaction("OrderDetailDxSearchFilter", iNumParam, iIdentifier)

        ' Set Mandatory Query Variables
        trans.setParameter(2, clsResident.Current.Resident_ID)
        ' Resident_ID is always sent. The code and description filters keep slots 3 and 4 even
        ' when left out, so the page number is always slot 5.
        If hashDxSearchFilterCriteria.ContainsKey("ICD9_Code") Then trans.setParameter(3, hashDxSearchFilterCriteria("ICD9_Code"))
        If hashDxSearchFilterCriteria.ContainsKey("ICD9_Desc") Then trans.setParameter(4, hashDxSearchFilterCriteria("ICD9_Desc"))

        ' Set Additional (Optional) Query Variables (Page Number)
        trans.setParameter(5, iDxSearchFilterPageNumber)

        ' Run method that calls through to Comm Object
        trans.setParamIn(4, New ParamList(50, 3))
        trans.run(Me, AddressOf PerformDxSearchQueryResponse)
    End Sub

    '***************************************************************************
    ' Process dx search list results
    '***************************************************************************
    Private Sub PerformDxSearchQueryResponse(ByVal trans As Transaction)
        If Not trans.getErrorCode = "0" Or trans.getSessionInvalid = "3" Then
            ' Registered a bad response.  Unlock form and display challenging error message.
            FinishedTrans()
            lbxDxSearch.Enabled = False

            If Not trans.getErrorCode = "0" Then
                ' Any other doh-doh get a swift kick
                DisplayCustomErrorMsgBox("Diagnosis Search filter query failed", trans)
            Else
                ' Our humble user must stop trying to cheat otherwise we will call security.
                PermissionDenied(trans.getErrorText)
            End If
        Else
            ' Everything returns a healthy response.
            Dim listData As List = trans.getParameter(4)
            Dim bMaxResultsReturned As Boolean = trans.getBoolParameter(3, False)

            ' Do we have any data?  If so is it the first time there is data?
            If listData.Count <= 0 Then
                FinishedTrans()
                If iDxSearchFilterPageNumber = 0 Then
                    lbxDxSearch.DisplayHelperText(sNoResults)
                Else
                    lbxDxSearch.List.RemoveAt(lbxDxSearch.List.Count - 1)
                    lbxDxSearch.List = lbxDxSearch.List
                End If
            Else
                ' Enable the list for input.
                lbxDxSearch.Enabled = True

                If bMaxResultsReturned Then
                    ' More results exist that match the filter criteria; add a IListBoxNavItem item to allow the user
                    ' to select more results.

                    ' Determine the current last index of ListBox
                    ' What is the total amount of records we can return in the list where we are
                    ' currently sitting so the user has an option to return more records?
                    Dim iResultMax As Integer = listData.Count - 25
                    ' Same placement rule as the protocol list: 50 rows give 25, 40 rows give 20.
                    If iResultMax < 25 Then iResultMax = CInt(listData.Count / 2)
                    If iDxSearchFilterPageNumber > 0 AndAlso Not IsNothing(lbxDxSearch.List) Then iResultMax = iResultMax + lbxDxSearch.List.Count
                    lbxDxSearch.SetAdditionalRowsAvailable(iResultMax, AddressOf PerformDxSearchQueryRequestNewPage)

                    ' Add a Message row to include a searching image
                    listData.Add(New RowMessage("Searching Message", lbxDxSearch.Width - 20, sSearching))
                End If

                ' Set the list or add the list
                If iDxSearchFilterPageNumber = 0 Then
                    ' This is the first page
                    lbxDxSearch.List = listData
                    lbxDxSearch.BringToFront()
                Else
                    ' This is not the first page.  Remove the searching item the user just clicked.
                    lbxDxSearch.List.RemoveAt(lbxDxSearch.List.Count - 1)
                    lbxDxSearch.AddList(listData)
                End If

                ' Reset form back to normal
                FinishedTrans()
            End If
        End If
    End Sub

    '***************************************************************************
    ' Kicks off a request to obtain more results from the server
    '***************************************************************************
    Private Sub PerformDxSearchQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Increment page number and perform call to server
        iDxSearchFilterPageNumber = iDxSearchFilterPageNumber + 1
        PerformDxSearchQuery()
    End Sub

#End Region

    ' Check to see if rows exist in list
    Private Function RowsExistInList(ByVal myList As RENBEBEX.Classes.Table.List) As Boolean
        Dim rowsExist As Boolean = False
        ' Nothing and an empty list both count as having no rows.
        If Not IsNothing(myList) AndAlso myList.Count > 0 Then
            rowsExist = True
        End If

        Return rowsExist
    End Function

    Private Sub SetDropdownViaStringValue(ByRef cbx As ComboBoxExt, ByVal iMatchColumn As Integer, ByVal sMatchValue As String)
        If Not IsNothing(cbx.List) Then
            For iIndex As Integer = 0 To cbx.List.Count - 1
                ' The first match wins. With no match, or no list, the current selection is left
                ' unchanged.
                If CStr(cbx.List(iIndex)(iMatchColumn)) = sMatchValue Then
                    cbx.SelectedRow = iIndex
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub DisplayCustomErrorMsgBox(ByVal strMessage As String, ByVal trans As Comm.Transaction, Optional ByVal strMessageHeader As String = "Error")
        Dim strError As String = "unknown error"

        ' Set the trans.getErrorText() value if it exists
        If Not (trans.getErrorText() = "") Then strError = trans.getErrorText()

        ' Set the no results message if the text is no results
        If trans.getErrorCode() = "2" Then
            ' Error code "2" shows the server's text alone, without the caller's prefix. Other
            ' codes show "message: text", with "unknown error" when the text is empty.
            strMessage = trans.getErrorText()
        Else
            strMessage = strMessage + ": " + strError
        End If

        MsgBox(strMessage, MsgBoxStyle.Exclamation, strMessageHeader)
    End Sub

    ''' <summary>
    ''' The message is shown first, then the form is locked, then the order select screen is
    ''' redisplayed.
    ''' </summary>
    Private Sub GiveErrorAndRedirect(ByVal sErrorMessage As String)
        ' Display a cannot continue message
        MsgBox(sErrorMessage, MsgBoxStyle.Critical, "Cannot continue")

        ' Turn off the loading screen
        FormLock()

        ' Send the user back to the order select screen
        frmOrderSelect.RedisplayForm(Nothing)
    End Sub

    Private Function ListDataExists(ByVal myList As List) As Boolean
        Dim blnRowsExist As Boolean = False
        If Not IsNothing(myList) AndAlso myList.Count > 0 Then blnRowsExist = True

        Return blnRowsExist
    End Function

    Private Sub RemoveListboxItem(ByRef lbx As ListBoxExt, ByVal sIDValue As String, iIDColumnPointer As Integer, ByVal sNoResultsMessage As String)
        Dim iIndex As Integer

        ' Local variable to point to list
        Dim myList As List = lbx.List

        ' Remove the item from the selected list
        For iIndex = 0 To myList.Count - 1
            ' Exit For is needed. The loop bound was fixed at the starting count, so continuing
            ' after RemoveAt would index past the end. Only the first matching row is removed, and
            ' lbx.List must not be Nothing here.
            If myList(iIndex)(iIDColumnPointer) = sIDValue Then
                myList.RemoveAt(iIndex)
                Exit For
            End If
        Next

        ' Reset the list box
        If myList.Count = 0 Then
            ' A list left empty shows the helper text instead of being reassigned.
            lbx.DisplayHelperText(sNoResultsMessage)
        Else
            lbx.List = myList
            lbx.UnselectAll()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the ID is absent and the item may be added. On a duplicate it warns the
    ''' user and returns False. A Nothing list counts as having no duplicates.
    ''' </summary>
    Private Function ItemExistsInSelectList(ByRef myList As List, ByVal sIDValue As String, iIDColumnPointer As Integer, Optional ByVal sMessageItemName As String = "item") As Boolean
        Dim iIndex As Integer

        ' Look for the item in the selected list
        If Not IsNothing(myList) Then
            For iIndex = 0 To myList.Count - 1
                If sIDValue = myList(iIndex)(iIDColumnPointer) Then
                    MsgBox("This " & sMessageItemName & " has already been selected.", MsgBoxStyle.Exclamation, "Validation Error")
                    Return False
                End If
            Next
        End If

        ' We've search everywhere and the item does not exist
        Return True
    End Function


#End Region

#Region " Events "
    ''' <summary>
    ''' Each tab's list is loaded only the first time it is opened, while its List is still Nothing.
    ''' After that, the existing rows are kept.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ' Determine which tab we are sending the user to.
        Select Case tabMain.SelectedIndex
            Case 1 ' SCHEDULED
                ' Load the scheduled order list if data has never been obtained
                If IsNothing(lbxSchedLibrary.List) Then
                    NewSchedLibraryListQuery()
                End If
            Case 2 ' PROTOCOL
                ' Load the protocol order list if data has never been obtained
                If IsNothing(lbxProtSelect.List) Then
                    NewProtocolListQuery()
                End If
        End Select
    End Sub

#Region " Rx "
    ''' <summary>
    ''' For non-rehab orders the box shows help text when empty. While bPageLoaded is False these
    ''' handlers leave the text alone. Gaining focus clears the help text, and leaving an empty box
    ''' puts it back.
    ''' </summary>
    Private Sub txtOrderDetail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderDetail.GotFocus
        ' Did we load the help text where it does not belong?  If so remove it.
        If Not myOrder.IsRehab AndAlso (bPageLoaded And txtOrderDetail.Text = strNonMedOrderDetailHelpText) Then txtOrderDetail.Text = ""
    End Sub
    Private Sub txtOrderDetail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderDetail.LostFocus
        'Make sure user is not trying to store help text
        If Not myOrder.IsRehab AndAlso (bPageLoaded And txtOrderDetail.Text = "") Then txtOrderDetail.Text = strNonMedOrderDetailHelpText
    End Sub
#End Region

    Private Sub rdoSelectSIG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSelectSIG.Click
        ShowSIGSelectPane()
    End Sub

    Private Sub rdoBuildSIG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBuildSIG.Click
        ShowSIGBuildPane()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so NewValue, not the item's Checked, says
    ''' whether the note is being added or removed.
    ''' </summary>
    Private Sub lvwRxNotes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwRxNotes.ItemCheck
        Dim sNewNote As String = lvwRxNotes.Items.Item(e.Index).Text
        Dim iNewCursorPosition As Integer = 0
        Dim sNewText As String = ""

        ' Unchecking removes every occurrence of the note text, including occurrences inside
        ' longer words. One pass of collapsing double spaces turns three spaces into two. The
        ' final Trim drops the leading space added when there is no first half, so with the caret
        ' at 0 or an empty box the note starts the text.
        If e.NewValue = CheckState.Checked Then
            Dim iFirstHalfLength As Integer
            Dim sFirstHalf As String = ""
            Dim sSecondHalf As String = ""

            ' Determine if the first character in the word is the first character
            ' If not, take the cursor to the next space and park it there
            If txtSIG.SelectionStart > 0 Then
                ' Moves the caret to the end of the current word, at the next space or the end of
                ' the text, so the note is not inserted mid-word. The loop bound is read once, so
                ' advancing SelectionStart inside the loop does not change its range. For example,
                ' "take 1 tab" with the caret at 2 stops at 4 and gives "take NOTE 1 tab".
                For iFirstHalfLength = txtSIG.SelectionStart To txtSIG.Text.Length - 1
                    If Not txtSIG.Text.Substring(iFirstHalfLength, 1) = " " Then
                        txtSIG.SelectionStart += 1
                    Else
                        Exit For
                    End If
                Next
            End If

            ' Get the first half
            If txtSIG.SelectionStart > 0 Then
                ' TrimEnd, and the TrimStart below, leave exactly one space on each side of the
                ' inserted note.
                sFirstHalf = txtSIG.Text.Substring(0, txtSIG.SelectionStart).TrimEnd
            End If

            ' Get the second half
            If txtSIG.SelectionStart <> txtSIG.Text.Length Then
                sSecondHalf = txtSIG.Text.Substring(txtSIG.SelectionStart, txtSIG.Text.Length - txtSIG.SelectionStart).TrimStart
            End If

            ' Build string theory
            sNewText = sFirstHalf & " " & sNewNote & " " & sSecondHalf
            ' The caret goes just after the inserted note in the trimmed text.
            iNewCursorPosition = (sFirstHalf & " " & sNewNote).Trim.Length
        Else
            ' The item is being ummarked.  Remove it's current text from the SIG text.
            Dim sb As New StringBuilder(txtSIG.Text.Trim)

            ' Remove the item
            sb.Replace(sNewNote, "")

            ' Cures
            sb.Replace("  ", " ")

            ' Regurgtate anus
            sNewText = sb.ToString

            ' Adjust cursor poisitioning by removed length
            iNewCursorPosition = Math.Max(0, txtSIG.SelectionStart - (txtSIG.Text.Length - sNewText.Length))
        End If

        ' Clean up base text
        sNewText = sNewText.Trim

        ' How does this look?
        txtSIG.Text = sNewText

        ' Force the cursor in the new position location
        txtSIG.SelectionStart = iNewCursorPosition

        ' Show it where the Haw Haw live
        txtSIG.ScrollToCaret()
    End Sub

#End Region


End Class
