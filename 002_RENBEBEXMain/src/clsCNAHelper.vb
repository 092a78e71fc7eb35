' Shared lookup tables and linear search helpers over Table.List rows for the documentation
' screens. Each Populate routine rebuilds its Hashtable from scratch. Some build
' code-to-description maps for categories, questions and data points. Others build code-to-sublist
' maps that group resident questions by category and answers by data point, using ExtractList. The
' search helpers scan rows in order and return the first match, or -1 or "" when there is none,
' and the enums give column positions within rows.
Imports RENBEBEX.Classes

Public Class clsCNAHelper

    Public Shared CNACategoryHash As New Hashtable

    Public Shared CNAQuestionHash As New Hashtable

    ''' <summary>
    ''' Category code, stored as a string, mapped to the list of resident question rows in that
    ''' category.
    ''' </summary>
    Public Shared ResidentCNAQuestionCollection As New Hashtable

    Public Shared ResidentCNADataPointHash As New Hashtable

    ''' <summary>
    ''' Data point code mapped to the list of its answer rows.
    ''' </summary>
    Public Shared ResidentCNADataPointAnswerCollection As New Hashtable

    Public Enum enumCNAInstructionDataRow
        CNADataPoint_Desc = 0
        CNADataPointAnswer_DescSummary = 1
        NumFields = 2
    End Enum

    Public Enum enumCNAQuestionDataRow
        CNAQuestion_CompleteFlag = 0
        CNAQuestion_Name = 1
        CNAQuestion_Desc = 2
        Schedule_TriggerType = 3
        NumFields = 4
    End Enum

    Public Enum enumCNADocWindowRow
        DocWindow = 0
        CurrentFlag = 1
        ResidentCNADoc_DueStatus = 2
        ResidentCNADoc_ID = 3
        NumFields = 4
    End Enum

    Public Enum enumPermissionRow
        ResidentADT_Type = 0
        UserLOAPermission_Flag = 1

        NumFields = 2
    End Enum

    Public Enum enumResidentCNALogResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2

        ResidentBarData = 3
        ResidentQuestionData = 4
        CategoryListData = 5
        QuestionListData = 6
        PermissionData = 7

        NumFields = 8
    End Enum

    Public Enum enumCNANotPerformedReasonRow
        CNAConfigNotPerformed_Code = 0
        CNAConfigNotPerformed_Desc = 1
        NumFields = 2
    End Enum

#Region "Populate Hash Tables"
    ''' <summary>
    ''' Seeds code "0" as Summary before loading, so a list row with code "0" is skipped. When a
    ''' code repeats, the first description wins.
    ''' </summary>
    Public Shared Sub PopulateCNACategoryHash(ByVal listCat As Table.List)
        clsCNAHelper.CNACategoryHash.Clear()

        clsCNAHelper.CNACategoryHash.Add("0", "Summary")

        ' The loop is 1-based and reads row intIndex - 1, so it still covers rows 0 to Count - 1.
        For intIndex As Integer = 1 To listCat.Count
            Dim strCode As String = listCat.Item(intIndex - 1).Item(enumCNACategoryRow.CNACategory_Code)
            Dim strDesc As String = listCat.Item(intIndex - 1).Item(enumCNACategoryRow.CNACategory_Desc)

            If Not clsCNAHelper.CNACategoryHash.ContainsKey(strCode) Then
                clsCNAHelper.CNACategoryHash.Add(strCode, strDesc)
            End If
        Next

    End Sub

    Public Shared Sub PopulateCNAQuestionHash(ByVal listQ As Table.List)
        clsCNAHelper.CNAQuestionHash.Clear()

        For intIndex As Integer = 0 To listQ.Count - 1
            Dim strCode As String = listQ.Item(intIndex).Item(enumCNAQuestionRow.CNAQuestion_Code)
            Dim strDesc As String = listQ.Item(intIndex).Item(enumCNAQuestionRow.CNAQuestion_Name)

            If Not clsCNAHelper.CNAQuestionHash.ContainsKey(strCode) Then
                clsCNAHelper.CNAQuestionHash.Add(strCode, strDesc)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Takes the category code from column 0 of listCat and matches it against column 0 of listCNA.
    ''' Category "0" gets an empty list because ExtractList only searches positive numeric keys, and
    ''' a non-numeric code makes CInt throw.
    ''' </summary>
    Public Shared Sub PopulateResidentCNAQuestionCollection(ByVal listCat As Table.List, ByVal listCNA As Table.List)
        Dim listTemp As Table.List
        clsCNAHelper.ResidentCNAQuestionCollection.Clear()
        Dim CategoryCode As String
        For intIndex As Integer = 0 To listCat.Count - 1
            CategoryCode = listCat.Item(intIndex).Item(0)
            listTemp = clsCNAHelper.ExtractList(listCNA, CategoryCode)

            If Not clsCNAHelper.ResidentCNAQuestionCollection.ContainsKey(CategoryCode) Then
                clsCNAHelper.ResidentCNAQuestionCollection.Add(CategoryCode.ToString, listTemp)
            End If
        Next

    End Sub

    Public Shared Sub PopulateResidentCNADataPointHash(ByVal listDP As Table.List)
        clsCNAHelper.ResidentCNADataPointHash.Clear()

        For intIndex As Integer = 0 To listDP.Count - 1
            Dim strCode As String = listDP.Item(intIndex).Item(enumCNADataPointRow.CNADataPoint_Code)
            Dim strDesc As String = listDP.Item(intIndex).Item(enumCNADataPointRow.CNADataPoint_Desc)

            If Not clsCNAHelper.ResidentCNADataPointHash.ContainsKey(strCode) Then
                clsCNAHelper.ResidentCNADataPointHash.Add(strCode, strDesc)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Every data point gets an entry even when it has no answers; its value is then an empty list.
    ''' </summary>
    Public Shared Sub PopulateResidentCNADataPointAnswerCollection(ByVal listDataPoint As Table.List, ByVal listDataPointAnswer As Table.List)
        Dim listTemp As Table.List
        clsCNAHelper.ResidentCNADataPointAnswerCollection.Clear()

        For intIndex As Integer = 0 To listDataPoint.Count - 1
            Dim strCode As String = listDataPoint.Item(intIndex).Item(enumCNADataPointRow.CNADataPoint_Code)
            listTemp = clsCNAHelper.ExtractList(listDataPointAnswer, strCode)

            If Not clsCNAHelper.ResidentCNADataPointAnswerCollection.ContainsKey(strCode) Then
                clsCNAHelper.ResidentCNADataPointAnswerCollection.Add(strCode.ToString, listTemp)
            End If
        Next

    End Sub
#End Region

#Region "Validate Lists"
    ''' <summary>
    ''' Copies the list and walks it backwards, splitting each row's ToString on commas. A row is
    ''' dropped when its ItemIndex field equals that of the row before it, so only adjacent repeats
    ''' collapse and the input should be ordered on that field. With CountIndex at 0 or above, rows
    ''' whose count field is 0 or less are dropped too, except row 0, which is never removed.
    ''' Example, ItemIndex 0 and CountIndex "1": A,1 / A,2 / B,0 / C,3 becomes A,1 / C,3. Walking
    ''' backwards means RemoveAt never shifts the rows still to be compared.
    ''' </summary>
    Public Shared Function GetDistinctItemList(ByVal ConsolidatedList As Table.List, ByVal ItemIndex As Integer, Optional ByVal CountIndex As String = "-1")
        Dim listTemp As New Table.List(ConsolidatedList.iNumColumns)
        listTemp.AddRange(ConsolidatedList)

        Dim count As Integer = listTemp.Count
        Dim strArrStr(), strArrStr2() As String

        Dim ConsolidatedListVal As String
        Dim ConsolidatedListValPrevious As String

        Dim CountVal As String
        For index As Integer = count - 1 To 1 Step -1

            ConsolidatedListVal = CStr(listTemp.Item(index).ToString)
            ConsolidatedListValPrevious = CStr(listTemp.Item(index - 1).ToString)
            strArrStr = ConsolidatedListVal.Split(",")
            strArrStr2 = ConsolidatedListValPrevious.Split(",")

            If CInt(CountIndex) >= 0 Then
                CountVal = strArrStr(CountIndex)
                If strArrStr(ItemIndex) = strArrStr2(ItemIndex) Or CInt(CountVal) <= 0 Then                      '20.09.06.005
                    listTemp.RemoveAt(index)
                End If
            Else
                If strArrStr(ItemIndex) = strArrStr2(ItemIndex) Then
                    listTemp.RemoveAt(index)
                End If
            End If
        Next

        Return listTemp
    End Function

    ''' <summary>
    ''' Returns the rows whose ColPointer column equals KeyVal, using a culture-sensitive,
    ''' case-sensitive compare. An empty source or a key of 0 or less gives an empty list, and a
    ''' non-numeric key throws in CInt.
    ''' </summary>
    Public Shared Function ExtractList(ByVal ConsolidatedList As Table.List, ByVal KeyVal As String, Optional ByVal ColPointer As Integer = 0)
        Dim listTemp As New Table.List(ConsolidatedList.iNumColumns)

        If ConsolidatedList.Count = 0 Then
            listTemp.Clear()
        Else
            Dim intIndex As Integer
            Dim rowTemp As RENBEBEX.Classes.Table.Row
            Dim count As Integer = ConsolidatedList.Count - 1

            If CInt(KeyVal) > 0 Then
                For intIndex = 0 To count
                    rowTemp = ConsolidatedList.Item(intIndex)

                    If String.Compare(rowTemp.Item(ColPointer).ToString, KeyVal) = 0 Then
                        listTemp.Add(rowTemp)
                    End If
                Next
            Else
                listTemp.Clear()
            End If
        End If

        Return listTemp
    End Function

    ''' <summary>
    ''' Two-key form: both columns must match. When TempVarValue is non-blank, column 2 of the row
    ''' is also read as a Boolean and must equal TempVarValue; in an auto-answer row that column is
    ''' the trigger checkbox value. The empty-result and CInt rules of the single-key form apply to
    ''' KeyVal1.
    ''' </summary>
    Public Shared Function ExtractList(ByVal ConsolidatedList As Table.List, ByVal KeyVal1 As String, ByVal ColPointer1 As Integer, _
                                                                                ByVal KeyVal2 As String, ByVal ColPointer2 As Integer, _
                                                                                            Optional ByVal TempVarValue As String = "")
        Dim listTemp As New Table.List(ConsolidatedList.iNumColumns)

        If ConsolidatedList.Count = 0 Then
            listTemp.Clear()
        Else
            Dim intIndex As Integer
            Dim rowTemp As RENBEBEX.Classes.Table.Row
            Dim count As Integer = ConsolidatedList.Count - 1
            Dim TempVar1, TempVar2 As String           '20.07.18.007
            Dim FindSuccess As Boolean

            If CInt(KeyVal1) > 0 Then
                For intIndex = 0 To count
                    rowTemp = ConsolidatedList.Item(intIndex)
                    If TempVarValue.Trim.Length <= 0 Then
                        If String.Compare(rowTemp.Item(ColPointer1).ToString, KeyVal1) = 0 And _
                            String.Compare(rowTemp.Item(ColPointer2).ToString, KeyVal2) = 0 Then
                            listTemp.Add(rowTemp)
                        End If
                    Else
                        TempVar1 = rowTemp.Item(ColPointer1).ToString
                        TempVar2 = rowTemp.Item(ColPointer2).ToString
                        FindSuccess = rowTemp.Item(2).ToString
                        If String.Compare(TempVar1, KeyVal1) = 0 And String.Compare(TempVar2, KeyVal2) = 0 And FindSuccess = TempVarValue Then
                            listTemp.Add(rowTemp)
                        End If
                    End If
                Next
            Else
                listTemp.Clear()
            End If
        End If

        Return listTemp
    End Function

    ''' <summary>
    ''' Returns the index of the first row whose column equals SearchValue. It returns -1 when the
    ''' list is Nothing, the column is at or past iNumColumns, or no row matches.
    ''' </summary>
    Public Shared Function SearchList(ByVal ListTemp As Table.List, ByVal SearchValue As String, Optional ByVal SearchIndexColumn As Integer = 0) As Integer
        Dim intIndex, intReturnIndex As Integer
        Dim rowTemp As RENBEBEX.Classes.Table.Row

        intReturnIndex = -1

        If IsNothing(ListTemp) Then
            Return intReturnIndex
        End If

        If SearchIndexColumn < ListTemp.iNumColumns Then
            For intIndex = 0 To ListTemp.Count - 1
                rowTemp = ListTemp.Item(intIndex)
                If String.Compare(rowTemp.Item(SearchIndexColumn), SearchValue) = 0 Then
                    intReturnIndex = intIndex
                    Exit For
                End If
            Next
        End If

        Return intReturnIndex

    End Function

    ''' <summary>
    ''' Index of the first row matching both columns; ProcessAutoAnswer checks for a result of 0 or
    ''' more to accept a data point and answer pair.
    ''' </summary>
    Public Shared Function SearchList(ByVal ListTemp As Table.List, ByVal SearchValue As String, ByVal SearchIndexColumn As Integer, ByVal SearchValue2 As String, ByVal SearchIndexColumn2 As Integer) As Integer
        Dim intIndex, intReturnIndex As Integer
        Dim rowTemp As RENBEBEX.Classes.Table.Row

        intReturnIndex = -1

        If IsNothing(ListTemp) Then
            Return intReturnIndex
        End If

        If SearchIndexColumn < ListTemp.iNumColumns Then
            For intIndex = 0 To ListTemp.Count - 1
                rowTemp = ListTemp.Item(intIndex)
                If String.Compare(rowTemp.Item(SearchIndexColumn), SearchValue) = 0 And String.Compare(rowTemp.Item(SearchIndexColumn2), SearchValue2) = 0 Then
                    intReturnIndex = intIndex
                    Exit For
                End If
            Next
        End If

        Return intReturnIndex

    End Function

    ''' <summary>
    ''' Like SearchList but compares with the VB = operator; it needs a list that is not Nothing,
    ''' and returns -1 when no row matches.
    ''' </summary>
    Public Shared Function FindStringExact(ByVal lst As Table.List, ByVal str As String, ByVal iColPointer As Integer) As Integer
        Dim intItemIndex As Integer = -1
        Dim rowTemp As RENBEBEX.Classes.Table.Row

        If lst.Count > 0 Then
            For intIndex As Integer = 0 To lst.Count - 1
                rowTemp = lst.Item(intIndex)
                If rowTemp.Item(iColPointer) = str Then
                    intItemIndex = intIndex
                    Exit For
                End If
            Next
        End If

        Return intItemIndex
    End Function

    ''' <summary>
    ''' Returns the ReturnIndexColumn value of the first row whose key column matches. It returns ""
    ''' when nothing matches, the list is Nothing, or the key column is out of range.
    ''' ProcessAutoAnswer uses it to read a data point's answer type.
    ''' </summary>
    Public Shared Function GetAnswerDesc(ByVal ListTemp As Table.List, ByVal SearchKey1 As String, ByVal SearchIndexColumn1 As Integer, _
                                                                        ByVal ReturnIndexColumn As Integer) As String
        Dim intIndex As Integer
        Dim rowTemp As RENBEBEX.Classes.Table.Row
        Dim AnswerDesc As String = ""

        If IsNothing(ListTemp) Then
            Return AnswerDesc
        End If

        If SearchIndexColumn1 < ListTemp.iNumColumns Then
            For intIndex = 0 To ListTemp.Count - 1
                rowTemp = ListTemp.Item(intIndex)

                If String.Compare(rowTemp.Item(SearchIndexColumn1), SearchKey1) = 0 Then
                    AnswerDesc = ListTemp(intIndex).Item(ReturnIndexColumn)
                    Exit For
                End If
            Next
        End If

        Return AnswerDesc

    End Function

    ''' <summary>
    ''' Two-key form; both key columns are range-checked and both must match.
    ''' </summary>
    Public Shared Function GetAnswerDesc(ByVal ListTemp As Table.List, ByVal SearchKey1 As String, ByVal SearchKey2 As String, _
                                                                        ByVal SearchIndexColumn1 As Integer, ByVal SearchIndexColumn2 As Integer, _
                                                                        ByVal ReturnIndexColumn As Integer) As String
        Dim intIndex As Integer
        Dim rowTemp As RENBEBEX.Classes.Table.Row
        Dim AnswerDesc As String = ""

        If IsNothing(ListTemp) Then
            Return AnswerDesc
        End If

        If SearchIndexColumn1 < ListTemp.iNumColumns And SearchIndexColumn2 < ListTemp.iNumColumns Then
            For intIndex = 0 To ListTemp.Count - 1
                rowTemp = ListTemp.Item(intIndex)

                If String.Compare(rowTemp.Item(SearchIndexColumn1), SearchKey1) = 0 And _
                    String.Compare(rowTemp.Item(SearchIndexColumn2), SearchKey2) = 0 Then
                    AnswerDesc = ListTemp(intIndex).Item(ReturnIndexColumn)
                    Exit For
                End If
            Next
        End If

        Return AnswerDesc

    End Function
