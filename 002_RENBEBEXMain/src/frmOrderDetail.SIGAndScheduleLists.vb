Partial Public Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements Classes.Menu.IMenuStandard, Classes.FormTypes.IFormPreDisplay, Classes.Toolbar.IToolbarHome, Classes.FormTypes.IFormReusable, Classes.Toolbar.IToolbarChangeResident, Classes.FormTypes.IFormNeedsCloseConfirm

#Region "LoadList Methods - one time loads using data from xml"

    ''' <summary>
    ''' Row 0 is a placeholder so that no method starts out selected. Other code treats SelectedRow
    ''' 0 as unspecified, so it must stay first.
    ''' </summary>
    Private Sub LoadSIGMethodList()
        'Initially named 'Action' which is why the prefix for the combobox is now 'Method' for legacy.

        cbxMethod.List = New Classes.Table.List(1) 'How many columns are there in our list?
        Dim alMethods As New System.Collections.ArrayList()
        'Add one blank value as the first entry of the list. This will set the user selection. Otherwise, the first item in the list is considered selected by default. 
        alMethods.Add(New SIGMethod("<Method>")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        alMethods.Add(New SIGMethod("apply"))
        alMethods.Add(New SIGMethod("chew"))
        alMethods.Add(New SIGMethod("give"))
        alMethods.Add(New SIGMethod("infuse"))
        alMethods.Add(New SIGMethod("inhale"))
        alMethods.Add(New SIGMethod("inject"))
        alMethods.Add(New SIGMethod("insert"))
        alMethods.Add(New SIGMethod("instill"))
        alMethods.Add(New SIGMethod("place"))
        alMethods.Add(New SIGMethod("spray"))
        alMethods.Add(New SIGMethod("take"))
        alMethods.Add(New SIGMethod("wash"))

        Dim iIndex As Integer
        For iIndex = 0 To (alMethods.Count - 1)
            ' The row's column count must match the list's, here 1 (code only).
            Dim aRowItems As New Classes.Table.Row(1) 'How many columns are there in our row?
            aRowItems.Add(CType(alMethods.Item(iIndex), SIGMethod).sCode)
            cbxMethod.List.Add(aRowItems)
        Next iIndex
    End Sub
    Private Sub LoadSIGMeasureList()
        ' There are three columns: code, singular text and plural text. Every row below must
        ' supply all three in that order.
        cbxMeasure.List = New Classes.Table.List(3) 'How many columns are there in our list?
        Dim alMeasures As New System.Collections.ArrayList()
        'Add one blank value as the first entry of the list.
        alMeasures.Add(New SIGMeasure("<Measure>", "", "")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        alMeasures.Add(New SIGMeasure("appl", "applicatorful", "applicatorfuls"))
        alMeasures.Add(New SIGMeasure("buc tab", "buccal tablet", "buccal tablets"))
        alMeasures.Add(New SIGMeasure("capl", "caplet", "caplets"))
        alMeasures.Add(New SIGMeasure("cap", "capsule", "capsules"))
        alMeasures.Add(New SIGMeasure("cc per hour", "cc per hour", "cc per hour"))
        alMeasures.Add(New SIGMeasure("gtt", "drop", "drops"))
        alMeasures.Add(New SIGMeasure("g", "gram", "grams"))
        alMeasures.Add(New SIGMeasure("in", "inch", "inches"))
        alMeasures.Add(New SIGMeasure("mcg", "microgram", "micrograms"))
        alMeasures.Add(New SIGMeasure("mg", "milligram", "milligrams"))
        alMeasures.Add(New SIGMeasure("ml", "milliliter", "milliliters"))
        alMeasures.Add(New SIGMeasure("ng", "nanogram", "nanograms"))
        alMeasures.Add(New SIGMeasure("op inst", "ophthalmic insert", "ophthalmic inserts"))
        alMeasures.Add(New SIGMeasure("pkt", "packet", "packets"))
        alMeasures.Add(New SIGMeasure("pstl", "pastille", "pastilles"))
        alMeasures.Add(New SIGMeasure("patch", "patch", "patches"))
        alMeasures.Add(New SIGMeasure("plt", "pellet", "pellets"))
        alMeasures.Add(New SIGMeasure("gum", "piece of gum", "pieces of gum"))
        alMeasures.Add(New SIGMeasure("puff", "puff", "puffs"))
        alMeasures.Add(New SIGMeasure("sch", "sachet", "sachets"))
        alMeasures.Add(New SIGMeasure("scp", "scoop", "scoops"))
        alMeasures.Add(New SIGMeasure("spray", "spray", "sprays"))
        alMeasures.Add(New SIGMeasure("sup", "suppository", "suppositories"))
        alMeasures.Add(New SIGMeasure("tblsp", "tablespoonful", "tablespoonfuls"))
        alMeasures.Add(New SIGMeasure("tab", "tablet", "tablets"))
        alMeasures.Add(New SIGMeasure("tsp", "teaspoonful", "teaspoonfuls"))
        alMeasures.Add(New SIGMeasure("u", "unit", "units"))
        alMeasures.Add(New SIGMeasure("vag inst", "vaginal insert", "vaginal inserts"))
        alMeasures.Add(New SIGMeasure("vag ring", "vaginal ring", "vaginal rings"))

        Dim iIndex As Integer
        For iIndex = 0 To (alMeasures.Count - 1)
            Dim aRowItems As New Classes.Table.Row(3) 'How many columns are there in our row?
            aRowItems.Add(CType(alMeasures.Item(iIndex), SIGMeasure).sCode)
            aRowItems.Add(CType(alMeasures.Item(iIndex), SIGMeasure).sDesc)
            aRowItems.Add(CType(alMeasures.Item(iIndex), SIGMeasure).sDescPlural)
            cbxMeasure.List.Add(aRowItems)
        Next iIndex
    End Sub
    Private Sub LoadSIGLocationList()
        cbxLocation.List = New Classes.Table.List(2) 'How many columns are there in our list?
        Dim alLocations As New System.Collections.ArrayList
        'Add one blank value as the first entry of the list.
        alLocations.Add(New GenericCBXItem("<Location>", "")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        alLocations.Add(New GenericCBXItem("AD", "in right ear"))
        alLocations.Add(New GenericCBXItem("AS", "in left ear"))
        alLocations.Add(New GenericCBXItem("AU", "in each ear"))
        alLocations.Add(New GenericCBXItem("OD", "in right eye"))
        alLocations.Add(New GenericCBXItem("OS", "in left eye"))
        alLocations.Add(New GenericCBXItem("OU", "in each eye"))
        alLocations.Add(New GenericCBXItem("AREA", "to the affected area"))
        alLocations.Add(New GenericCBXItem("ARM", "to the arm"))
        alLocations.Add(New GenericCBXItem("CHEST", "to the chest wall"))
        alLocations.Add(New GenericCBXItem("SHOULDER", "to the shoulder"))

        Dim iIndex As Integer
        For iIndex = 0 To (alLocations.Count - 1)
            Dim aRowItems As New Classes.Table.Row(2) 'How many columns are there in our row?
            aRowItems.Add(CType(alLocations.Item(iIndex), GenericCBXItem).sCode)
            aRowItems.Add(CType(alLocations.Item(iIndex), GenericCBXItem).sDesc)
            cbxLocation.List.Add(aRowItems)
        Next iIndex
    End Sub

    'cbxSIGFrequency and rehabilitation duration frequency and standing order frequency
    Private Sub LoadFrequencyList(ByRef cbx As Classes.Controls.ComboBoxExt)
        ' This replaces whatever list cbx held, so calling it again for the same combo leaves one
        ' copy. The same rows serve all three frequency combos.
        cbx.List = New Classes.Table.List(2) 'How many columns are there in our list?
        Dim alFrequencies As New System.Collections.ArrayList
        'Add one blank value as the first entry of the list.
        alFrequencies.Add(New GenericCBXItem("<Frequency>", "")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        alFrequencies.Add(New GenericCBXItem("STAT", "immediately"))
        alFrequencies.Add(New GenericCBXItem("X1", "as one dose"))
        alFrequencies.Add(New GenericCBXItem("QD", "once daily"))
        alFrequencies.Add(New GenericCBXItem("BID", "2 times per day"))
        alFrequencies.Add(New GenericCBXItem("TID", "3 times per day"))
        alFrequencies.Add(New GenericCBXItem("QID", "4 times per day"))
        alFrequencies.Add(New GenericCBXItem("QAM", "in the morning"))
        alFrequencies.Add(New GenericCBXItem("QPM", "in the evening"))
        alFrequencies.Add(New GenericCBXItem("QHS", "at bedtime"))
        alFrequencies.Add(New GenericCBXItem("QOD", "every other day"))
        alFrequencies.Add(New GenericCBXItem("QH", "every hour"))
        alFrequencies.Add(New GenericCBXItem("Q2H", "every 2 hours"))
        alFrequencies.Add(New GenericCBXItem("Q3H", "every 3 hours"))
        alFrequencies.Add(New GenericCBXItem("Q4H", "every 4 hours"))
        alFrequencies.Add(New GenericCBXItem("Q6H", "every 6 hours"))
        alFrequencies.Add(New GenericCBXItem("Q8H", "every 8 hours"))
        alFrequencies.Add(New GenericCBXItem("Q12H", "every 12 hours"))
        alFrequencies.Add(New GenericCBXItem("Q24H", "every 24 hours"))
        alFrequencies.Add(New GenericCBXItem("Q2-4H", "every 2 to 4 hours"))
        alFrequencies.Add(New GenericCBXItem("Q4-6H", "every 4 to 6 hours"))
        alFrequencies.Add(New GenericCBXItem("Q6-8H", "every 6 to 8 hours"))
        alFrequencies.Add(New GenericCBXItem("QW", "every week"))
        alFrequencies.Add(New GenericCBXItem("QMonth", "every month"))
        alFrequencies.Add(New GenericCBXItem("QShift", "every shift"))

        Dim iIndex As Integer
        For iIndex = 0 To (alFrequencies.Count - 1)
            Dim aRowItems As New Classes.Table.Row(2) 'How many columns are there in our row?
            aRowItems.Add(CType(alFrequencies.Item(iIndex), GenericCBXItem).sCode)
            aRowItems.Add(CType(alFrequencies.Item(iIndex), GenericCBXItem).sDesc)
            cbx.List.Add(aRowItems)
        Next iIndex
    End Sub

#Region "Used in OrderDiscontinueResidents and OrderVerifyResidents as well"
    Private Sub LoadRxNotesList(ByVal listRxNotes As Classes.Table.List)
        DisplayWorkNotice("Please Wait...")
        'Rx Notes
        'Bug fix #3084
        'Dynamically create and insert new rows to Rx notes.
        lvwRxNotes.Items.Clear()


        ' Nothing and an empty list are treated alike, and both show the placeholder row.
        Dim bHasRxNotes As Boolean = False
        If Not listRxNotes Is Nothing AndAlso listRxNotes.Count > 0 Then bHasRxNotes = True

        If bHasRxNotes Then
            lvwRxNotes.CheckBoxes = True
            'Set state/enabled here to override the above lvwRxNotes.Items.Clear() action
            'which disables and unchecks everything.
            lvwRxNotes.Enabled = True

            Dim iIndex As Integer
            For iIndex = 0 To listRxNotes.Count - 1
                ' Each row's ToString text becomes one checkable item, in list order.
                Dim lvwRxNotesID As New System.Windows.Forms.ListViewItem(listRxNotes(iIndex).ToString)
                lvwRxNotes.Items.Add(lvwRxNotesID)
            Next iIndex
        Else
            ' Checkboxes are off and the list is disabled so the placeholder row cannot be checked
            ' as a note.
            lvwRxNotes.CheckBoxes = False
            lvwRxNotes.Items.Add(New System.Windows.Forms.ListViewItem("No Rx Notes have been defined."))
            lvwRxNotes.Enabled = False
        End If

        HideWorkNotice()
    End Sub
#End Region

#Region "New Actions"
    'cbxDiscipline
    Private Sub LoadDisciplineList()
        cbxDiscipline.List = New Classes.Table.List(2) 'How many columns are there in our list?
        Dim alDisciplines As New System.Collections.ArrayList()
        'Add one blank value as the first entry of the list.
        alDisciplines.Add(New GenericCBXItem("", "")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        ' Codes are not in row order, so a selection's code must be read from column 0, never
        ' derived from the row index.
        alDisciplines.Add(New GenericCBXItem("8", "Occupational Therapy"))
        alDisciplines.Add(New GenericCBXItem("6", "Physical Therapy"))
        alDisciplines.Add(New GenericCBXItem("7", "Speech Therapy"))

        Dim iIndex As Integer
        For iIndex = 0 To (alDisciplines.Count - 1)
            Dim aRowItems As New Classes.Table.Row(2) 'How many columns are there in our row?
            aRowItems.Add(CType(alDisciplines.Item(iIndex), GenericCBXItem).sCode)
            aRowItems.Add(CType(alDisciplines.Item(iIndex), GenericCBXItem).sDesc)
            cbxDiscipline.List.Add(aRowItems)
        Next iIndex
    End Sub
    'cbxService
    Private Sub LoadServiceList()
        cbxService.List = New Classes.Table.List(2) 'How many columns are there in our list?
        Dim alServices As New System.Collections.ArrayList()
        'Add one blank value as the first entry of the list.
        alServices.Add(New GenericCBXItem("", "")) 'This is in the code in case the customer removes or changes the name of the first (unspecified) value.
        ' As with disciplines, codes are read from column 0 and cannot be inferred from position.
        alServices.Add(New GenericCBXItem("10", "Evaluate"))
        alServices.Add(New GenericCBXItem("11", "Evaluate and Treat"))
        alServices.Add(New GenericCBXItem("1", "Other"))
        alServices.Add(New GenericCBXItem("2", "Screen"))

        Dim iIndex As Integer
        For iIndex = 0 To (alServices.Count - 1)
            Dim aRowItems As New Classes.Table.Row(2) 'How many columns are there in our row?
            aRowItems.Add(CType(alServices.Item(iIndex), GenericCBXItem).sCode)
            aRowItems.Add(CType(alServices.Item(iIndex), GenericCBXItem).sDesc)
            cbxService.List.Add(aRowItems)
        Next iIndex
    End Sub
    'cbxDurationType
    Private Sub LoadDurationTypeList()
        cbxDurationType.List = New Classes.Table.List(2)
        Dim al As New System.Collections.ArrayList
        al.Add(New GenericCBXItem("", ""))
        ' As above, the code is read from column 0, not from the row position.
        al.Add(New GenericCBXItem("3", "Day"))
        al.Add(New GenericCBXItem("2", "Hour"))
        al.Add(New GenericCBXItem("4", "Week"))

        Dim iIndex As Integer
        For iIndex = 0 To (al.Count - 1)
            Dim aRowItems As New Classes.Table.Row(2)
            aRowItems.Add(CType(al.Item(iIndex), GenericCBXItem).sCode)
            aRowItems.Add(CType(al.Item(iIndex), GenericCBXItem).sDesc)
            cbxDurationType.List.Add(aRowItems)
        Next iIndex
    End Sub
#End Region

#End Region

#Region "Order Creation Response"

#Region "Helper Methods"

#Region "Build a Detailed Order - SIG"
    Private Sub ShowSIGSelectPane()
        pnlSelectSIG.Visible = True
        pnlBuildSIG.Visible = False
        ' Raising the shown panel after toggling visibility keeps it above the hidden one where
        ' they overlap.
        pnlSelectSIG.BringToFront()
    End Sub

    Private Sub ShowSIGBuildPane()
        pnlSelectSIG.Visible = False
        pnlBuildSIG.Visible = True
        pnlBuildSIG.BringToFront()
    End Sub
    'This is a helper method to add method name and quantity to preserve the user selections on the SIG Builder tab if necessary.
    Private Sub ResetSIGBuildPanel(ByRef listSIGData As Classes.Table.List)
        'To reset the build SIG panel to default settings when the user clicks the "Add SIG" button.
        cbxMethod.SelectedRow = 0
        ' Quantity goes back to its placeholder text rather than to empty.
        txtQuantity.Text = sQuantityFieldDefaultText
        cbxMeasure.SelectedRow = 0
        cbxLocation.SelectedRow = 0
        cbxSIGFrequency.SelectedRow = 0

        'To restore the previously-selected Method and Measure if the user is coming back from a 
        'variable SIG selection the build SIG panel to create it.
        If Not listSIGData Is Nothing AndAlso listSIGData.Count > 0 Then
            ' This runs after the reset so a restore overrides row 0. Columns 6 and 7 of the first
            ' row hold the method and measure to restore.
            SetDropdownViaStringValue(cbxMethod, 0, listSIGData(0)(6))
            SetDropdownViaStringValue(cbxMeasure, 0, listSIGData(0)(7))
        End If
    End Sub
    Private Sub ResetDurationTypePanel()
        pnlDuration.Visible = False
        txtRehabDuration.Text = ""
        cbxDurationType.SelectedRow = 0
        ' Text is set after the row so the default text is what stays shown.
        cbxDurationType.Text = sDurationTypeFieldDefaultText
    End Sub
#End Region

#End Region


#Region "Schedule Library"

#Region "Choices"
    Private Sub NewSchedLibraryListQuery()
        'List specific preparation 
        PrepareForTrans()
        'Reset the filter values
        iScheduleLibraryFilterPageNumber = 0
        ' Clearing first drops the previous search's criteria, so a filter the user has since
        ' blanked is not sent again and the Add calls below never meet an existing key.
        hashScheduleLibraryFilterCriteria.Clear()
        'Set the Facility_ID, Unit_ID values automatically.
        hashScheduleLibraryFilterCriteria.Add("Facility_ID", clsResident.Current.Facility_ID)
        hashScheduleLibraryFilterCriteria.Add("Unit_ID", clsResident.Current.Unit_ID)
        hashScheduleLibraryFilterCriteria.Add("ClinicalOrder_Type", myOrder.ClinicalOrder_Type)
        'Set the other values if they are available
        If txtSchedDesc.Text <> sSchedDescFieldDefaultText Then
            hashScheduleLibraryFilterCriteria.Add("AdministrationScheduleLibrary_Desc", txtSchedDesc.Text)
        End If
        ' Row 0 is the unspecified entry. Only a real choice adds a frequency criterion, and the
        ' column 1 value is sent, not column 0.
        If cbxSchedFrequency.SelectedRow > 0 Then
            hashScheduleLibraryFilterCriteria.Add("AdministrationScheduleLibrary_Frequency", cbxSchedFrequency.List(cbxSchedFrequency.SelectedRow)(1))
        End If

        'User Interface response
        PerformSchedLibraryFilter()
    End Sub
    Private Sub PerformSchedLibraryFilter() 'Called from NewListQuery and RequestNewPage
        Dim transFilter As Classes.Comm.Transaction
        '+1 is for the PageNumber value which is automatically added, topcount is 50.
        transFilter = New Classes.Comm.Transaction("OrderDetailScheduleLibraryFilter", hashScheduleLibraryFilterCriteria.Count + 1, 5)
        transFilter.setParameter(2, hashScheduleLibraryFilterCriteria("Facility_ID"))
        transFilter.setParameter(3, hashScheduleLibraryFilterCriteria("Unit_ID"))
        transFilter.setParameter(4, hashScheduleLibraryFilterCriteria("ClinicalOrder_Type"))

        'Optional fields
        If hashScheduleLibraryFilterCriteria.ContainsKey("AdministrationScheduleLibrary_Desc") Then
            transFilter.setParameter(5, hashScheduleLibraryFilterCriteria("AdministrationScheduleLibrary_Desc"))
        End If

        If hashScheduleLibraryFilterCriteria.ContainsKey("AdministrationScheduleLibrary_Frequency") Then
            transFilter.setParameter(6, hashScheduleLibraryFilterCriteria("AdministrationScheduleLibrary_Frequency"))
        End If

        'Last fields
        transFilter.setParameter(7, iScheduleLibraryFilterPageNumber)
        
        'Finally, set the ParamList object in ParamInOut object in the comm layer.
        transFilter.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(50, 3))

        'Run the Transaction
        transFilter.run(Me, AddressOf PerformSchedLibraryFilterResponse)
    End Sub
    Private Sub PerformSchedLibraryFilterResponse(ByVal trans As Classes.Comm.Transaction)
        ' Either a failed query or a session code of "3" ends here, and the list box is disabled
        ' so its rows cannot be picked or paged.
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            'Disable all functionality if a problem was detected with the initial data load.
            lbxSchedLibrary.Enabled = False
            If trans.getErrorCode <> "0" Then
                'Display the custom message from the comm layer if the SP fails and returns a detailed error message.
                DisplayCustomErrorMsgBox("Schedule library filter query failed", trans, "Error")
            Else
                'Permission Denied
                MainHelper.PermissionDenied(trans.getErrorText)
            End If
        Else
            Dim dat As Classes.Table.List = CType(trans.getParameter(4), Classes.Table.List)
            ' A missing flag reads as False, so the batch is treated as the last page and no
            ' searching row is added.
            Dim bMoreAvailable As Boolean = trans.getBoolParameter(3, False)

            If dat.Count <= 0 Then
                'No data returned - set the helper text in the list on the first page (a later page only drops
                'the searching row) and normal finished trans processing.
                FinishedTrans()
                If iScheduleLibraryFilterPageNumber = 0 Then
                    lbxSchedLibrary.DisplayHelperText(sNoResults)
                Else
                    lbxSchedLibrary.List.RemoveAt(lbxSchedLibrary.List.Count - 1)
                    lbxSchedLibrary.List = lbxSchedLibrary.List
                End If
            Else
                lbxSchedLibrary.Enabled = True
                'Search icon should go on the first page of a batch - the total number would be the half of the batch (25).
                If bMoreAvailable Then
                    ' With more pages to come, the load-more trigger sits 25 rows before the end
                    ' of a full batch: 50 rows give 25. A short batch uses half instead. For
                    ' example, 40 rows give 15, which is below 25, so CInt(40 / 2) = 20. CInt
                    ' rounds halves to even, so 45 rows give 22.
                    Dim iBatchSize As Integer = dat.Count - 25
                    If iBatchSize < 25 Then iBatchSize = CInt(dat.Count / 2)
                    ' The trigger position counts across the whole list box, so rows already shown
                    ' from earlier pages are added. A second batch of 50 after 50 shown gives 75.
                    If iScheduleLibraryFilterPageNumber > 0 AndAlso Not IsNothing(lbxSchedLibrary.List) Then iBatchSize += lbxSchedLibrary.List.Count

                    lbxSchedLibrary.SetAdditionalRowsAvailable(iBatchSize, AddressOf PerformSchedLibraryFilterRequestNewPage)
                    ' This is added after the trigger position is worked out, so the searching row
                    ' is not counted in the batch but always ends up as the list's last row.
                    dat.Add(New Classes.Table.RowMessage("Searching Message", lbxSchedLibrary.Width - 20, sSearching))
                End If

                ' Page 0 replaces the list. Later pages first remove the previous page's searching
                ' row, which is always last, and then append.
                If iScheduleLibraryFilterPageNumber = 0 Then
                    lbxSchedLibrary.List = dat
                    lbxSchedLibrary.BringToFront()
                Else
                    'When appending data the last item needs to be removed - otherwise it appears in three places on the ListBoxExt.
                    'The already-added search icon will always be the last row.
                    lbxSchedLibrary.List.RemoveAt(lbxSchedLibrary.List.Count - 1)
                    lbxSchedLibrary.AddList(dat)
                End If
                'Normal code to use is the line below(s) to handle a finished trans with no additional pages of data
                FinishedTrans()
            End If
        End If
    End Sub

    Private Sub PerformSchedLibraryFilterRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The page number is raised before the query runs, so the response takes the append
        ' branch.
        iScheduleLibraryFilterPageNumber += 1
        PerformSchedLibraryFilter()
    End Sub
#End Region

#Region "Update"
    'Called from lbxListItemSelected for using data from ScheduleLibrary
    Private Sub UpdateScheduleListAddLibraryItem(ByVal sAdministrationScheduleLibrary_ID As String)
        ' Library add, new save and delete all answer to UpdateScheduleListResponse, and all three
        ' set ParamList(1, 7) and ParamList(1, 2) on slots 3 and 4. Change them together.
        Dim trans As New Classes.Comm.Transaction("OrderDetailScheduleCreateFromLibrary", 2, 5)

        'List specific preparation 
        PrepareForTrans()

        trans.setParameter(2, sAdministrationScheduleLibrary_ID)
        trans.setParameter(3, myOrder.ClinicalOrder_ID)

        'Finally, set the ParamList object in ParamInOut object in the comm layer.
        trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(1, 7))
        trans.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(1, 2))

        'Run the Transaction
        trans.run(Me, AddressOf UpdateScheduleListResponse)
    End Sub

    Private Sub UpdateScheduleListAddNewItem()
        'List specific preparation 
        Dim trans As New Classes.Comm.Transaction("OrderDetailScheduleGroupSave", 15, 5)
        ' Column 0 of the schedule type row. A value of 0 is an add, where rotation is required,
        ' while other types may leave it blank.
        Dim intSchedType As Integer = CInt(cbxSchedType.List(cbxSchedType.SelectedRow)(0))
        Dim sEnteredDate As String
        ' Column 1 of the rotation row is compared with the enum member names, e.g. "Week" or
        ' "Month", to decide how entered dates are read.
        Dim sRotationUnit As String = cbxRotation.List(cbxRotation.SelectedRow)(1)

        'Variables to build multiple values into a string.
        Dim sMultipleDates As New Text.StringBuilder
        Dim sMultipleTimes As New Text.StringBuilder

        PrepareForTrans()

        trans.setParameter(2, myOrder.ClinicalOrder_ID)
        ' Parameter 3 is set only while the add choice is shown; otherwise it stays unset.
        If cbxSchedAdd.Visible Then
            trans.setParameter(3, cbxSchedAdd.List(cbxSchedAdd.SelectedRow)(0))
        End If
        trans.setParameter(4, cbxSchedType.List(cbxSchedType.SelectedRow)(0))

        ' The default of "1" is written back into the text box, so the user sees the value that
        ' was sent.
        If intSchedType = 0 And txtRotation.Text = "" Then 'Entry of rotation is required for adds, blank is fine for renewals.
            txtRotation.Text = "1"
        End If
        trans.setParameter(5, txtRotation.Text)
        trans.setParameter(6, cbxRotation.List(cbxRotation.SelectedRow)(0))

        trans.setParameter(7, txtDuration.Text)
        trans.setParameter(8, cbxDuration.List(cbxDuration.SelectedRow)(0))
        If Not lbxEnterDate.List Is Nothing Then
            Dim iLbIndex As Integer
            For iLbIndex = 0 To lbxEnterDate.List.Count - 1
                sEnteredDate = lbxEnterDate.List(iLbIndex)(0)
                'A blank row in the list box would look the same as a row with a day ordinal entered.
                If sRotationUnit = BuildSchedRotationValues.Week.ToString Then
                    Dim cbIndex As Integer
                    For cbIndex = 0 To cbxWeekDayOfWeek.List.Count - 1
                        Dim cb As String = cbxWeekDayOfWeek.List(cbIndex)(0)
                        Dim cbDesc As String = cbxWeekDayOfWeek.List(cbIndex)(1)
                        'Add the day of week number to a string if the number and the entered text match.
                        If cbDesc = sEnteredDate Then
                            sMultipleDates.Append(cb & ",")
                            Exit For
                        End If
                    Next
                ElseIf sRotationUnit = BuildSchedRotationValues.Month.ToString Then
                    ' For a monthly rotation, entered values are sent as typed.
                    sMultipleDates.Append(sEnteredDate & ",")
                Else 'Shouldn't ever happen, but it happens a lot to me. Take it easy on your poor user though.
                    ' Any other rotation stops before the transaction runs. FinishedTrans pairs
                    ' with the PrepareForTrans above, since no response will follow.
                    MsgBox("Date listbox contains values which will not be used.", MsgBoxStyle.Critical, "Error")
                    FinishedTrans()
                    Exit Sub
                End If
            Next iLbIndex
            ' Values are joined with a trailing comma, e.g. codes a and b give "a,b,". Weekly
            ' values go to parameter 9 and all others to 10. An empty list still sends an empty
            ' string.
            If sRotationUnit = BuildSchedRotationValues.Week.ToString Then
                trans.setParameter(9, sMultipleDates.ToString)
            Else 'sRotationUnit = BuildSchedRotationValues.Month.ToString but will not be set if it is anything else.
                trans.setParameter(10, sMultipleDates.ToString)
            End If
        ElseIf cbxMonthDayOfWeek.SelectedRow > 0 Then
            trans.setParameter(9, cbxMonthDayOfWeek.List(cbxMonthDayOfWeek.SelectedRow)(0))
        End If

        'Determine which time choice is needed - no need to set a new variable for it, just rotation.

        'Mixed but not both complete lbxTime
        If Not lbxEnterTime.List Is Nothing Then
            Dim iLbIndex As Integer
            For iLbIndex = 0 To lbxEnterTime.List.Count - 1
                ' Each time is followed by a comma, the last one included, matching the date
                ' format.
                sMultipleTimes.Append(lbxEnterTime.List(iLbIndex)(0) & ",")
            Next
            trans.setParameter(11, sMultipleTimes.ToString)
        ElseIf rdoSpecific.Checked And txtTime.Text <> "" Then 'specific
            trans.setParameter(11, txtTime.Text)
        ElseIf txtTimeStart.Text <> "" And txtTimeEnd.Text <> "" Then 'range
            ' Both boxes must be filled. They are joined by a hyphen, e.g. "08:00" and "10:00"
            ' give "08:00-10:00".
            trans.setParameter(11, CStr(txtTimeStart.Text & "-" & txtTimeEnd.Text))
        End If

        'Specific date has 1 box for the whole month
        If txtDate.Text <> "" Then
            trans.setParameter(12, txtDate.Text)
        End If

        If cbxDayOrdinal.SelectedRow > 0 Then
            trans.setParameter(13, cbxDayOrdinal.List(cbxDayOrdinal.SelectedRow)(0))
        End If
        ' The PRN trigger flag is always sent, unlike the optional values above.
        trans.setParameter(14, chkPRNTrigger.Checked)

        'Finally, set the ParamList object in ParamInOut object in the comm layer.
        trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(1, 7))
        trans.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(1, 2))

        'Run the Transaction
        trans.run(Me, AddressOf UpdateScheduleListResponse)

    End Sub

    Private Sub UpdateScheduleListRemoveItem(ByVal sClinicalOrderScheduleGroup_ID As String)

        Dim trans As New Classes.Comm.Transaction("OrderDetailScheduleGroupDelete", 1, 5)

        'List specific preparation 
        PrepareForTrans()

        ' The order ID is sent along with the group ID, as in the other two schedule updates.
        trans.setParameter(2, sClinicalOrderScheduleGroup_ID)
        trans.setParameter(3, myOrder.ClinicalOrder_ID)

        'Finally, set the ParamList object in ParamInOut object in the comm layer.
        trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(1, 7))
        trans.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(1, 2))

        'Run the Transaction
        trans.run(Me, AddressOf UpdateScheduleListResponse)
    End Sub

#End Region

#End Region

#End Region

End Class