#End Region

    '20.16.06.016
    Enum enumCNAAutoAnswerRow
        ''' <summary>
        ''' Columns 0-2 describe the triggering data point, answer and checkbox value; columns 3-5
        ''' describe the target that the rule fills in.
        ''' </summary>
        CNADataPoint_Code_Trigger = 0
        CNADataPointAnswer_Code_Trigger = 1
        CNADataPointAnswer_CheckboxValue_Trigger = 2
        CNADataPoint_Code_Target = 3
        CNADataPointAnswer_Code_Target = 4
        CNADataPointAnswer_CheckboxValue_Target = 5
        NumFields = 6
    End Enum

    Public Enum enumCNACategoryList
        ''' <summary>
        ''' Summary is 0, matching the "0" entry that PopulateCNACategoryHash seeds.
        ''' </summary>
        Summary = 0
        ADL = 1
        Behaviour = 2
        EatingToileting = 3
        ClinicalMonitoring = 4
        General = 5
    End Enum

    Public Enum enumCNACategoryRow
        CNACategory_Code = 0
        CNACategory_Desc = 1
        NumFields = 2
    End Enum

    Public Enum enumCNADataPointAnswerRow
        ''' <summary>
        ''' Column 0 holds the owning data point code, which both the answer grouping and
        ''' ProcessAutoAnswer's validation match on.
        ''' </summary>
        CNADataPoint_Code = 0
        CNADataPointAnswer_Code = 1
        CNADataPointAnswer_Desc = 2
        NumFields = 3
    End Enum

    Public Enum enumCNADataPointRow
        CNADataPoint_Code = 0
        CNADataPoint_Desc = 1
        CNADataPoint_AnswerType = 2
        CNADataPoint_SubAnswerType = 3
        CNAConfigDataPoint_ActivationType = 4
        NumFields = 5
    End Enum

    Public Enum enumCNAQuestionRow
        CNAQuestion_Code = 0
        CNAQuestion_Name = 1
        NumFields = 2
    End Enum

    Public Enum enumResidentCNAQuestionRow
        ''' <summary>
        ''' Column 0 is the category code, which PopulateResidentCNAQuestionCollection groups on
        ''' through ExtractList's default column.
        ''' </summary>
        CNACategory_Code = 0
        CNAQuestion_Code = 1
        ResidentCNAQuestion_DueNotDocFlag = 2
        NumFields = 3
    End Enum

End Class
